''' <summary>
''' Holds one hall's settings, read from four '³'-separated fields, and builds its match layout.
''' Répartition_Terrain fills AAffichages, a 100-slot grid where slot terrain × 10 + rank holds a
''' team. Teams with an imposed position go in first, then the rest in widening passes.
''' SP_Terrain_Calcul combines the grid, the poule's pairs from CRencontres and a crossing table
''' from CCroisements into ANomVille, one row of ClsSalleClubVille cells per match.
''' </summary>
Friend Class ClsSalle
	Public ASalle As ESalle
	Public ALettre As String
	Public ANbTerrain As ENbTerrain
	Public ANbPoule As ENbPoule
	Public ADéfilement As String
	Public AIndex As Integer
	Public AAffichages As List(Of ClsEquipe)
	Public ANomVille As List(Of List(Of ClsSalleClubVille))

	Public Sub New(vSalle As ESalle, vTexte As String)
		ASalle = vSalle
		Dim vTable As New ClsTable(vTexte, "³", 4, "", "")
		ANbTerrain = CENbTerrain.EEnum(vTable.ItemInt(0))
		ANbPoule = CENbPoule.EEnum(vTable.ItemInt(1))
		ADéfilement = vTable.ItemTrim(2)
		AIndex = vTable.ItemInt(3)
		vTable = Nothing
		' Only the constructor supplies this default; Réinitialisation leaves the text empty.
		If String.IsNullOrEmpty(ADéfilement) Then
			ADéfilement = "Bienvenue à la Fête Nationale du Mini Basket"
		End If
	End Sub

	Public Sub Réinitialisation()
		ANbTerrain = ENbTerrain._6
		ANbPoule = ENbPoule._6
		ADéfilement = String.Empty
		AIndex = 0
		AAffichages = Nothing
		ANomVille = Nothing
	End Sub

	Public Sub Répartition_Terrain(vRépartition As Boolean, vCroisement As Boolean, ByRef vExempts As Boolean)
		' The grid is rebuilt first. Every pass below treats a slot as free when its team's
		' AMasculin + AFéminin is 0.
		AAffichages = SP_Terrain_Initialisation()
		Dim vEquipes As List(Of ClsEquipe) = CChoix(EFenêtre.Inscription).Liste_Equipes(ASalle)
		' Imposed teams go first so the automatic passes cannot take their slots.
		SP_Terrain_Imposée(vEquipes)
		' The club-spread check runs only when vRépartition is False. The next pass drops it
		' within the configured size, and the last uses the full 10 × 10 grid. Teams still left
		' after that get no slot.
		SP_Terrain_positionnement(vEquipes, vRépartition, ANbTerrain, ANbPoule)
		SP_Terrain_positionnement(vEquipes, True, ANbTerrain, ANbPoule)
		SP_Terrain_positionnement(vEquipes, True, ENbTerrain._10, ENbPoule._10)
		SP_Terrain_Calcul(vCroisement)
		' AndAlso skips SP_Exempt when vExempts is already False.
		vExempts = vExempts AndAlso SP_Exempt()
	End Sub

	Private Function SP_Terrain_Initialisation() As List(Of ClsEquipe)
		Dim vListe As New List(Of ClsEquipe)(100)
		For vI = 0 To vListe.Capacity - 1
			vListe.Add(New ClsEquipe(EFenêtre.Inscription))
		Next
		Return vListe
	End Function

	Private Sub SP_Terrain_Imposée(ByRef vEquipes As List(Of ClsEquipe))
		' Runs backwards because matched teams are removed from vEquipes.
		For vI = vEquipes.Count - 1 To 0 Step -1
			Dim vEquipe = vEquipes(vI)
			If vEquipe.ATerrain <> 0 AndAlso vEquipe.ARang <> 0 Then
				' Terrain 2 and rank 3 give slot (2 − 1) × 10 + (3 − 1) = 12.
				Dim vPos = Math.Max(0, (CInt(vEquipe.ATerrain) - 1) * 10 + (CInt(vEquipe.ARang) - 1))
				' If the slot is already filled, its occupant is flagged AOccupé. The incoming
				' team is still removed, without a slot.
				If AAffichages(vPos).AMasculin + AAffichages(vPos).AFéminin <> 0 Then
					AAffichages(vPos).AOccupé = True
				Else
					AAffichages(vPos) = vEquipe
				End If
				vEquipes.Remove(vEquipe)
			End If
		Next
	End Sub

	Private Sub SP_Terrain_positionnement(ByRef vEquipes As List(Of ClsEquipe), vPossible As Boolean, vNbTerrain As ENbTerrain, vNbPoules As ENbPoule)
		For vI = vEquipes.Count - 1 To 0 Step -1
			Dim vEquipe = vEquipes(vI)
			' Terrains are tried from the highest down and ranks from 0 up, and the team takes the
			' first free slot allowed.
			For vTerrain = CInt(vNbTerrain) - 1 To 0 Step -1
				Dim vPlacé = False
				For vRang = 0 To CInt(vNbPoules) - 1
					Dim vPos = vTerrain * 10 + vRang
					If AAffichages(vPos).AMasculin + AAffichages(vPos).AFéminin = 0 Then
						If vPossible OrElse SP_Terrain_Possible(vEquipe.AClub, vTerrain, vRang) Then
							AAffichages(vPos) = vEquipe
							vEquipes.Remove(vEquipe)
							vPlacé = True
							Exit For
						End If
					End If
				Next
				If vPlacé Then Exit For
			Next
		Next
	End Sub

	Private Function SP_Terrain_Possible(vClub As String, vTerrain As Integer, vRang As Integer) As Boolean
		' Refuses the slot when an automatically placed team (ATerrain 0) of the same club already
		' sits at that rank on any terrain, or anywhere on that terrain.
		Dim vPossible = True
		For vI = 0 To CInt(ANbTerrain) - 1
			Dim vEquipe = AAffichages(vI * 10 + vRang)
			If vEquipe.AMasculin + vEquipe.AFéminin <> 0 AndAlso vEquipe.AClub = vClub AndAlso vEquipe.ATerrain = 0 Then
				vPossible = False
				Exit For
			End If
			vEquipe = Nothing
		Next
		If vPossible Then
			For vI = 0 To CInt(ANbPoule) - 1
				Dim vEquipe = AAffichages(vTerrain * 10 + vI)
				If vEquipe.AMasculin + vEquipe.AFéminin <> 0 AndAlso vEquipe.AClub = vClub AndAlso vEquipe.ATerrain = 0 Then
					vPossible = False
					Exit For
				End If
				vEquipe = Nothing
			Next
		End If
		Return vPossible
	End Function

	Private Sub SP_Terrain_Calcul(vCroisement As Boolean)
		Dim vRencontre As ClsRencontre = Nothing
		Dim vCroisements As ClsCroisement = Nothing
		Dim vNombre As Integer
		' Without pairs for this poule count, one default row of 1 against 2 is built. Otherwise
		' 66 rows cycle through the pairs.
		If Not CRencontres.TryGetValue(CInt(ANbPoule), vRencontre) Then
			vRencontre = New ClsRencontre
			vNombre = 1
		Else
			vNombre = 66
		End If
		' With vCroisement a fresh ClsCroisement is used. Otherwise the one stored for this
		' terrain count is used, or a fresh one if none is stored.
		vCroisements = If(vCroisement, New ClsCroisement, If(Not CCroisements.TryGetValue(ANbTerrain, vCroisements), New ClsCroisement, vCroisements))
		ANomVille = New List(Of List(Of ClsSalleClubVille))(vNombre - 1)
		For vI = 0 To vNombre - 1
			Dim vReste As Integer
			' With 15 pairs, row 20 gives cycle 1 and pair 5.
			Dim vCycle = Math.DivRem(vI, vRencontre.Count, vReste)
			Dim vMatch = vRencontre(vReste)
			Dim vLigne As New List(Of ClsSalleClubVille)(CInt(ANbTerrain) + 1)
			ANomVille.Add(vLigne)
			' Each row holds ANbTerrain + 2 cells: the number, the pair label, then one cell per
			' terrain.
			For vC = 0 To CInt(ANbTerrain) + 1
				Dim vCase As New ClsSalleClubVille
				vLigne.Add(vCase)
				Select Case vC
					Case 0
						vCase.Numéro(vI)
					Case 1
						vCase.Equipe(vMatch(0), vMatch(1))
					Case Else
						Dim vPos1 = vMatch(0) - 1 + (vC - 2) * 10
						' The first team is on the cell's own terrain. The second team's terrain
						' comes from the crossing row for this cycle, clamped to the last row. For
						' pair {1, 2} in column 3, the cell reads slot 10 and slot 1 + crossing ×
						' 10.
						Dim vPos2 = vMatch(1) - 1 + vCroisements(Math.Min(vCroisements.Count - 1, vCycle))((vC - 2) Mod CInt(ANbTerrain)) * 10
						Dim vEquipe1 = AAffichages(vPos1)
						Dim vEquipe2 = AAffichages(vPos2)
						vCase.Club(vEquipe1, vEquipe2)
				End Select
			Next
		Next
	End Sub

	Private Function SP_Exempt() As Boolean
		' Returns False once any terrain has two or more slots without a club within the
		' configured ranks.
		Dim vLibre As Boolean, vDeux As Boolean
		For vTerrain = 0 To CInt(ANbTerrain) - 1
			vLibre = False
			For vRang = 0 To CInt(ANbPoule) - 1
				If String.IsNullOrEmpty(AAffichages(vTerrain * 10 + vRang).AClub) Then
					If vLibre Then
						vDeux = True
						Exit For
					End If
					vLibre = True
				End If
			Next
			If vDeux Then Exit For
		Next
		Return Not vDeux
	End Function

End Class

''' <summary>
''' One planning cell: APlanning holds name, club and town texts, and APlanningCSV splits them into
''' first-team and second-team rows.
''' </summary>
Friend Class ClsSalleClubVille

	Public ANuméro, AEquipes As String
	Public AAnnonces()(), APlanning() As String
	Public APlanningCSV()() As String

	Public Sub Numéro(vIndex As Integer)
		Dim vTexte = (vIndex + 1).ToString
		ANuméro = vTexte
		APlanning = {vTexte, vTexte, vTexte}
		APlanningCSV = {APlanning, New String() {String.Empty, String.Empty, String.Empty}}
	End Sub

	Public Sub Equipe(vEquipe1 As Integer, vEquipe2 As Integer)
		Dim v1 = $"{vEquipe1}{SCRLF}{vEquipe2}"
		Dim v2 = $"{vEquipe1} c {vEquipe2}"
		AEquipes = v2
		APlanning = {v1, v1, v1}
		v1 = vEquipe1.ToString
		v2 = vEquipe2.ToString
		APlanningCSV = {New String() {v1, v1, v1}, New String() {v2, v2, v2}}
	End Sub

	Public Sub Club(vEquipe1 As ClsEquipe, vEquipe2 As ClsEquipe)
		Dim vClub1 As String
		Dim vVille1 As String
		' A slot without a club prints X. A club entering several teams gets its AIndex appended
		' after two spaces.
		If String.IsNullOrEmpty(vEquipe1.AClub) Then
			vClub1 = "X"
			vVille1 = "X"
		Else
			vClub1 = vEquipe1.AClub
			vVille1 = CNomClubs(vEquipe1.AClub).AVille
		End If
		If vEquipe1.ANbEquipe > 1 Then
			vClub1 = vClub1 & "  " & vEquipe1.AIndex
			vVille1 = vVille1 & "  " & vEquipe1.AIndex
		End If
		' AIndexNom 0 prints X. Any other value goes through NomEquipe, which may append
		' placeholder names.
		Dim vNom1 = If(vEquipe1.AIndexNom = 0, "X", CNomEquipes.NomEquipe(vEquipe1.AIndexNom))

		Dim vClub2 As String
		Dim vVille2 As String
		If String.IsNullOrEmpty(vEquipe2.AClub) Then
			vClub2 = "X"
			vVille2 = "X"
		Else
			vClub2 = vEquipe2.AClub
			vVille2 = CNomClubs(vEquipe2.AClub).AVille
		End If
		If vEquipe2.ANbEquipe > 1 Then
			vClub2 = vClub2 & "  " & vEquipe2.AIndex
			vVille2 = vVille2 & "  " & vEquipe2.AIndex
		End If
		Dim vNom2 = If(vEquipe2.AIndexNom = 0, "X", CNomEquipes.NomEquipe(vEquipe2.AIndexNom))

		AAnnonces = {New String() {vNom1, vClub1, vVille1}, New String() {vNom2, vClub2, vVille2}}

		APlanning = {vNom1 & SCRLF & vNom2, vClub1 & SCRLF & vClub2, vVille1 & SCRLF & vVille2}

		APlanningCSV = AAnnonces
	End Sub

End Class
