''' <summary>
''' One settings file of sections "[NAME]" followed by lines "KEY=value", or one CSV file. A missing
''' file, section or key reads as empty or as the default given.
''' </summary>
Friend Class ClsFichier

    Public ReadOnly APath As String

    Public Sub New(vRépertoire As String, vNom As String, vExtension As String)
        APath = SPP_Nom_Fichier(vRépertoire, $"{vNom}.{vExtension}")
    End Sub

    ''' <summary>
    ''' Keeps a copy of the file as it was before this run, beside it with the extension "sav".
    ''' </summary>
    Public Function Sauvergade() As EFichierCode
        Try
            If Not IO.File.Exists(APath) Then Return EFichierCode.Absent
            IO.File.Copy(APath, IO.Path.ChangeExtension(APath, "sav"), True)
            Return EFichierCode.OK
        Catch ex As Exception
            Return EFichierCode.Erreur
        End Try
    End Function

    ''' <summary>
    ''' The value after the first "=" of the line KEY in [vSection]; vDéfaut when either is missing.
    ''' </summary>
    Public Function Lecture_Ligne(vSection As String, vClef As String, vDéfaut As String) As String
        For Each lLigne In Lecture_Section(vSection)
            Dim lPosition = lLigne.IndexOf("="c)
            If lPosition >= 0 AndAlso String.Compare(lLigne.Substring(0, lPosition).Trim, vClef, True) = 0 Then
                Return lLigne.Substring(lPosition + 1)
            End If
        Next
        Return vDéfaut
    End Function

    ''' <summary>
    ''' The lines of [vSection] that are not blank, in file order.
    ''' </summary>
    Public Function Lecture_Section(vSection As String) As ClsTable
        Dim lTable As New ClsTable
        Dim lLignes = SP_Lignes()
        Dim lDébut = SP_Début_Section(lLignes, vSection)
        If lDébut < 0 Then Return lTable
        For lI = lDébut + 1 To SP_Fin_Section(lLignes, lDébut) - 1
            If Not String.IsNullOrWhiteSpace(lLignes(lI)) Then lTable.Add(lLignes(lI))
        Next
        Return lTable
    End Function

    ''' <summary>
    ''' Replaces the lines of [vSection] with vTexte, or adds the section at the end of the file.
    ''' </summary>
    Public Function Ecriture_Section(vSection As String, vTexte As String) As EFichierCode
        Dim lLignes = SP_Lignes()
        Dim lDébut = SP_Début_Section(lLignes, vSection)
        Dim lNouvelles As New List(Of String)(New ClsTable(vTexte.TrimEnd(vbCr.Chars(0), vbLf.Chars(0)), vbCrLf, 0, "", ""))
        lNouvelles.Add(String.Empty)
        If lDébut < 0 Then
            lLignes.Add($"[{vSection}]")
            lLignes.AddRange(lNouvelles)
        Else
            Dim lFin = SP_Fin_Section(lLignes, lDébut)
            lLignes.RemoveRange(lDébut + 1, lFin - lDébut - 1)
            lLignes.InsertRange(lDébut + 1, lNouvelles)
        End If
        Return Ecriture_Fichier(String.Join(vbCrLf, lLignes))
    End Function

    Public Function Ecriture_Fichier(vTexte As String) As EFichierCode
        Try
            IO.File.WriteAllText(APath, vTexte, System.Text.Encoding.UTF8)
            Return EFichierCode.OK
        Catch ex As IO.IOException
            Return EFichierCode.Ouvert
        Catch ex As Exception
            Return EFichierCode.Erreur
        End Try
    End Function

    ''' <summary>
    ''' Writes a CSV file from a form: the button turns light green when the file is written;
    ''' otherwise it turns aqua and the form tells why (most often, the file is open elsewhere).
    ''' </summary>
    Public Function Ecriture_Fichier(vForm As Form, vTexte As String, vBouton As Control) As EFichierCode
        Dim lCode = Ecriture_Fichier(vTexte)
        If vBouton IsNot Nothing Then vBouton.BackColor = Color.FromKnownColor(If(lCode = EFichierCode.OK, KnownColor.LightGreen, KnownColor.Aqua))
        If lCode <> EFichierCode.OK Then MessageBox.Show(vForm, $"Le fichier {APath} n'a pas pu être écrit ({lCode}).", vForm.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return lCode
    End Function

    Private Function SP_Lignes() As List(Of String)
        If Not IO.File.Exists(APath) Then Return New List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(APath, System.Text.Encoding.UTF8))
    End Function

    Private Shared Function SP_Début_Section(vLignes As List(Of String), vSection As String) As Integer
        Return vLignes.FindIndex(Function(vLigne) String.Compare(vLigne.Trim, $"[{vSection}]", True) = 0)
    End Function

    Private Shared Function SP_Fin_Section(vLignes As List(Of String), vDébut As Integer) As Integer
        Dim lFin = vLignes.FindIndex(vDébut + 1, Function(vLigne) vLigne.TrimStart.StartsWith("["))
        Return If(lFin < 0, vLignes.Count, lFin)
    End Function

End Class
