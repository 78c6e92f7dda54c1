''' <summary>
''' The named colours that FSaisieCouleurs offers (AKnownColor, in KnownColor order), and any colour
''' by its RRGGBB text.
''' </summary>
Friend Class ClsCouleurListe

    Public ReadOnly AKnownColor As New Dictionary(Of KnownColor, ClsCouleur)

    Public Sub New()
        For Each lKnown As KnownColor In [Enum].GetValues(GetType(KnownColor))
            Dim lColor = Color.FromKnownColor(lKnown)
            If Not lColor.IsSystemColor AndAlso lColor.A = 255 Then AKnownColor(lKnown) = New ClsCouleur(lColor)
        Next
    End Sub

    ''' <summary>
    ''' The named colour of that value when there is one, else the plain colour.
    ''' </summary>
    Default Public ReadOnly Property Item(vHexa As String) As ClsCouleur
        Get
            Dim lArgb = SPC_ConvARGB(vHexa)
            For Each lCouleur In AKnownColor.Values
                If lCouleur.AColor.ToArgb = lArgb Then Return lCouleur
            Next
            Return New ClsCouleur(Color.FromArgb(lArgb))
        End Get
    End Property

End Class

Friend Class ClsCouleur
    Public ReadOnly AColor As Color

    Public Sub New(vColor As Color)
        AColor = vColor
    End Sub

    Public ReadOnly Property Hexa As String
        Get
            Return (AColor.ToArgb And &HFFFFFF).ToString("X6")
        End Get
    End Property

End Class
