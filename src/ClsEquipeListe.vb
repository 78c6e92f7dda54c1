''' <summary>
''' Holds the teams of a category grouped by club and sorted by club name, and converts them between
''' a saved text form and display grids. The constructor parses one text line per club into a
''' ClsListeEquipeClub of ClsEquipe objects, plus the club's real male and female counts.
''' Sauvegardes writes them back in a layout that depends on the window. Liste_Equipes and
''' Présence_Equipes query teams by hall and by hall, court and rank. The two display functions turn
''' the club list, or one club, into ClsListeRow rows whose columns depend on the Inscription window
''' and the U7 category.
''' </summary>
Class ClsEquipeListe
    Inherits SortedList(Of String, ClsListeEquipeClub)

    ''' <summary>
    ''' Window the list was built for; it decides which fields Sauvegardes writes and which columns
    ''' Affichage_Equipes shows, and it is passed to each club list created here.
    ''' </summary>
    Private ReadOnly AFenêtre As EFenêtre

    Public Sub New(ByVal vFenêtre As EFenêtre)
        AFenêtre = vFenêtre
    End Sub

    Public Sub New(ByVal vFenêtre As EFenêtre, ByVal vCatégorie As ECatégorie, ByVal vTable As ClsTable)
        AFenêtre = vFenêtre

        ' Reserves one slot per input line, which is the most clubs that can be created, since
        ' lines sharing a club merge into one entry.
        Capacity = vTable.Count
        For Each Chaine In vTable
            ' Empty lines are skipped, so an empty trailing entry creates no club.
            If Not String.IsNullOrEmpty(Chaine) Then
                Dim Table1 As New ClsTable(Chaine, CSEPARATEUR1, 0, vSépàppliquer:="")
                Dim Club As String = Table1.ItemTrim(0)
                Dim EquipeClub As ClsListeEquipeClub
                ' Only the part before the first hyphen is kept as the key, so lines such as "A-1"
                ' and "A-2" land in the same club entry.
                If Club.Contains("-") Then Club = (New ClsTable(Club, "-", 0, vSépàppliquer:="")).ItemTrim(0)
                EquipeClub = Nothing
                ' Reuses an existing entry so its teams are appended; SortedList.Add would throw
                ' on a duplicate key.
                If Not TryGetValue(Club, EquipeClub) Then
                    EquipeClub = New ClsListeEquipeClub(AFenêtre, Club)
                    Add(Club, EquipeClub)
                End If

                If Not String.IsNullOrEmpty(Table1(1)) Then
                    ' The second field holds the team list followed by the real male and female
                    ' counts; item 0 is split again into one string per team, and each string is
                    ' parsed by the ClsEquipe constructor.
                    Dim Table2 As New ClsTable(Table1.ItemTrim(1), CSEPARATEUR2, 3, vSépàppliquer:="")
                    Dim TableEquipe As String() = (New ClsTable(Table2.ItemTrim(0), CSEPARATEUR4, 0, vSépàppliquer:="")).ToArray
                    For Each ChaineEquipe In TableEquipe
                        ' Count is the number of clubs in this list at this point, so every team
                        ' of one line gets the same last argument.
                        EquipeClub.Add(New ClsEquipe(AFenêtre, EquipeClub.AClub, vCatégorie, ChaineEquipe, Count + 1))
                    Next

                    ' A later line for the same club overwrites these counts rather than adding to
                    ' them.
                    EquipeClub.ARéelMasculin = Table2.ItemInt(1)
                    EquipeClub.ARéelFéminin = Table2.ItemInt(2)

                    Table2 = Nothing
                End If
                Table1 = Nothing
            End If
        Next Chaine
    End Sub

    ''' <summary>
    ''' Serializes the clubs in key order, one line per club: the club name, "=", then its teams
    ''' joined by "²", each team being its fields joined by "³". The fields are male, female, then
    ''' the group for U7 or the level otherwise, plus name index, hall, court and rank in the
    ''' Inscription window.
    ''' </summary>
    Public Function Sauvegardes(ByVal vCatégorie As ECatégorie) As String
        Dim Table1 As New ClsTable(Me.Count)

        For Each EquipeClub In Me.Values
            Dim Table2 As New ClsTable(EquipeClub.Count)
            For Each Equipe In EquipeClub
                ' Teams with no players of either sex are left out of the saved text.
                If Not Equipe.AMasculin + Equipe.AFéminin = 0 Then
                    With New ClsTable(7)
                        .Add(Equipe.AMasculin)
                        .Add(Equipe.AFéminin)
                        If vCatégorie = ECatégorie.U7 Then
                            .Add(Equipe.AGroupe)
                        Else
                            .Add(CInt(Equipe.ANiveau))
                            If AFenêtre = EFenêtre.Inscription Then
                                .Add(Equipe.AIndexNom)
                                .Add(CInt(Equipe.ASalle))
                                .Add(CInt(Equipe.ATerrain))
                                .Add(CInt(Equipe.ARang))
                            End If
                        End If
                        Dim ChaineEquipe As String = .Join("³")

                        Table2.Add(ChaineEquipe)
                    End With
                End If
            Next
            ' A club whose teams were all left out yields an empty line rather than a bare name.
            Dim Chaine As String = If(Table2.Count = 0, String.Empty, EquipeClub.AClub & "=" & Table2.Join("²"))
            Table2 = Nothing
            ' Only the Préparation window appends the club's real counts, giving for example
            ' "Club=...¹12¹9".
            If AFenêtre = EFenêtre.Préparation AndAlso Not String.IsNullOrEmpty(Chaine) Then
                Chaine = (New ClsTable(3) From {Chaine, EquipeClub.ARéelMasculin, EquipeClub.ARéelFéminin}).Join("¹")
            End If
            Table1.Add(Chaine)
        Next

        ' The extra empty entry makes the joined text end with SCRLF.
        Table1.Add(String.Empty)
        Sauvegardes = Table1.Join(SCRLF)
        Table1 = Nothing
    End Function

    ''' <summary>
    ''' Stores the club list under its current AClub key, replacing whatever entry held that key or
    ''' this object; removing first avoids the duplicate-key exception of SortedList.Add.
    ''' </summary>
    Public Sub Ajouter_Equipe(ByVal vSélecté As ClsListeEquipeClub)
        Dim ClubRetirer As String = vSélecté.AClub
        Supprimer_Equipe(vSélecté)
        Me.Add(ClubRetirer, vSélecté)
    End Sub

    Public Sub Supprimer_Equipe(ByVal vSélecté As ClsListeEquipeClub)

        Dim ClubSupprimer As String = vSélecté.AClub
        ' Looked up before any removal, so the object can still be found when its AClub no longer
        ' matches the key it was stored under.
        Dim IndexSupprimer As Integer = Me.IndexOfValue(vSélecté)

        ' The key takes precedence: an entry stored under this name is removed even if it is a
        ' different object, and removal by position happens only when the name is absent.
        If Me.ContainsKey(ClubSupprimer) Then
            Me.Remove(ClubSupprimer)
        ElseIf IndexSupprimer >= 0 Then
            Me.RemoveAt(IndexSupprimer)
        End If
    End Sub

    ''' <summary>
    ''' Gathers the teams playing in the given hall and refreshes their club name, 1-based position
    ''' in the club, club team count and occupied flag before sorting; List.Sort uses ClsEquipe's
    ''' default comparison.
    ''' </summary>
    Public Function Liste_Equipes(ByVal vSalle As ESalle) As List(Of ClsEquipe)
        Dim Liste As New List(Of ClsEquipe)(100)
        For Each EquipeClub In Me.Values
            Dim Ajout As New List(Of ClsEquipe)(Me.Count)
            For Each Equipe In EquipeClub
                If Equipe.ASalle = vSalle Then
                    Equipe.AClub = EquipeClub.AClub
                    Equipe.AIndex = EquipeClub.IndexOf(Equipe) + 1
                    Equipe.ANbEquipe = EquipeClub.Count
                    Equipe.AOccupé = False
                    Ajout.Add(Equipe)
                End If
            Next
            Liste.AddRange(Ajout)
        Next
        Liste.Sort()
        Return Liste
    End Function

    ''' <summary>
    ''' Reports whether another team holds the same hall, court and rank as vEquipe; vCouleur comes
    ''' back Red on a clash and Transparent otherwise. When either team has court or rank Sans, the
    ''' pair is never compared.
    ''' </summary>
    Public Function Présence_Equipes(ByVal vEquipe As ClsEquipe, ByRef vCouleur As KnownColor) As Boolean
        vCouleur = KnownColor.Transparent
        For Each EquipeClub In Me.Values
            For Each Equipe In EquipeClub
                ' Compared by reference, so the team is not reported against itself.
                If Not (Equipe Is vEquipe) Then
                    If Not Equipe.ATerrain = ETerrain.Sans AndAlso Not Equipe.ARang = ERang.Sans AndAlso
                        Not vEquipe.ATerrain = ETerrain.Sans AndAlso Not vEquipe.ARang = ERang.Sans Then


                        ' Encodes hall, court and rank as decimal digits: hall 2, court 3, rank 1
                        ' gives ((1*10)+2)*10+0 = 120. Codes stay distinct only while court and
                        ' rank lie between 1 and 10.
                        Dim Position As Integer = ((Equipe.ASalle - 1) * 10 + (Equipe.ATerrain - 1)) * 10 + (Equipe.ARang - 1)
                        Dim Position1 As Integer = ((vEquipe.ASalle - 1) * 10 + (vEquipe.ATerrain - 1)) * 10 + (vEquipe.ARang - 1)

                        ' Negative codes are clamped to 0, so they all compare equal to each other
                        ' and to a zero code.
                        If Math.Max(0, Position) = Math.Max(0, Position1) Then

                            vCouleur = KnownColor.Red
                            Return True
                        End If

                    End If
                End If
            Next
        Next

        Return False
    End Function

    ''' <summary>
    ''' Builds one grid row per club, preceded by a CAJOUTER placeholder row and followed by a
    ''' totals row; the row whose club equals vSélecté is flagged as selected.
    ''' </summary>
    Public Function Affichage_Equipes(ByVal vSélecté As ClsListeEquipeClub) As ClsListeRow
        Dim ModeU7 As Boolean = CChoix.ACatégorie = ECatégorie.U7
        Dim AvecNomEquipe As Boolean = AFenêtre = EFenêtre.Inscription


        ' Indices 0-11 are four slots per level (male only, mixed, other, a slot never
        ' incremented). Index 12 holds the team count or U7 group, 14-16 declared male, female and
        ' total players, and 18-20 the club's real counts; 13 and 17 are never filled.
        Dim Total(20) As Integer
        Dim Compte(Total.Length - 1) As Integer
        Dim ListeEquipesClub As New List(Of ClsListeEquipeClub) From {New ClsListeEquipeClub(AFenêtre, CAJOUTER)}
        ListeEquipesClub.AddRange(Values)
        Dim Liste As New ClsListeRow(ListeEquipesClub.Count + 1)
        For Each EquipeClub As ClsListeEquipeClub In ListeEquipesClub
            Array.Clear(Compte, 0, Compte.Length)
            For Each Equipe As ClsEquipe In EquipeClub
                ' In Inscription every team is counted under level slots 0-2; otherwise a level
                ' worth 2 maps to indices 8-10.
                Dim NumNiveau As Integer = If(AvecNomEquipe, 0, CInt(Equipe.ANiveau) * 4)
                If Not Equipe.AMasculin = 0 AndAlso Not Equipe.AFéminin = 0 Then
                    Compte(NumNiveau + 1) += 1
                ElseIf Not Equipe.AMasculin = 0 Then
                    Compte(NumNiveau + 0) += 1
                Else
                    ' Teams without male players, including empty ones, fall in the third slot.
                    Compte(NumNiveau + 2) += 1
                End If

                If CChoix.ACatégorie = ECatégorie.U7 Then
                    ' For U7 each team overwrites this slot, so the row shows the last team's
                    ' group and the totals row sums those groups.
                    Compte(12) = Equipe.AGroupe
                Else
                    Compte(12) += 1
                End If

                Compte(14) += Equipe.AMasculin
                Compte(15) += Equipe.AFéminin
                Compte(16) += Equipe.AMasculin + Equipe.AFéminin
            Next
            Compte(18) += EquipeClub.ARéelMasculin
            Compte(19) += EquipeClub.ARéelFéminin
            Compte(20) += EquipeClub.ARéelMasculin + EquipeClub.ARéelFéminin

            'Addition total du club
            For cpt As Integer = 0 To Total.Length - 1
                Total(cpt) += Compte(cpt)
            Next cpt
            Dim Centre As DataGridViewContentAlignment
            Dim Couleur As KnownColor
            Couleur = KnownColor.Transparent
            If EquipeClub.AClub = CAJOUTER Then
                Centre = DataGridViewContentAlignment.BottomCenter
            Else
                Centre = DataGridViewContentAlignment.BottomLeft

                If AvecNomEquipe Then
                    For Each EquipeX In EquipeClub
                        ' Stops at the first team with a position clash, so Couleur stays Red for
                        ' the team-count cell; the lookup goes through the Inscription list held
                        ' by CChoix.
                        If CChoix(EFenêtre.Inscription).Présence_Equipes(EquipeX, Couleur) Then Exit For
                    Next EquipeX
                End If
            End If

            ' Cells are the club name, a zero cell, then the Compte columns filtered below: U7
            ' hides the per-level columns, and Inscription hides levels beyond the first and the
            ' real-count columns.
            With Liste.AddNewRow(Compte.Length + 2, EquipeClub, EquipeClub Is vSélecté)
                .Add(EquipeClub.AClub, KnownColor.Transparent, Centre)
                .Add(0)

                For cpt As Integer = 0 To Compte.Length - 1
                    Select Case cpt
                        Case 0, 1, 2
                            If ModeU7 Then Continue For
                            .Add(Compte(cpt))
                        Case 3, 7, 11
                            If AvecNomEquipe OrElse ModeU7 Then Continue For
                            .Add(0)
                        Case 4, 5, 6, 8, 9, 10
                            If AvecNomEquipe OrElse ModeU7 Then Continue For
                            .Add(Compte(cpt))
                        Case 12
                            .Add(Compte(cpt), Couleur)
                        Case 13
                            .Add(0)
                        Case 17
                            If AvecNomEquipe Then Continue For
                            .Add(0)
                        Case 18, 19, 20
                            If AvecNomEquipe Then Continue For
                            .Add(Compte(cpt))
                        Case Else
                            .Add(Compte(cpt))
                    End Select
                Next cpt
                If Not AvecNomEquipe Then
                    .Add(0)

                    For cpt As Integer = 0 To 2
                        ' Real minus declared: 12 real against 10 declared gives 2, shown
                        ' LightGreen; a shortfall is shown LightPink.
                        Dim Value As Integer = Compte(cpt + 18) - Compte(cpt + 14)
                        Select Case Value
                            Case < 0
                                Couleur = KnownColor.LightPink
                            Case > 0
                                Couleur = KnownColor.LightGreen
                            Case Else
                                Couleur = KnownColor.Transparent
                        End Select
                        .Add(Value, Couleur)
                    Next cpt
                End If
            End With
        Next EquipeClub

        ' The first cell is the number of clubs, which excludes the placeholder; column 12 falls
        ' to Case Else here, so it carries no clash colour.
        With Liste.AddNewRow(Total.Length + 2)
            .Add(Me.Count, KnownColor.Control)
            .Add(0)

            For cpt As Integer = 0 To Total.Length - 1
                Select Case cpt
                    Case 0, 1, 2
                        If ModeU7 Then Continue For
                        .Add(Total(cpt), KnownColor.Control)
                    Case 3, 7, 11
                        If AvecNomEquipe OrElse ModeU7 Then Continue For
                        .Add(0)
                    Case 4, 5, 6, 8, 9, 10
                        If AvecNomEquipe OrElse ModeU7 Then Continue For
                        .Add(Total(cpt), KnownColor.Control)
                    Case 13
                        .Add(0)
                    Case 17
                        If AvecNomEquipe Then Continue For
                        .Add(0)
                    Case 18, 19, 20
                        If AvecNomEquipe Then Continue For
                        .Add(Total(cpt), KnownColor.Control)
                    Case Else
                        .Add(Total(cpt), KnownColor.Control)
                End Select
            Next cpt
            If Not AvecNomEquipe Then
                .Add(0)

                For cpt As Integer = 0 To 2
                    Dim Nb As Integer = Total(cpt + 18) - Total(cpt + 14)
                    ' Differences are added as text here, while club rows add them as numbers.
                    .Add(Nb.ToString, KnownColor.Control)
                Next cpt
            End If
        End With

        Return Liste
    End Function
End Class

''' <summary>
''' Teams of one club, with the club name and the real male and female player counts that
''' Sauvegardes writes in the Préparation window.
''' </summary>
Class ClsListeEquipeClub
    Inherits List(Of ClsEquipe)

    Public AFenêtre As EFenêtre
    Public AClub As String

    Public ARéelMasculin As Integer
    Public ARéelFéminin As Integer

    Public Sub New(ByVal vFenêtre As EFenêtre, ByVal vClub As String)
        AFenêtre = vFenêtre
        AClub = vClub
        ARéelMasculin = 0
        ARéelFéminin = 0
    End Sub

    ''' <summary>
    ''' Builds a list for another window from an existing club: each team is rebuilt through the
    ''' ClsEquipe constructor, and the real counts restart at 0 instead of being taken over.
    ''' </summary>
    Public Sub New(ByVal vFenêtre As EFenêtre, ByVal vEquipeClub As ClsListeEquipeClub)
        MyBase.New(vEquipeClub.Count)
        AFenêtre = vFenêtre
        AClub = vEquipeClub.AClub
        ARéelMasculin = 0
        ARéelFéminin = 0
        For Each Equipe In vEquipeClub
            Add(New ClsEquipe(Equipe))
        Next
    End Sub

    ''' <summary>
    ''' Builds the rows for one club: a leading CAJOUTER row, one row per team with number, name,
    ''' level, players and position, then a totals row; vTitreClub receives the caption. If vSélecté
    ''' is Nothing and the club has a name, it is set to the leading row's team.
    ''' </summary>
    Public Function Affichage_Club(ByRef vSélecté As ClsEquipe, ByRef vTitreClub As String) As ClsListeRow
        Dim AvecNomEquipe As Boolean = AFenêtre = EFenêtre.Inscription
        Dim EquipeListe As ClsEquipeListe = CChoix(AFenêtre)

        ' The blank team heads the list, so Compteur 0 refers to it, and it is kept out of the
        ' totals.
        Dim ListeEquipe As New List(Of ClsEquipe) From {New ClsEquipe(AFenêtre)}
        ListeEquipe.AddRange(Me.ToArray)

        Dim Liste As New ClsListeRow(ListeEquipe.Count)


        Dim NomEquipe As String
        Dim Niveau As String
        Dim Compteur As Integer
        Dim ReçoitRencontre As Integer
        Dim ExterieurCouleur As KnownColor
        Dim EquipeLigne As ClsEquipe

        Dim Total(2) As Integer
        For Each Equipe As ClsEquipe In ListeEquipe

            If Compteur = 0 Then
                ' A club without a name gets an empty first row with no team attached.
                If String.IsNullOrEmpty(Me.AClub) Then
                    EquipeLigne = Nothing
                    Niveau = String.Empty
                    NomEquipe = String.Empty
                    ReçoitRencontre = 0
                    ExterieurCouleur = KnownColor.Transparent
                Else
                    EquipeLigne = Equipe
                    NomEquipe = If(AvecNomEquipe, CAJOUTER, String.Empty)
                    Niveau = If(AvecNomEquipe, String.Empty, CAJOUTER)
                    ReçoitRencontre = 0
                    ExterieurCouleur = KnownColor.Transparent
                    If vSélecté Is Nothing Then vSélecté = Equipe
                End If
            Else
                EquipeLigne = Equipe
                Niveau = CENiveau.EString(Equipe.ANiveau)
                NomEquipe = If(AvecNomEquipe, CNomEquipes.NomEquipe(Equipe.AIndexNom), String.Empty)
                ReçoitRencontre = If(AvecNomEquipe, Equipe.ASalle, 0)
                If AvecNomEquipe Then
                    ' Sets ExterieurCouleur to Red when another team holds the same hall, court
                    ' and rank, colouring the last three cells of the row.
                    EquipeListe.Présence_Equipes(Equipe, ExterieurCouleur)
                Else
                    ExterieurCouleur = KnownColor.Transparent
                End If
                Total(0) += Equipe.AMasculin
                Total(1) += Equipe.AFéminin
                Total(2) += Equipe.AMasculin + Equipe.AFéminin
            End If

            With Liste.AddNewRow(10, EquipeLigne, Equipe Is vSélecté)
                .Add(Compteur)
                If AvecNomEquipe Then .Add(NomEquipe, KnownColor.Transparent, DataGridViewContentAlignment.MiddleLeft)
                .Add(Equipe.ANiveau, Niveau)
                .Add(0)
                .Add(Equipe.AMasculin)
                .Add(Equipe.AFéminin)
                .Add(Equipe.AMasculin + Equipe.AFéminin)

                If AvecNomEquipe Then
                    .Add(ReçoitRencontre, ExterieurCouleur)
                    ' The court is turned into the 0-based index that SPC_CaractèrePlus takes, as
                    ' the scoresheet's court boxes do.
                    .Add(SPC_CaractèrePlus(Equipe.ATerrain - 1), ExterieurCouleur)
                    .Add(Equipe.ARang, ExterieurCouleur)
                End If
            End With

            Compteur += 1
        Next

        ExterieurCouleur = KnownColor.Control
        With Liste.AddNewRow(10)

            ' Three cells from AddSaut, plus one zero cell in Inscription, stand in for the
            ' columns before the player counts, so the totals fall under them.
            .AddSaut(3)
            If AvecNomEquipe Then
                .Add(0)
            End If

            .Add(Total(0), ExterieurCouleur)
            .Add(Total(1), ExterieurCouleur)
            .Add(Total(2), ExterieurCouleur)
            If AvecNomEquipe Then
                .Add(String.Empty, ExterieurCouleur)
                .Add(String.Empty, ExterieurCouleur)
                .Add(String.Empty, ExterieurCouleur)
            End If
        End With

        Select Case AClub
            ' A VB Select Case treats vbNullString and an empty string as equal, so a Nothing or
            ' empty club name gives an empty title.
            Case vbNullString
                vTitreClub = String.Empty
            Case CAJOUTER
                vTitreClub = "Club"
            Case Else
                vTitreClub = "Equipes du club : " & Me.AClub.Trim
        End Select

        Return Liste

    End Function
End Class
