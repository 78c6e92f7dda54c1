''' <summary>
''' A container framed with its Text (ValeurCadre) as caption; without Text, no frame. The entry
''' controls inherit it: a title (ValeurTitre, ValeurAlign wide) before their entry, or a stack of
''' parts (ValeurTextes, ValeurHeights), each tagged with a value of an enum (Tag_Enum).
''' </summary>
Friend Class UCadre
    Inherits UserControl

    Protected ReadOnly V_Titre As New Label With {.TextAlign = ContentAlignment.MiddleLeft, .AutoEllipsis = True, .Visible = False}
    Protected ReadOnly AParts As New List(Of Control)
    Private ASaisie As Control
    Private AAlign As Integer
    Private AHauteurs As String = String.Empty

    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        Controls.Add(V_Titre)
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

#Region "Valeurs du concepteur"
    Public Property ValeurCadre As String
        Get
            Return Text
        End Get
        Set(vTexte As String)
            Text = vTexte
        End Set
    End Property

    Public Property ValeurTitre As String
        Get
            Return V_Titre.Text
        End Get
        Set(vTexte As String)
            V_Titre.Text = vTexte
            SP_Disposition()
        End Set
    End Property

    Public Property ValeurAlign As Integer
        Get
            Return AAlign
        End Get
        Set(vAlign As Integer)
            AAlign = vAlign
            SP_Disposition()
        End Set
    End Property

    Public Property ValeurTextes As String
        Get
            Return String.Join(";", AParts.ConvertAll(Function(vPart) vPart.Text))
        End Get
        Set(vTextes As String)
            For Each lPart In AParts
                lPart.Dispose()
            Next
            AParts.Clear()
            For Each lTexte In New ClsTable(vTextes, ";", 0, "", "")
                Dim lPart = SP_Part(lTexte)
                lPart.Tag = AParts.Count
                AParts.Add(lPart)
                Controls.Add(lPart)
            Next
            SP_Disposition()
        End Set
    End Property

    Public Property ValeurHeights As String
        Get
            Return AHauteurs
        End Get
        Set(vHauteurs As String)
            AHauteurs = vHauteurs
            SP_Disposition()
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Gives the parts the values of the enum vType, in order.
    ''' </summary>
    Public WriteOnly Property Tag_Enum As Type
        Set(vType As Type)
            Dim lValeurs = [Enum].GetValues(vType)
            For lI = 0 To Math.Min(AParts.Count, lValeurs.Length) - 1
                AParts(lI).Tag = lValeurs.GetValue(lI)
            Next
        End Set
    End Property

    Public WriteOnly Property Texte(vIndex As Integer) As String
        Set(vTexte As String)
            AParts(vIndex).Text = vTexte
        End Set
    End Property

    ''' <summary>
    ''' The entry that stands after the title.
    ''' </summary>
    Protected Sub SP_Saisie(vSaisie As Control)
        ASaisie = vSaisie
        Controls.Add(vSaisie)
        SP_Disposition()
    End Sub

    ''' <summary>
    ''' A part of the stack, made by the control that has parts.
    ''' </summary>
    Protected Overridable Function SP_Part(vTexte As String) As Control
        Return New Label With {.Text = vTexte}
    End Function

    ''' <summary>
    ''' The area inside the frame, or the whole control when it has no caption.
    ''' </summary>
    Private ReadOnly Property AZone As Rectangle
        Get
            If String.IsNullOrEmpty(Text) Then Return ClientRectangle
            Return Rectangle.FromLTRB(5, Font.Height + 2, Math.Max(5, Width - 5), Math.Max(Font.Height + 2, Height - 4))
        End Get
    End Property

    ''' <summary>
    ''' Lays the title and the entry side by side in the area, or stacks the parts, each as high as
    ''' its share in ValeurHeights ("1;1;2"; 0 or nothing gives equal shares).
    ''' </summary>
    Private Sub SP_Disposition()
        If AParts Is Nothing Then Return
        Dim lZone = AZone
        If ASaisie IsNot Nothing Then
            Dim lAlign = If(String.IsNullOrEmpty(V_Titre.Text), 0, AAlign)
            V_Titre.SetBounds(lZone.Left, lZone.Top, lAlign, lZone.Height)
            V_Titre.Visible = lAlign > 0
            ASaisie.SetBounds(lZone.Left + lAlign, lZone.Top, Math.Max(10, lZone.Width - lAlign), lZone.Height)
        End If
        If AParts.Count = 0 Then Return
        Dim lParts = New ClsTable(AHauteurs, ";", AParts.Count, "", "").ConvertAll(Function(vTexte) Math.Max(1, SPC_ConvInteger(vTexte)))
        Dim lTotal = lParts.GetRange(0, AParts.Count).Sum
        Dim lHaut = lZone.Top
        For lI = 0 To AParts.Count - 1
            Dim lHauteur = lZone.Height * lParts(lI) \ lTotal
            AParts(lI).SetBounds(lZone.Left, lHaut, lZone.Width, lHauteur)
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
