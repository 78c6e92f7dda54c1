''' <summary>
''' The logos of CLogos side by side, each as high as the strip, on the Valeur_Fond colour.
''' </summary>
Friend Class ULogo
    Inherits UserControl

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public WriteOnly Property Valeur_Fond As Color
        Set(vCouleur As Color)
            BackColor = vCouleur
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' With Nothing or no logo only the background is drawn, and this check also keeps the
        ' width division below from dividing by zero.
        If CLogos Is Nothing OrElse CLogos.Count = 0 Then Return
        Dim lLargeur = Width \ CLogos.Count
        For lI = 0 To CLogos.Count - 1
            Dim lLogo = CLogos(lI)
            ' Each logo is scaled to fit its slot without distortion. A 200 by 100 logo in a slot
            ' 100 wide and 80 high gets min(0.5, 0.8) = 0.5, so it is drawn at 100 by 50 with 15
            ' pixels above it.
            Dim lEchelle = Math.Min(lLargeur / lLogo.Width, Height / lLogo.Height)
            Dim lTaille = New Size(CInt(lLogo.Width * lEchelle), CInt(lLogo.Height * lEchelle))
            e.Graphics.DrawImage(lLogo, New Rectangle(lI * lLargeur + (lLargeur - lTaille.Width) \ 2, (Height - lTaille.Height) \ 2, lTaille.Width, lTaille.Height))
        Next
    End Sub

End Class
