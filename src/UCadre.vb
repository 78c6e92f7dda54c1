''' <summary>
''' A container framed with its Text as caption; without Text, no frame. The entry controls inherit
''' it for their ValeurCadre and lay their parts out in AZone.
''' </summary>
Friend Class UCadre
    Inherits UserControl

    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    <System.ComponentModel.Browsable(True)>
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(vTexte As String)
            MyBase.Text = vTexte
            SP_Disposition()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The area inside the frame, or the whole control when it has no caption.
    ''' </summary>
    Protected ReadOnly Property AZone As Rectangle
        Get
            If String.IsNullOrEmpty(Text) Then Return ClientRectangle
            Return Rectangle.FromLTRB(5, Font.Height + 2, Math.Max(5, Width - 5), Math.Max(Font.Height + 2, Height - 4))
        End Get
    End Property

    ''' <summary>
    ''' Lays the parts of the control out in AZone.
    ''' </summary>
    Protected Overridable Sub SP_Disposition()
    End Sub

    ''' <summary>
    ''' Stacks vParts from the top of AZone, each as high as its share in vHauteurs ("1;1;2"; 0 or
    ''' nothing gives equal shares).
    ''' </summary>
    Protected Sub SP_Empilement(vParts As List(Of Control), vHauteurs As String)
        If vParts.Count = 0 Then Return
        Dim lZone = AZone
        Dim lParts = New ClsTable(vHauteurs, ";", vParts.Count, "", "").ConvertAll(Function(vTexte) Math.Max(1, SPC_ConvInteger(vTexte)))
        Dim lTotal = lParts.GetRange(0, vParts.Count).Sum
        Dim lHaut = lZone.Top
        For lI = 0 To vParts.Count - 1
            Dim lHauteur = lZone.Height * lParts(lI) \ lTotal
            vParts(lI).SetBounds(lZone.Left, lHaut, lZone.Width, lHauteur)
            lHaut += lHauteur
        Next
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        SP_Disposition()
    End Sub

    Protected Overrides Sub OnFontChanged(e As EventArgs)
        MyBase.OnFontChanged(e)
        SP_Disposition()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If String.IsNullOrEmpty(Text) Then Return
        Dim lTaille = TextRenderer.MeasureText(Text, Font)
        Dim lHaut = Font.Height \ 2
        Dim lCouleur = If(Enabled, ForeColor, SystemColors.GrayText)
        ControlPaint.DrawBorder3D(e.Graphics, New Rectangle(0, lHaut, Width, Height - lHaut), Border3DStyle.Etched)
        Using lFond As New SolidBrush(BackColor)
            e.Graphics.FillRectangle(lFond, 6, 0, lTaille.Width, lTaille.Height)
        End Using
        TextRenderer.DrawText(e.Graphics, Text, Font, New Point(6, 0), lCouleur)
    End Sub

End Class
