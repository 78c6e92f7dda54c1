''' <summary>
''' The title block of the reports: the CARTOUCHE text and the sport year (YEAR) that they cover.
''' </summary>
Friend Class ClsCartouche
    Public ACartouche As String
    Public AAnnée As Integer

    Public Sub New(vCartouche As String, vAnnée As String)
        ACartouche = vCartouche
        AAnnée = SPC_ConvInteger(vAnnée)
        If AAnnée = 0 Then AAnnée = SPC_Saison(Date.Today)
    End Sub

    Public Function Sauvegardes() As String
        Return $"CARTOUCHE={ACartouche}{SCRLF}YEAR={AAnnée:0000}"
    End Function

    ''' <summary>
    ''' A report title: "Bilan" gives "Bilan saison 2026-2027".
    ''' </summary>
    Public Function Saison(vTexte As String) As String
        Return $"{SP_Titre(vTexte)} saison {AAnnée}-{AAnnée + 1}"
    End Function

    ''' <summary>
    ''' A file name: "Bilan" gives "Bilan 2026-27".
    ''' </summary>
    Public Function Saison_Court(vTexte As String) As String
        Return $"{SP_Titre(vTexte)} {AAnnée}-{(AAnnée + 1) Mod 100:00}"
    End Function

    Private Function SP_Titre(vTexte As String) As String
        Return $"{ACartouche} {vTexte}".Trim
    End Function

End Class
