''' <summary>
''' These tests check the section file, each writing into its own new temporary folder through
''' SP_Fichier so that no test sees another's file. Writing a section gives its keys their new
''' values, leaves the other sections as they were and adds a section that was missing. A missing
''' key, section or file gives back the default passed to Lecture_Ligne or an empty section, and
''' Sauvergade reports Absent when nothing has been written. After Sauvergade, the copy with the
''' "sav" extension keeps the old content even once the file itself is emptied.
''' </summary>
Public Class TestsFichier

    Private Function SP_Fichier() As ClsFichier
        Dim lDossier = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)
        IO.Directory.CreateDirectory(lDossier)
        Return New ClsFichier(lDossier, "Essai", "par")
    End Function

    <Fact>
    Public Sub Section_Ecrite_Puis_Relue()
        Dim lFichier = SP_Fichier()
        lFichier.Ecriture_Fichier("[PARAMETRES]" & vbCrLf & "FOND=1" & vbCrLf & vbCrLf & "[NOMS]" & vbCrLf & "0=Lions" & vbCrLf)
        Assert.Equal(EFichierCode.OK, lFichier.Ecriture_Section("PARAMETRES", "FOND=0" & vbCrLf & "YEAR=2026" & vbCrLf))
        lFichier.Ecriture_Section("CLUBS", "ABC=Ville")

        Assert.Equal("0", lFichier.Lecture_Ligne("PARAMETRES", "FOND", "1"))
        Assert.Equal("2026", lFichier.Lecture_Ligne("PARAMETRES", "YEAR", String.Empty))
        Assert.Equal({"0=Lions"}, lFichier.Lecture_Section("NOMS").ToArray)
        Assert.Equal({"ABC=Ville"}, lFichier.Lecture_Section("CLUBS").ToArray)
    End Sub

    <Fact>
    Public Sub Clef_Ou_Fichier_Absents_Donnent_Le_Défaut()
        Dim lFichier = SP_Fichier()
        Assert.Equal("160¹5", lFichier.Lecture_Ligne("PARAMETRES", "BOUNDS", "160¹5"))
        Assert.Empty(lFichier.Lecture_Section("RENCONTRES"))
        Assert.Equal(EFichierCode.Absent, lFichier.Sauvergade())

        lFichier.Ecriture_Fichier("[PARAMETRES]" & vbCrLf & "FOND=1")
        Assert.Equal("défaut", lFichier.Lecture_Ligne("PARAMETRES", "SAISON", "défaut"))
        Assert.Equal("défaut", lFichier.Lecture_Ligne("AUTRE", "FOND", "défaut"))
    End Sub

    <Fact>
    Public Sub Sauvegarde_Garde_Une_Copie()
        Dim lFichier = SP_Fichier()
        lFichier.Ecriture_Fichier("[PARAMETRES]" & vbCrLf & "FOND=1")
        Assert.Equal(EFichierCode.OK, lFichier.Sauvergade())
        lFichier.Ecriture_Fichier(String.Empty)
        Assert.Equal("1", New ClsFichier(IO.Path.GetDirectoryName(lFichier.APath), "Essai", "sav").Lecture_Ligne("PARAMETRES", "FOND", "0"))
    End Sub

End Class
