''' <summary>
''' Maps each poule number to its ClsRencontre, sorted by key so Sauvegardes writes the lines in
''' poule order. A source table without exactly six entries is replaced by the built-in CDRencontres
''' text, and only the first line for a given poule is kept.
''' </summary>
Friend Class ClsRencontresListe
	Inherits SortedList(Of Integer, ClsRencontre)

	Public Sub New(vTable As ClsTable)
		MyBase.New(6)
		Dim vRencontre As ClsRencontre = Nothing
		For Each vTexte In If(vTable.Count <> 6, New ClsTable(CDRencontres, "¤", 6, "", ""), vTable)
			If String.IsNullOrEmpty(vTexte) Then Continue For
			Dim vAff = New ClsTable(vTexte, "=", 0, "", "")
			Dim vPoule = vAff.ItemInt(0)
			If Not TryGetValue(vPoule, vRencontre) Then
				vRencontre = New ClsRencontre(vPoule, vAff.ItemTrim(1))
				Add(vPoule, vRencontre)
			End If
			vAff = Nothing
		Next
	End Sub

	Public Function Sauvegardes() As String
		Dim vTable As New ClsTable(Count)
		For Each vRencontre In Values
			vTable.Add_Test(vRencontre.Sauvegarde)
		Next
		Dim vTXT = vTable.Join(SCRLF)
		vTable = Nothing
		Return vTXT
	End Function

End Class
