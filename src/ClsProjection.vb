''' <summary>
''' The projection colours of a gathering, one per ECouleurs, read from its COULEURS line (RRGGBB
''' values split by ¹); a missing value takes its default from CColors.
''' </summary>
Friend Class ClsProjection
    Inherits List(Of Color)

    ''' <summary>
    ''' The colour of a hall cell for each EComposition, in the enum's order.
    ''' </summary>
    Private Shared ReadOnly AComposition As Color() = {Color.White,
        Color.LightSkyBlue, Color.DeepSkyBlue, Color.LightSteelBlue,
        Color.PaleGreen, Color.LimeGreen, Color.DarkSeaGreen,
        Color.Pink, Color.HotPink, Color.Plum,
        Color.Red, Color.LightGray}

    Public Sub New(vTexte As String)
        Dim lDéfauts As New ClsTable(CColors, "¹", 0, "", "")
        Dim lCouleurs As New ClsTable(vTexte, "¹", lDéfauts.Count, "", "")
        For lI = 0 To lDéfauts.Count - 1
            Add(Color.FromArgb(SPC_ConvARGB(If(String.IsNullOrEmpty(lCouleurs.ItemTrim(lI)), lDéfauts(lI), lCouleurs.ItemTrim(lI)))))
        Next
    End Sub

    Public ReadOnly Property AEquipe(vComposition As EComposition) As Color
        Get
            Return AComposition(vComposition)
        End Get
    End Property

End Class
