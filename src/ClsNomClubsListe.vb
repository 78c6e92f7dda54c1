''' <summary>
''' The clubs of the CLUBS section, one line "abbreviation=town" each, keyed by abbreviation.
''' </summary>
Friend Class ClsNomClubsListe
    Inherits SortedList(Of String, ClsNomClub)

    ''' <summary>
    ''' Each line is cut at every "=" and padded to two items, both trimmed: " ABC = Town " gives
    ''' key "ABC" and town "Town". A line without "=" gives an empty town, and text after a second
    ''' "=" is dropped. An empty abbreviation is skipped, and a repeated one keeps its first line.
    ''' </summary>
    Public Sub New(vTable As ClsTable)
        For Each lTexte In vTable
            Dim lTable As New ClsTable(lTexte, "=", 2, "", "")
            Dim lAbrégé = lTable.ItemTrim(0)
            If Not String.IsNullOrEmpty(lAbrégé) AndAlso Not ContainsKey(lAbrégé) Then Add(lAbrégé, New ClsNomClub(lAbrégé, lTable.ItemTrim(1)))
        Next
    End Sub

    ''' <summary>
    ''' Values come in key order, so the lines are written sorted by abbreviation, in the form the
    ''' constructor reads back.
    ''' </summary>
    Public Function Sauvegardes() As String
        Dim lTable As New ClsTable(Count)
        For Each lNom In Values
            lTable.Add($"{lNom.AAbrégé}={lNom.AVille}")
        Next
        Return lTable.Join(SCRLF)
    End Function

    ''' <summary>
    ''' The choices of the abbreviation combo: the clubs named in vNoms, in their order.
    ''' </summary>
    Public Function Club_Liste(vNoms As SortedSet(Of String)) As ClsCombos
        Dim lCombos As New ClsCombos(vNoms.Count)
        Dim lNom As ClsNomClub = Nothing
        For Each lAbrégé In vNoms
            ' TryGetValue sets lNom to Nothing when the abbreviation is not a club here, so that
            ' name still gets a combo, with no club behind it. The combo's index is its position
            ' in vNoms.
            TryGetValue(lAbrégé, lNom)
            lCombos.Add(New ClsCombo(lNom, lAbrégé, lCombos.Count, lAbrégé))
        Next
        Return lCombos
    End Function

    Public Sub Saisie()
        Dim lListe As New List(Of ClsNomClub)(Values)
        With New FSaisieNomsClub
            Dim lRetour = .ShowDialog(lListe)
            .Dispose()
            ' Only OK replaces the clubs. The list is then rebuilt from the edited copy, so two
            ' clubs with the same abbreviation cannot go back in, since Add refuses a key already
            ' present.
            If lRetour <> DialogResult.OK Then Return
        End With
        Clear()
        For Each lNom In lListe
            Add(lNom.AAbrégé, lNom)
        Next
    End Sub

End Class

''' <summary>
''' The sorts of FSaisieNomsClub: 0 by abbreviation, 1 by town, 2 the present clubs first.
''' </summary>
Friend Class Comparaison_NomClub
    Implements IComparer(Of ClsNomClub)
    Private ReadOnly AIndex As Integer

    Public Sub New(vIndex As Integer)
        AIndex = vIndex
    End Sub

    Private Function Compare(vX As ClsNomClub, vY As ClsNomClub) As Integer Implements IComparer(Of ClsNomClub).Compare
        Dim lComparaison As Integer
        Select Case AIndex
            Case 1
                lComparaison = String.Compare(vX.AVille, vY.AVille, StringComparison.CurrentCulture)
            Case 2
                ' Boolean CompareTo puts False before True, and the -1 reverses that, so present
                ' clubs come first. Equal keys, and any index other than 1 or 2, fall back to the
                ' abbreviation.
                lComparaison = vX.APrésence.CompareTo(vY.APrésence) * -1
        End Select
        If lComparaison = 0 Then lComparaison = String.Compare(vX.AAbrégé, vY.AAbrégé, StringComparison.CurrentCulture)
        Return lComparaison
    End Function
End Class
