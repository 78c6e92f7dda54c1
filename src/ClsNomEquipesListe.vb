''' <summary>
''' Keeps the team-name list, read from lines like index=name¹name and written back in that shape by
''' Sauvegardes, ten names per line. Each new name gets rank Count + 1, so ranks run 1, 2, 3… in
''' insertion order. NomEquipe and Libre hand out entries by rank or as the first unused one, and
''' append numbered placeholder entries when the list runs short.
''' </summary>
Friend Class ClsNomEquipesListe
	Inherits List(Of ClsNomEquipe)

	Sub New(vTable As ClsTable)
		Dim vNomTable As New ClsTable, vNomEquipe As String
		' An empty table falls back to the built-in CDNoms text, cut at '¤'.
		For Each vTexte In If(vTable.Count = 0, New ClsTable(CDNoms, "¤", 0, "", ""), vTable)
			If String.IsNullOrEmpty(vTexte) Then Continue For
			Dim vAff = New ClsTable(vTexte, "=", 0, "", "")
			For Each vNom In New ClsTable(vAff.ItemTrim(1), "¹", 0, "", "")
				' A name starting with 'les ' goes through SPC_SubChaînes from position 3. Each
				' word is then title-cased and rejoined, so 'lions du nord' becomes 'Lions Du
				' Nord'.
				Dim vMots As New ClsTable(If(vNom.ToLower.StartsWith("les "), SPC_SubChaînes(vNom, 3, vNom.Length), vNom), " ", 0, "", "")
				vNomTable.Clear()
				For Each vTxt In vMots.ToArray
					vNomTable.Add(CTextInfo.ToTitleCase(vTxt.Trim))
				Next
				vNomEquipe = vNomTable.Join(" ")

				Dim vTrouvé = False
				If Not String.IsNullOrEmpty(vNomEquipe) Then
					For Each vEquipe In ToArray()
						' Duplicates are matched case-insensitively and skipped, so
						' 'aigles¹Aigles' yields one entry of rank 1 and ranks stay consecutive.
						If vEquipe.ANom.ToLower = vNomEquipe.ToLower Then
							vTrouvé = True
							Exit For
						End If
					Next
					If Not vTrouvé Then
						Add(New ClsNomEquipe(vNomEquipe, Count + 1))
					End If
				End If
			Next
			vAff = Nothing
		Next
	End Sub

	Public Function Sauvegardes() As String
		' Sorting by rank reorders the list itself. Lines are keyed 0, 1, 2…, so 23 names give
		' lines of 10, 10 and 3.
		Sort(New Comparaison_NomEquipe(0))
		Dim vTable As New ClsTable(Math.DivRem(Count, 10, Nothing) + 1)
		For vA = 0 To Count - 1 Step 10
			Dim vSTable As New ClsTable(10)
			For vI = vA To Math.Min(vA + 10, Count) - 1
				vSTable.Add(Item(vI).ANom)
			Next
			Dim vText As String = (vA / 10) & "=" & vSTable.Join("¹")
			vSTable = Nothing
			vTable.Add(vText)
		Next
		Dim vTXT = vTable.Join(SCRLF)
		vTable = Nothing
		Return vTXT
	End Function

	Public Sub Saisie()
		Dim vListe As List(Of ClsNomEquipe) = Me
		With New FSaisieNomsEquipe
			Dim vRetour = .ShowDialog(vListe)
			.Dispose()
			If vRetour <> DialogResult.OK Then Return
		End With
		Clear()
		AddRange(vListe)
	End Sub

	Public Function NomEquipe(ByRef vRang As Integer) As String
		Dim vNom As ClsNomEquipe
		If vRang = 0 Then
			vNom = Libre()
		Else
			' A rank past the end pads the list: with 3 entries, rank 5 adds placeholders of rank
			' 4 and 5.
			Do While Count < vRang
				Add(New ClsNomEquipe(CNomInconnus & (Count + 1), Count + 1))
			Loop
			vNom = Item(vRang - 1)
		End If
		vRang = vNom.ARang
		Return vNom.ANom
	End Function

	Public Function Libre() As ClsNomEquipe
		Dim vTrouvé As Boolean
		Dim vNom As ClsNomEquipe = Nothing
		For Each vNom In ToArray()
			If Not vNom.AUtilisé Then
				vTrouvé = True
				Exit For
			End If
		Next
		If Not vTrouvé Then
			vNom = New ClsNomEquipe(CNomInconnus & (Count + 1), Count + 1)
			Add(vNom)
		End If
		Return vNom
	End Function

End Class

Public Class Comparaison_NomEquipe
	Implements IComparer(Of ClsNomEquipe)
	Private ReadOnly AIndex As Integer

	Public Sub New(vIndex As Integer)
		AIndex = vIndex
	End Sub

	Private Function Compare(vX As ClsNomEquipe, vY As ClsNomEquipe) As Integer Implements IComparer(Of ClsNomEquipe).Compare
		Dim vComp As Integer
		' Index 0 orders by rank and 1 by name. Index 2 puts used entries first, then orders by
		' rank. Any other index treats all entries as equal.
		Select Case AIndex
			Case 0
				vComp = vX.ARang.CompareTo(vY.ARang)
			Case 1
				vComp = vX.ANom.CompareTo(vY.ANom)
			Case 2
				vComp = vX.AUtilisé.CompareTo(vY.AUtilisé) * -1
				If vComp = 0 Then vComp = vX.ARang.CompareTo(vY.ARang)
		End Select
		Return vComp
	End Function
End Class
