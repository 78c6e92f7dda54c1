''' <summary>
''' Manages team inscriptions for a gathering. Choosing a row in U_Equipes sets AEquipes, the club's
''' team list. Choosing a row in U_ListeClub sets AEquipe, whose fields fill the entry panel.
''' B_Ajouter_Club writes the panel back into the team and registers the club in the CChoix
''' inscription list. Each hall gets one tab, built once at load, holding a 10-by-10 grid of terrain
''' and rank cells; a change to counts, options or placements reruns Répartition_Terrain over every
''' shown hall and redraws the selected one. After each change SP_Positionnement recomputes which
''' inputs and buttons are enabled. The print and CSV routines turn the selected hall's planning,
''' announcements, terrain lists or the club list into page layouts or semicolon text.
''' </summary>
Friend Class FSaisieInscriptions
    'Gère la saisie des équipes
    'Equipes : liste des clubs avec le nombre d'équipes enregistrées.
    'Listeclub : liste des équipes d'un club.
    '       Une des équipes est sélectionnée. Ses informations sont affichées.
    'Couleur : informations sur les couleurs.
    '       On y trouve aussi le nombre de poules et de terrains.
    'Salle : affectation de la salle et des terrains par club.
    'Saisie : inscription des équipes avec la possibilité de les affecter à un club existant ou d'en saisir un nouveau.
    Public ADimension As ClsFormTaille

    ''' <summary>
    ''' Team list of the selected club, or Nothing when no club is selected; SP_Affichage_Club then
    ''' draws an empty list, and SP_Positionnement labels the button "Ajouter" and keeps it
    ''' disabled.
    ''' </summary>
    Private AEquipes As ClsListeEquipeClub
    ''' <summary>
    ''' Team shown in the entry panel. It may not be in AEquipes yet, in which case the panel treats
    ''' it as a new entry; Nothing resets and disables the panel.
    ''' </summary>
    Private AEquipe As ClsEquipe
    ''' <summary>
    ''' One tab per hall of CChoix.ASalles, keyed by ESalle and built once. SP_Affichage_Salle only
    ''' adds these tabs to G_Salle or removes them, so each tab's grid and its ClsSalle tag survive
    ''' while the tab is hidden.
    ''' </summary>
    Private ATabPages As SortedList(Of ESalle, TabPage)
    ''' <summary>
    ''' False during load and while hall tabs are added or removed, so the tab-selection, checkbox
    ''' and output-kind handlers neither store values nor redraw halfway through.
    ''' </summary>
    Private AFlagSelected As Boolean

    ''' <summary>
    ''' Actions of U_Affichage. Couleur edits the projection colours and Affichage projects the
    ''' selected hall; SP_Affichage_Salle replaces the Affichage label with the hall tab's name.
    ''' </summary>
    Private Enum ELAffichage
        Couleur
        Affichage
    End Enum

    ''' <summary>
    ''' Actions of U_Edition; for Fichier_CSV and Imprimer, the kind chosen in U_Radios decides what
    ''' is produced.
    ''' </summary>
    Private Enum ELEdition
        Sauvegarde
        Fichier_CSV
        Imprimer
    End Enum

    ''' <summary>
    ''' Output kinds offered in U_Radios. Only Planning and Annonce work on the selected hall and
    ''' use the U_Choix_Nom name style, which is why U_Radios_ChangeEnum enables that choice for
    ''' these two only.
    ''' </summary>
    Private Enum ELEdition1
        Effectifs
        Clubs
        Terrain
        Planning
        Annonce
    End Enum

    ''' <summary>
    ''' Shows the form modally through ClsFormTaille, with V_Fond as background and B_Quitter as the
    ''' closing button. After the dialog closes, the date and site are copied back into CChoix
    ''' whatever the result.
    ''' </summary>
    Public Overloads Function ShowDialog() As DialogResult
        ADimension = New ClsFormTaille(Me)
        ShowDialog = ADimension.ShowDialog(Me, V_Fond, Nothing, B_Quitter, EFormatSize.Normal, Nothing)
        CChoix.ANomDate = U_Date.Get_Date
        CChoix.ANomVille = U_Site.Get_Texte
    End Function

    ''' <summary>
    ''' Load order matters: controls are initialised first, then the grids and hall tabs, then
    ''' everything is drawn. AFlagSelected stays False throughout, so handlers fired by these
    ''' assignments do nothing.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        AEquipes = Nothing
        AEquipe = Nothing
        ' Clubs is the initial output kind; the Tag_Enum property also receives the enum type that
        ' defines the radio entries.
        U_Radios.Tag_Enum(GetType(ELEdition1)) = ELEdition1.Clubs
        U_Edition.Tag_Enum = GetType(ELEdition)
        U_Affichage.Tag_Enum = GetType(ELAffichage)
        ' The stored date is taken before the season year is computed, so the date control starts
        ' on the value already kept in CChoix.
        Dim vDateNom As Date = CChoix.ANomDate
        Dim vAnnée As Integer
        ' Months one to six belong to the season that began the previous year: in month 3 of year
        ' N the season year is N-1, in month 10 it stays N.
        With Date.Today
            vAnnée = .Year
            If .Month <= 6 Then vAnnée -= 1
        End With
        With U_Date
            .Année(vAnnée) = vDateNom
            ' Both bounds passed to Set_MinMax are the stored date.
            .Set_MinMax(vDateNom, vDateNom)
        End With
        U_Catégorie.Texte_Initialisation = CChoix.ACatégorie.ToString
        U_Site.Texte_Initialisation = CChoix.ANomVille
        ' Replaced inside SP_Grille_Initialisation by a list sized to CChoix.ASalles.Count.
        ATabPages = New SortedList(Of ESalle, TabPage)(4)
        ' The hall count must be in CChoix.ASalle before SP_Affichage_Salle, which reads it to
        ' decide which tabs to show.
        U_NbSalle.Enum_Initialisation(Me.ADimension, New ClsCombos(GetType(ESalle))) = CChoix.ASalle
        U_NbTerrain.Enum_Initialisation(Me.ADimension, New ClsCombos(GetType(ENbTerrain))) = ENbTerrain._6
        U_NbPoules.Enum_Initialisation(Me.ADimension, New ClsCombos(GetType(ENbPoule))) = ENbPoule._6
        ' Starts empty; SP_Affichage_Saisie later fills its list with the registered club names.
        U_Abrégé(Me.ADimension, Nothing) = String.Empty
        U_Niveau.Enum_Initialisation(Me.ADimension, New ClsCombos(GetType(ENiveau))) = ENiveau.Moyen
        U_Salle.Enum_Initialisation(Me.ADimension, New ClsCombos(GetType(ESalle))) = ESalle._1
        U_Terrain.Enum_Initialisation(Me.ADimension, New ClsCombos(GetType(ETerrain))) = ETerrain.Sans
        U_Rang.Enum_Initialisation(Me.ADimension, New ClsCombos(GetType(ERang))) = ERang.Sans
        U_Choix_Nom.Enum_Initialisation(Me.ADimension, New ClsCombos(GetType(EChoixNom))) = EChoixNom.Nom
        ' This raises CheckedChanged, but AFlagSelected is still False here, so the value is
        ' neither stored back nor redrawn before the grids exist.
        B_Répartition.Checked = CChoix.ARépartition
        B_Croisement.Checked = CChoix.ACroisement
        '
        Call SP_Grille_Initialisation()
        ' SP_Grille_Initialisation above builds the grids and hall tabs that every display call
        ' below depends on, and SP_Affichage_Salle shows the tabs, so that the stored hall can be
        ' chosen. A stored -1 (no tab) falls back to the first hall.
        Call SP_Affichage_Salle()
        ' The index comes from CChoix.AIndexSalle. The selection change does not store itself
        ' back, because AFlagSelected is still False.
        G_Salle.SelectedIndex = Math.Max(0, CChoix.AIndexSalle)
        ' Draws every grid once: clubs, the selected club's teams, the entry panel, then the
        ' colours.
        Call SP_Affichage_Equipe()
        Call SP_Affichage_Club()
        Call SP_Affichage_Saisie()
        Call SP_Affichage_Couleur()
        ' Second call: the hall combos and the labels of U_Radios and U_Affichage now follow the
        ' tab restored just above, not the tab that was selected by default.
        Call SP_Affichage_Salle()
        ' True computes the distribution of every shown hall before the first hall grid is drawn.
        Call SP_Affichage_Poule(True)
        ' The panel's enabled state is set last; just after it AFlagSelected goes up, and from
        ' then on the handlers act on user changes.
        Call SP_Positionnement()
        '
        AFlagSelected = True
        Me.ADimension.SetFlag()
    End Sub

    ''' <summary>
    ''' Runs for both mouse and keyboard row changes. The row tag is the club's team list. Clearing
    ''' AEquipe disables the entry panel, and the hall grid is redrawn with False because no
    ''' placement changed.
    ''' </summary>
    Private Sub U_Equipes_CellMouseUp(ByVal vMouseButtons As Boolean, ByVal vTagRow As Object) Handles U_Equipes.CellMouseUp, U_Equipes.CellKeys
        'Changement de club
        AEquipes = DirectCast(vTagRow, ClsListeEquipeClub)
        AEquipe = Nothing
        Call SP_Affichage_Club()
        Call SP_Affichage_Saisie()
        Call SP_Affichage_Poule(False)
        Call SP_Positionnement()
    End Sub

    ''' <summary>
    ''' The row tag is the team itself; the club list stays as it is, and only the panel, the hall
    ''' grid and the enabled states are refreshed.
    ''' </summary>
    Private Sub U_ListeClub_CellMouseUp(ByVal vMouseButtons As Boolean, ByVal vTagRow As Object) Handles U_ListeClub.CellMouseUp, U_ListeClub.CellKeys
        'Changement d'équipe
        AEquipe = DirectCast(vTagRow, ClsEquipe)
        Call SP_Affichage_Saisie()
        Call SP_Affichage_Poule(False)
        Call SP_Positionnement()
    End Sub

    ''' <summary>
    ''' Tabs are shown or hidden with AFlagSelected off, so a removed selected tab does not write
    ''' its index into CChoix.AIndexSalle. The distribution is recomputed because
    ''' SP_Affichage_Poule(True) iterates the shown tabs only, and that set has just changed.
    ''' </summary>
    Private Sub U_NbSalle_ChangeTexte() Handles U_NbSalle.ChangeTexte
        'Modifie le nombre de salles.
        CChoix.ASalle = U_NbSalle.Get_Enum(Of ESalle)
        AFlagSelected = False
        Call SP_Affichage_Salle()
        Call SP_Affichage_Poule(True)
        AFlagSelected = True
    End Sub

    Private Sub G_Salle_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles G_Salle.SelectedIndexChanged
        'Affichage de la salle sélectionnée
        If AFlagSelected Then
            ' Only a user change is stored; Me_Load restores this index on the next opening.
            CChoix.AIndexSalle = G_Salle.SelectedIndex
            ' Refreshes the terrain and pool combos to the newly selected hall before its grid is
            ' redrawn.
            Call SP_Affichage_Salle()
            Call SP_Affichage_Poule(False)
        End If
    End Sub

    ''' <summary>
    ''' Attached at runtime to every hall grid. vTagCell is the ClsEquipe behind the clicked cell,
    ''' and vMouseButtons True means a right click. Any other case, such as a right click on a
    ''' filled cell or without a selected team, changes nothing and triggers no redraw.
    ''' </summary>
    Public Sub U_Salle_CellClick(ByVal vMouseButtons As Boolean, ByVal vTagRow As Object, ByVal vTagCell As Object)
        'Sélection d'une équipe dans la vue Salle
        Dim vChangement As Boolean
        Dim vEquipeClub As ClsListeEquipeClub
        Dim vEquipe As ClsEquipe
        '
        If vMouseButtons Then
            'Un click Droit associe le terrain et le rang de la case à l'équipe sélectionnée
            vEquipe = DirectCast(vTagCell, ClsEquipe)
            ' A cell is empty when its team has zero players. Only AEquipe receives the cell's
            ' terrain and rank; the later full redraw with True recomputes the distribution with
            ' this placement.
            If vEquipe.AMasculin + vEquipe.AFéminin = 0 AndAlso AEquipe IsNot Nothing Then
                'Une case vide. On inscrit le Terrain et le Rang
                AEquipe.ATerrain = vEquipe.ATerrain
                AEquipe.ARang = vEquipe.ARang
                vChangement = True
            End If
        Else
            'Un click Gauche permet de sélectionner l'équipe dans l'écran de saisie
            vEquipeClub = Nothing
            vEquipe = DirectCast(vTagCell, ClsEquipe)
            ' A left click on an empty cell selects nothing.
            If vEquipe.AMasculin + vEquipe.AFéminin <> 0 Then
                ' Looked up by club name. A name unknown to the inscription list leaves the selection as it
                ' was.
                If CChoix(EFenêtre.Inscription).TryGetValue(vEquipe.AClub, vEquipeClub) Then
                    'L'équipe est déjà enregistrée, on la sélectionne.
                    AEquipes = vEquipeClub
                    ' The club list and the team become the current selection, so the later
                    ' refresh shows them in the club grid and the entry panel.
                    AEquipe = vEquipe
                    vChangement = True
                End If
            End If
        End If
        '
        If vChangement Then
            ' Full refresh in the same order as after an add: club grid, team grid, panel,
            ' distribution, then enabled states.
            Call SP_Affichage_Equipe()
            Call SP_Affichage_Club()
            Call SP_Affichage_Saisie()
            Call SP_Affichage_Poule(True)
            Call SP_Positionnement()
        End If
    End Sub

    Private Sub U_Nb_ChangeTexte() Handles U_NbTerrain.ChangeTexte, U_NbPoules.ChangeTexte
        'Changement du nombre de terrains et de poules
        Dim vSalle As ClsSalle = DirectCast(G_Salle.SelectedTab.Tag, ClsSalle)
        ' Both counts are written into the ClsSalle of the selected tab. The recompute then runs
        ' over all shown halls, not only this one.
        vSalle.ANbTerrain = U_NbTerrain.Get_Enum(Of ENbTerrain)
        vSalle.ANbPoule = U_NbPoules.Get_Enum(Of ENbPoule)
        Call SP_Affichage_Poule(True)
    End Sub

    ''' <summary>
    ''' Edits to the entry fields only change the button text and the enabled states; the team
    ''' itself is updated only by B_Ajouter_Club.
    ''' </summary>
    Private Sub U_ChangeTexte() Handles U_Salle.ChangeTexte, U_Terrain.ChangeTexte, U_Rang.ChangeTexte, U_Masculin.ChangeTexte, U_Féminin.ChangeTexte, U_Niveau.ChangeTexte
        'Changement d'une valeur de la saisie
        Call SP_Positionnement()
    End Sub

    Private Sub U_Club_ChangeTexte() Handles U_Club.ChangeTexte
        'Changement du club en cours de saisie.
        U_Abrégé.Commence(U_Club.Get_Texte)
        ' The typed club name is first passed to U_Abrégé.Commence, then the enabled states follow
        ' the new name.
        Call SP_Positionnement()
    End Sub

    Private Sub U_Abrégé_ChangeTexte() Handles U_Abrégé.ChangeTexte, U_Abrégé.MouseUp
        'Changement du nom abrégé en cours de saisie.
        U_Club.Set_Texte = U_Abrégé.Get_Texte
        ' Picking an abbreviation by text or by mouse copies it into the club field, so both
        ' fields hold the same name before validation.
        Call SP_Positionnement()
    End Sub

    Private Sub B_RAZ_Terrain_Click(ByVal sender As Object, ByVal e As EventArgs) Handles B_RAZ_Terrain.Click
        ' Puts terrain and rank back to Sans together, the state B_Fixe_Mobile's left click fills
        ' in from a team's current cell.
        U_Terrain.Set_Enum = ETerrain.Sans
        U_Rang.Set_Enum = ERang.Sans
        Call SP_Positionnement()
    End Sub

    ''' <summary>
    ''' Saves the panel into AEquipe, creates the club name if it is new, and adds the team to
    ''' AEquipes when it is new and has players. The club list is then registered again in the
    ''' inscription list. Both AEquipe and AEquipes are used without a check, so they must be set
    ''' when the button is enabled.
    ''' </summary>
    Private Sub B_Ajouter_Club_Click(ByVal sender As Object, ByVal e As EventArgs) Handles B_Ajouter_Club.Click
        'Ajouter ou modifier le club avec l'équipe saisie.
        Dim vExiste As Boolean
        Dim vNom As String
        '
        If U_Terrain.Get_Enum(Of ETerrain) = ETerrain.Sans OrElse U_Rang.Get_Enum(Of ERang) = ERang.Sans Then
            'Terrain ET Rang doivent être soit tous les deux Sans, soit tous les deux renseignés.
            U_Terrain.Set_Enum = ETerrain.Sans
            U_Rang.Set_Enum = ERang.Sans
        End If
        'Sauvegarde des informations de la saisie dans la description de l'équipe
        AEquipe.AMasculin = U_Masculin.Get_Nombre
        AEquipe.AFéminin = U_Féminin.Get_Nombre
        AEquipe.ANiveau = U_Niveau.Get_Enum(Of ENiveau)
        ' The name index is the 1-based value that SP_Affichage_Saisie stored in U_NomEquipe.Tag.
        ' CNomEquipes is 0-based, hence the minus one below: index 3 marks CNomEquipes(2) as used.
        AEquipe.AIndexNom = CInt(U_NomEquipe.Tag)
        AEquipe.ASalle = U_Salle.Get_Enum(Of ESalle)
        AEquipe.ATerrain = U_Terrain.Get_Enum(Of ETerrain)
        AEquipe.ARang = U_Rang.Get_Enum(Of ERang)
        CNomEquipes(AEquipe.AIndexNom - 1).AUtilisé = True
        ' The club name comes from U_Club. U_Abrégé_ChangeTexte copies the chosen abbreviation
        ' into that field.
        vNom = U_Club.Get_Texte
        ' An unknown name is registered with the same text passed for both constructor arguments.
        If Not CNomClubs.ContainsKey(vNom) Then
            'Ajouter le nouveau club
            CNomClubs.Add(vNom, New ClsNomClub(vNom, vNom))
        End If
        ' The name is set on the list, not on the team, so editing it applies to the whole club.
        AEquipes.AClub = vNom
        ' vExiste is True when the team is already in the club, that is, for an edit.
        vExiste = AEquipes.Contains(AEquipe)
        'Ajouter l'équipe uniquement si elle n'est pas encore dans la liste et possède un effectif.
        If Not vExiste AndAlso AEquipe.AMasculin + AEquipe.AFéminin <> 0 Then AEquipes.Add(AEquipe)
        ' The club is registered after every add or edit, including a new team that was not added
        ' for lack of players.
        CChoix(EFenêtre.Inscription).Ajouter_Equipe(AEquipes)
        ' After an add, the panel is emptied for the next entry, matching the "Ajouter et Suivant"
        ' label. After an edit, the team stays selected and focus goes back to the men's count.
        If Not vExiste Then AEquipe = Nothing
        Call SP_Affichage_Equipe()
        Call SP_Affichage_Club()
        Call SP_Affichage_Poule(True)
        Call SP_Affichage_Saisie()
        Call SP_Positionnement()
        If vExiste AndAlso Not U_Masculin.Focused Then U_Masculin.Focus()
    End Sub

    ''' <summary>
    ''' Frees the team's name index, removes the team from its club, and removes the club from the
    ''' inscription list once it has no team left. The panel is then emptied and everything is
    ''' redrawn with a recomputed distribution.
    ''' </summary>
    Private Sub U_Supprimer_Club_MouseUp(ByVal vMouseButtons As Boolean, ByVal vTagRow As Object) Handles U_Supprimer_Club.MouseUp
        'Suppression de l'équipe
        '
        CNomEquipes(AEquipe.AIndexNom - 1).AUtilisé = False
        ' The Contains check allows deleting a team that was never added.
        If AEquipes.Contains(AEquipe) Then AEquipes.Remove(AEquipe)
        ' A club left with no team is removed from the inscription list and deselected.
        If AEquipes.Count = 0 Then
            ' The club is removed from the inscription list before the reference is dropped;
            ' afterwards SP_Affichage_Club draws an empty list.
            CChoix(EFenêtre.Inscription).Supprimer_Equipe(AEquipes)
            AEquipes = Nothing
        End If
        ' The selection is cleared in every case, so the panel is disabled after a delete.
        AEquipe = Nothing
        Call SP_Affichage_Equipe()
        Call SP_Affichage_Club()
        Call SP_Affichage_Saisie()
        Call SP_Affichage_Poule(True)
        Call SP_Positionnement()
    End Sub

    Private Sub B_Croisement_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles B_Croisement.CheckedChanged
        'Modifie le croisement entre les terrains
        If AFlagSelected Then
            ' Stored into CChoix, then all shown halls are recomputed with the new crossing
            ' option.
            CChoix.ACroisement = B_Croisement.Checked
            Call SP_Affichage_Club()
            Call SP_Affichage_Saisie()
            Call SP_Affichage_Poule(True)
        End If
    End Sub

    Private Sub B_Répartition_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles B_Répartition.CheckedChanged
        'Modifie la répartition de l'affectation des terrains
        If AFlagSelected Then
            ' Stored into CChoix, then all shown halls are recomputed with the new distribution
            ' option.
            CChoix.ARépartition = B_Répartition.Checked
            Call SP_Affichage_Club()
            Call SP_Affichage_Saisie()
            Call SP_Affichage_Poule(True)
        End If
    End Sub

    ''' <summary>
    ''' Acts on the selected hall only. A left click fixes each placed team of the active area that
    ''' has no full placement to the cell it currently occupies. Any other button clears the
    ''' placement of every team in all 100 cells of the hall.
    ''' </summary>
    Private Sub B_Fixe_Mobile_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles B_Fixe_Mobile.MouseUp
        Dim vSalle As ClsSalle = CType(G_Salle.SelectedTab.Tag, ClsSalle)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'Affecte tous les terrains fixes et mobiles
            Dim vT, vP As Integer
            Dim vSalleClub As ClsEquipe
            ' Only the hall's active terrains and pools are visited, so cells beyond ANbTerrain or
            ' ANbPoule keep their values.
            For vT = 0 To CInt(vSalle.ANbTerrain) - 1
                For vP = 0 To CInt(vSalle.ANbPoule) - 1
                    ' Cells are stored terrain-major, ten per terrain: terrain index 1 with pool
                    ' index 2 reads cell 12.
                    vSalleClub = vSalle.AAffichages(vT * 10 + vP)
                    If vSalleClub.AMasculin + vSalleClub.AFéminin <> 0 Then
                        ' A team with both values already set keeps them; only a team with Sans in
                        ' either value is placed.
                        If vSalleClub.ATerrain = ETerrain.Sans OrElse vSalleClub.ARang = ERang.Sans Then
                            ' The 0-based loop indexes become 1-based enum values: cell 12 gives
                            ' terrain value 2 and rank value 3.
                            vSalleClub.ATerrain = CType(vT + 1, ETerrain)
                            vSalleClub.ARang = CType(vP + 1, ERang)
                        End If
                    End If
                    vSalleClub = Nothing
                Next vP
            Next vT
        Else
            'Supprime tous les terrains et rangs
            For Each vSalleClub As ClsEquipe In vSalle.AAffichages
                ' Only teams with both values set are cleared; a half-set one is left as it is.
                If vSalleClub.ATerrain <> ETerrain.Sans AndAlso vSalleClub.ARang <> ERang.Sans Then
                    vSalleClub.ATerrain = ETerrain.Sans
                    vSalleClub.ARang = ERang.Sans
                End If
            Next vSalleClub
        End If
        '
        Call SP_Affichage_Club()
        Call SP_Affichage_Saisie()
        ' True recomputes the distribution with the placements just fixed or freed.
        Call SP_Affichage_Poule(True)
    End Sub

    Private Sub U_Radios_ChangeEnum(ByVal vMouseButtons As Boolean, ByVal vTagRow As Object) Handles U_Radios.ChangeEnum
        ' Ignored until load has finished.
        If AFlagSelected Then
            Dim vEnable As Boolean
            Select Case CType(vTagRow, ELEdition1)
                ' These three outputs do not use the name style, so its choice is disabled for
                ' them.
                Case ELEdition1.Effectifs, ELEdition1.Clubs, ELEdition1.Terrain
                    vEnable = False
                Case Else
                    vEnable = True
            End Select
            U_Choix_Nom.Enabled = vEnable
        End If
    End Sub

    Private Sub U_Edition_MouseUp(ByVal vMouseButtons As Boolean, ByVal vTagRow As Object) Handles U_Edition.MouseUp
        'Edition de la liste ou sauvegarde de l'accueil
        Dim vImprimer As New ClsImprimeListe(1)
        ' The name style and the selected hall are read up front. Only the Planning and Annonce
        ' branches use them, and vSalle also gives the hall suffix of the CSV file title.
        Dim vType As EChoixNom = U_Choix_Nom.Get_Enum(Of EChoixNom)
        Dim vSalle As ClsSalle = CType(G_Salle.SelectedTab.Tag, ClsSalle)
        '
        Select Case CType(vTagRow, ELEdition)
            ' The button colour reports the save: LightGreen when Sauvegarde_Données returns True,
            ' Aqua otherwise.
            Case ELEdition.Sauvegarde
                'Sauvegarder l'ensemble des données
                U_Edition.BackColor(ELEdition.Sauvegarde) = If(CChoix.Sauvegarde_Données(EFenêtre.Inscription), KnownColor.LightGreen, KnownColor.Aqua)
            Case ELEdition.Fichier_CSV
                ' Planning and Annonce add the hall to the file title, so each hall is exported to
                ' its own file.
                Dim vTitreFichier As String = CChoix.Titre_Fichier
                Dim vTitreSalle As String = " Salle " & CENbSalle.ETexte(vSalle.ASalle)
                Dim vContenuFichier As String
                'Export en CSV en fonction du choix.
                Select Case U_Radios.Get_Enum(Of ELEdition1)
                    Case ELEdition1.Effectifs
                        'Effectifs.
                        vTitreFichier = "Effectif" & vTitreFichier
                        vContenuFichier = CChoix.CSV_Effectif(EFenêtre.Inscription)
                    Case ELEdition1.Clubs
                        'Clubs.
                        vTitreFichier = "Clubs" & CChoix.Titre_Fichier
                        vContenuFichier = CChoix.CSV_Effectif(EFenêtre.Inscription)
                    Case ELEdition1.Planning
                        'Planning
                        vTitreFichier = "Planning" & vTitreFichier & vTitreSalle
                        vContenuFichier = SP_CSV_Planning(vType)
                    Case ELEdition1.Annonce
                        'Annonces
                        vTitreFichier = "Annonce" & vTitreFichier & vTitreSalle
                        vContenuFichier = SP_CSV_Annonces(vType)
                    Case Else
                        'Terrain
                        vTitreFichier = "Terrain" & CChoix.Titre_Fichier
                        vContenuFichier = CChoix.CSV_Effectif(EFenêtre.Inscription)
                End Select
                ' The file is written under Répertoire_Image with a csv extension; the Fichier_CSV
                ' button is passed along to Ecriture_Fichier.
                Call New ClsFichier(Répertoire_Image, vTitreFichier, "csv").Ecriture_Fichier(Me, vContenuFichier, U_Edition.Get_Bouton(ELEdition.Fichier_CSV))
            Case Else
                'Imprimer le fichier
                Select Case U_Radios.Get_Enum(Of ELEdition1)
                    ' The mouse-button flag goes to the printing routines; in the local ones it
                    ' picks format 84 or 104 and the matching line counts.
                    Case ELEdition1.Effectifs
                        vImprimer.Add(CChoix.Imprime_Effectifs(vMouseButtons, EFenêtre.Inscription, False))
                    Case ELEdition1.Clubs
                        vImprimer.Add(SP_Imprime_Liste_Clubs(vMouseButtons))
                    Case ELEdition1.Planning
                        'Planning, choix Abrégé ou Ville
                        vImprimer.Add(SP_Imprime_Planning(vType))
                    Case ELEdition1.Annonce
                        'Annonces, choix Abrégé ou Ville
                        vImprimer.Add(SP_Imprime_Annonces(vMouseButtons, vType))
                    Case Else
                        'Terrain
                        vImprimer.Add(SP_Imprime_Terrains(vMouseButtons))
                End Select
        End Select
        ' Imprime runs at the end of every action; pages are added to the batch only in the
        ' Imprimer branch.
        vImprimer.Imprime()
    End Sub

    Private Sub U_Affichage_MouseUp(ByVal vMouseButtons As Boolean, ByVal vTagRow As Object) Handles U_Affichage.MouseUp
        'Affichage : couleur ou salle projetée
        Dim vSalle As ClsSalle
        Dim vColors As List(Of Color)
        Dim vDialog As DialogResult
        '
        Select Case CType(vTagRow, ELAffichage)
            ' The dialog works on vColors. On OK the projection colour list is cleared and
            ' refilled from vColors; any other result leaves it as it was.
            Case ELAffichage.Couleur
                'Couleur
                vColors = CChoix.AProjection
                With New FSaisieCouleurs
                    vDialog = .ShowDialog(vColors)
                    ' The form is disposed inside the With block, after its result has been kept
                    ' in vDialog.
                    .Dispose()
                End With
                If vDialog = Windows.Forms.DialogResult.OK Then
                    CChoix.AProjection.Clear()
                    CChoix.AProjection.AddRange(vColors)
                End If
            Case Else
                'Salle
                vSalle = CType(G_Salle.SelectedTab.Tag, ClsSalle)
                ' Projects the selected hall's ClsSalle; the mouse-button flag is passed on to
                ' FProjection.
                With New FProjection
                    .ShowDialog(vMouseButtons, vSalle)
                    .Dispose()
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Builds the team, club and colour grids and places them relative to one another, then makes
    ''' one tab per hall with its own hall grid. Called once from Me_Load; everything else reuses
    ''' these controls and ATabPages.
    ''' </summary>
    Private Sub SP_Grille_Initialisation()
        'Crée les grilles et les onglets par salle avec l'enregistrement des clubs des terrains.
        Dim vUEcran As UEcran
        Dim vSalleNumero As Integer
        Dim vSalleNom As String
        Dim vTabPage As TabPage
        Dim vSalle As KeyValuePair(Of ESalle, ClsSalle)
        Dim vColumnClub() As ClsColumn
        Dim vCacheClub() As ClsCache
        Dim vColumnSalle() As ClsColumn
        Dim vCacheSalle() As ClsCache
        Dim vLargeurCol As Integer
        Dim vLeft, vTop As Integer
        '
        Dim vDH As Integer = CFormBounds.Delta_Height
        '
        ReDim vColumnClub(9)
        ' Ten columns: club, a thin spacer, four team counts (men, mixed, women, total), a spacer,
        ' then three player counts.
        vColumnClub(0) = New ClsColumn("Club", 72, False, True)
        vColumnClub(1) = New ClsColumn(String.Empty, 2, False, True)
        vColumnClub(2) = New ClsColumn("M.", 69, True, True)
        vColumnClub(3) = New ClsColumn("Mix.", 69, True, True)
        vColumnClub(4) = New ClsColumn("F.", 69, True, True)
        vColumnClub(5) = New ClsColumn("Tot.", 69, True, True)
        vColumnClub(6) = New ClsColumn(String.Empty, 2, False, True)
        vColumnClub(7) = New ClsColumn("M.", 69, True, True)
        vColumnClub(8) = New ClsColumn("F.", 69, True, True)
        vColumnClub(9) = New ClsColumn("Tot.", 69, True, True)
        ReDim vCacheClub(1)
        ' Two header bands group the team-count columns under "Equipes" and the player-count
        ' columns under "Joueurs".
        vCacheClub(0) = New ClsCache(0, 2, 5, "Equipes", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center)
        vCacheClub(1) = New ClsCache(0, 7, 10, "Joueurs", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center)
        With Me.U_Equipes
            'Grille Equipes.
            .Paramètres_Init(ADimension, vColumnClub, vCacheClub, ModEcran.EGrille.Sélect, 19, SortOrder.None, False, True, True)
            ' The row height includes CFormBounds.Delta_Height, so the grid follows the form's
            ' height adjustment.
            .Column_Init(New ClsTriColumns(SortOrder.Ascending, New Integer() {0, 1}), 1, 21 + vDH, ScrollBars.Both, 1, 6, -1, True, False)
            .Column_Ajuste(1)
            ' The player columns are sized from the width measured over the team-count columns:
            ' men and women each get a quarter. The total takes the rest, with the rounding
            ' remainder: for a width of 278 the values are 69 and 278 - 207 = 71.
            vLargeurCol = .Column_Largueur(2, 5)
            .Column_Largueur(7, 8) = vLargeurCol \ 4
            .Column_Largueur(9, -1) = vLargeurCol - (vLargeurCol \ 4) * 3
            .Column_HeaderAlignment(New Integer() {0}) = DataGridViewContentAlignment.MiddleCenter
            ' The club grid starts 10 pixels right of the team grid, and the colour panel 5 pixels
            ' left of that.
            vLeft = .Right + 10
        End With
        '
        'Grille Club
        ReDim vColumnSalle(9)
        ' Columns: index, name, level, a spacer, men, women, total, then hall, terrain and rank.
        vColumnSalle(0) = New ClsColumn("Ind", 32, False, True)
        vColumnSalle(1) = New ClsColumn("Nom", 105, False, True)
        vColumnSalle(2) = New ClsColumn("Niveau", 69, False, True)
        vColumnSalle(3) = New ClsColumn(String.Empty, 2, False, True)
        vColumnSalle(4) = New ClsColumn("M.", 32, False, True)
        vColumnSalle(5) = New ClsColumn("F.", 32, False, True)
        vColumnSalle(6) = New ClsColumn("T.", 32, False, True)
        vColumnSalle(7) = New ClsColumn("Sl", 32, False, True)
        vColumnSalle(8) = New ClsColumn("Tr", 32, False, True)
        vColumnSalle(9) = New ClsColumn("Rg", 32, False, True)
        ReDim vCacheSalle(1)
        vCacheSalle(0) = New ClsCache(0, 0, 9, "Club", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center)
        ' The first band titles the grid "Club". SP_Affichage_Club overwrites this band's text
        ' with the club total.
        vCacheSalle(1) = New ClsCache(-1, 0, 2, "Total", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center)
        With Me.U_ListeClub
            .Left = vLeft
            .Paramètres_Init(ADimension, vColumnSalle, vCacheSalle, ModEcran.EGrille.Sélect, 19, SortOrder.None, False, True, True)
            .Column_Init(New ClsTriColumns(SortOrder.Ascending, New Integer() {0, 1}), 3, 14 + vDH, ScrollBars.Vertical, 1, -1, -1, True, False)
            .Column_Ajuste(1)
            ' The colour panel is placed 5 pixels below the club grid.
            vTop = .Bottom + 5
        End With
        'Saisie des couleurs
        With Me.Panel1
            .Left = vLeft - 5
            .Top = vTop
        End With
        ' The same array variable is reused for the colour grid's four columns, which
        ' SP_Affichage_Couleur fills one row of four at a time.
        ReDim vColumnSalle(3)
        vColumnSalle(0) = New ClsColumn("Masculin", 104, True, True)
        vColumnSalle(1) = New ClsColumn("Mixte", 104, True, True)
        vColumnSalle(2) = New ClsColumn("Féminin", 104, True, True)
        vColumnSalle(3) = New ClsColumn("Autre", 105, True, True)
        ReDim vCacheSalle(0)
        vCacheSalle(0) = New ClsCache(0, 0, 3, "Définition des couleurs", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center)
        With Me.U_Couleur
            .Paramètres_Init(ADimension, vColumnSalle, vCacheSalle, ModEcran.EGrille.Normal, 19, SortOrder.None, False, True, True)
            .Column_Init(New ClsTriColumns(SortOrder.None, New Integer() {}), -1, 3, ScrollBars.None, 0, -1, -1, True, False)
        End With
        'TabPage par salle.
        ATabPages = New SortedList(Of ESalle, TabPage)(CChoix.ASalles.Count)
        ' One tab is made for every hall of CChoix.ASalles, not only for the current count;
        ' SP_Affichage_Salle hides those above it.
        For Each vSalle In CChoix.ASalles
            vSalleNumero = vSalle.Key
            ' Each terrain header is this text plus a letter A to J.
            vSalleNom = "Terrain " & vSalleNumero
            'Grille Salle
            ReDim vColumnSalle(11)
            ' A rank column, a spacer, then ten terrain columns, matching the ten rows and ten
            ' terrains that SP_Affichage_Poule draws.
            vColumnSalle(0) = New ClsColumn("Rang", 50, False, True)
            vColumnSalle(1) = New ClsColumn(String.Empty, 2, False, True)
            vColumnSalle(2) = New ClsColumn(vSalleNom & "A", 98, True, True)
            vColumnSalle(3) = New ClsColumn(vSalleNom & "B", 98, True, True)
            vColumnSalle(4) = New ClsColumn(vSalleNom & "C", 98, True, True)
            vColumnSalle(5) = New ClsColumn(vSalleNom & "D", 98, True, True)
            vColumnSalle(6) = New ClsColumn(vSalleNom & "E", 98, True, True)
            vColumnSalle(7) = New ClsColumn(vSalleNom & "F", 98, True, True)
            vColumnSalle(8) = New ClsColumn(vSalleNom & "G", 98, True, True)
            vColumnSalle(9) = New ClsColumn(vSalleNom & "H", 98, True, True)
            vColumnSalle(10) = New ClsColumn(vSalleNom & "I", 98, True, True)
            vColumnSalle(11) = New ClsColumn(vSalleNom & "J", 98, True, True)
            'Pas de cache.
            vUEcran = New UEcran With {.Location = New Point(0, 0), .Size = New Size(985, 213), .TabIndex = 0, .Name = "Salle"}
            ' The grid is named "Salle"; SP_Affichage_Poule finds it in the tab by that name, so
            ' the two must match.
            With vUEcran
                .Paramètres_Init(ADimension, vColumnSalle, New ClsCache() {}, ModEcran.EGrille.Normal, 19, SortOrder.None, False, True, True)
                .Column_Init(New ClsTriColumns(SortOrder.None, New Integer() {}), -1, 10, ScrollBars.None, 0, -1, -1, True, False)
                .Column_Ajuste(0)
                ' The grid is created at runtime, so its click event is wired with AddHandler
                ' rather than a Handles clause.
                AddHandler .CellClick, AddressOf U_Salle_CellClick
            End With
            vTabPage = New TabPage()
            vTabPage.Controls.Add(vUEcran)
            vTabPage.Location = New Point(4, 27)
            vTabPage.Padding = New Padding(3)
            vTabPage.Size = New Size(985, 211)
            vTabPage.TabIndex = vSalleNumero
            ' The tab's Tag carries the hall's ClsSalle; every handler that reads
            ' G_Salle.SelectedTab.Tag depends on this.
            vTabPage.Tag = vSalle.Value
            vTabPage.Text = "Salle " & vSalleNumero
            ' Keyed by hall, so SP_Affichage_Salle visits the tabs in ascending hall order.
            ATabPages.Add(vSalle.Key, vTabPage)
        Next vSalle
    End Sub

    ''' <summary>
    ''' Shows the tabs of halls up to CChoix.ASalle and removes the others. It then copies the
    ''' selected tab's name into the output labels and its counts into the terrain and pool combos.
    ''' </summary>
    Private Sub SP_Affichage_Salle()
        'Affiche / masque les onglets de la tabpage des salles
        Dim vSalle As ESalle = CChoix.ASalle
        Dim vNom As String
        '
        With G_Salle
            For Each vTabSalle As KeyValuePair(Of ESalle, TabPage) In ATabPages
                ' Only the highest halls are ever removed, and missing ones are added in ascending
                ' order, so the tab order stays by hall number: going from 2 to 4 halls appends 3
                ' and then 4.
                If vTabSalle.Key <= vSalle Then
                    If Not .TabPages.Contains(vTabSalle.Value) Then .TabPages.Add(vTabSalle.Value)
                ElseIf .TabPages.Contains(vTabSalle.Value) Then
                    .TabPages.Remove(vTabSalle.Value)
                End If
            Next
            ' The selected tab is read right after, so at least one hall tab must remain shown.
            vNom = .SelectedTab.Text
        End With
        With U_Radios
            ' SCRLF puts the hall name on a second line of the radio label.
            .Texte(ELEdition1.Planning) = "Planning" & SCRLF & vNom
            .Texte(ELEdition1.Annonce) = "Annonces" & SCRLF & vNom
        End With
        U_Affichage.Texte(ELAffichage.Affichage) = vNom
        '
        'Affichage des Terrains, Poules de la salle.
        Dim vSalleNum As ClsSalle = CType(G_Salle.SelectedTab.Tag, ClsSalle)
        ' The combos mirror the selected hall's stored counts.
        U_NbTerrain.Set_Enum = vSalleNum.ANbTerrain
        U_NbPoules.Set_Enum = vSalleNum.ANbPoule
    End Sub

    ''' <summary>
    ''' Rebuilds the team grid from the inscription list; AEquipes is passed along with the rows,
    ''' and the grid is drawn with the SélectionDébut mode.
    ''' </summary>
    Private Sub SP_Affichage_Equipe()
        'Affichage des équipes
        U_Equipes.Ecran_Affichage(CChoix(EFenêtre.Inscription).Affichage_Equipes(AEquipes), 1, 1, EAffichage.SélectionDébut)
    End Sub

    Private Sub SP_Affichage_Club()
        'Affichage des clubs
        Dim vPas As ClsListeEquipeClub = If(AEquipes, New ClsListeEquipeClub(EFenêtre.Inscription, String.Empty))
        ' Filled through Affichage_Club with the club total, which then goes into the grid's first
        ' header band.
        Dim vTotalEquipe As String = String.Empty
        With Me.U_ListeClub
            ' With no club selected, an empty list with an empty club name is used, so the grid is
            ' still drawn and its total is cleared.
            .Ecran_Affichage(vPas.Affichage_Club(AEquipe, vTotalEquipe), 1, 1, EAffichage.SélectionDébut)
            .Cache_Texte(0) = vTotalEquipe
        End With
    End Sub

    ''' <summary>
    ''' Copies AEquipe into the entry fields, or resets and disables them when there is none. In
    ''' both cases the abbreviation list is refreshed and the abbreviation field is set to the club
    ''' name.
    ''' </summary>
    Private Sub SP_Affichage_Saisie()
        'Affichage de l'équipe à saisir
        Dim vPresent As Boolean
        Dim vIndexClub As Integer
        Dim vNomClub As String
        '
        If AEquipe Is Nothing Then
            ' Every field goes back to its initial value, with the level back to Moyen.
            U_Club.Texte_Initialisation = String.Empty
            U_Index.Nombre_Initialisation = 0
            U_Niveau.Enum_Initial = ENiveau.Moyen
            U_Masculin.Nombre_Initialisation = 0
            U_Féminin.Nombre_Initialisation = 0
            U_NomEquipe.Texte_Initialisation = String.Empty
            U_Saisie.Enabled = False
            vNomClub = String.Empty
        Else
            ' A team not yet in the club gets the next position: with three teams registered, a
            ' new one shows 4, while the existing second team shows 2.
            vIndexClub = AEquipes.IndexOf(AEquipe)
            vPresent = vIndexClub >= 0
            vIndexClub = If(vPresent, vIndexClub, AEquipes.Count)
            vNomClub = AEquipes.AClub
            ' A club whose name equals CAjouter shows an empty club field.
            vNomClub = If(vNomClub = CAjouter, String.Empty, vNomClub)
            U_Club.Texte_Initialisation = vNomClub
            U_Index.Nombre_Initialisation = vIndexClub + 1
            With U_Saisie
                .Text = If(vPresent, "Modification engagement", "Saisie engagement")
                .Enabled = True
                ' Delete is enabled only for a team already in the club list.
                U_Supprimer_Club.Enabled = vPresent
            End With
            Dim vIndex As Integer = AEquipe.AIndexNom
            U_Masculin.Nombre_Initialisation = AEquipe.AMasculin
            U_Féminin.Nombre_Initialisation = AEquipe.AFéminin
            U_Niveau.Enum_Initial = AEquipe.ANiveau
            ' The name is looked up by index in CNomEquipes, and the index is kept in the tag for
            ' B_Ajouter_Club.
            U_NomEquipe.Texte_Initialisation = CNomEquipes.NomEquipe(vIndex)
            U_NomEquipe.Tag = vIndex
            U_Salle.Enum_Initial = AEquipe.ASalle
            U_Terrain.Enum_Initial = AEquipe.ATerrain
            U_Rang.Enum_Initial = AEquipe.ARang
        End If
        With U_Abrégé
            ' The abbreviation list is restricted to club names present in the inscription list, sorted.
            .Set_Combos = CNomClubs.Club_Liste(New SortedSet(Of String)(CChoix(EFenêtre.Inscription).Keys))
            ' The set of inscription keys is sorted before being passed to Club_Liste for the
            ' combo list.
            .Set_Texte = vNomClub
        End With
    End Sub

    ''' <summary>
    ''' With vCalcul True, the distribution of every shown hall is recomputed first; tabs hidden by
    ''' the hall count are not. Then only the selected hall's grid is redrawn.
    ''' </summary>
    Private Sub SP_Affichage_Poule(ByVal vCalcul As Boolean)
        'Calcule la répartition des terrains et affiche les poules de la salle sélectionnée
        Dim vEstPair As Boolean
        Dim vSalle As ClsSalle
        Dim vEcran As UEcran
        Dim vT, vR As Integer
        Dim vRow As ClsRow
        '
        If vCalcul Then
            ' vEstPair starts True and is passed to each hall's Répartition_Terrain with the two
            ' option checkboxes. The exempt label L_Exempt is shown when vEstPair is False
            ' afterwards.
            vEstPair = True
            For Each vSalleTab As TabPage In G_Salle.TabPages
                'Mise à jour de la répartition de toutes les Salles (et pas seulement la courante).
                vSalle = CType(vSalleTab.Tag, ClsSalle)
                vSalle.Répartition_Terrain(B_Répartition.Checked, B_Croisement.Checked, vEstPair)
            Next vSalleTab
            'Signalement qu'un des flux est impair sur l'ensemble des Salles.
            L_Exempt.Visible = Not vEstPair
        End If
        With G_Salle.SelectedTab
            vSalle = CType(.Tag, ClsSalle)
            ' The hall grid is found by the control name given in SP_Grille_Initialisation.
            vEcran = DirectCast(.Controls.Item("Salle"), UEcran)
        End With
        '
        Dim vListeRow As New ClsListeRow(10)
        For vR = 0 To 9
            ' Each row has twelve cells: the rank number on a control-coloured background, a
            ' spacer, then one cell per terrain.
            vRow = vListeRow.AddNewRow(12, vR)
            vRow.Add(vR + 1, KnownColor.Control)
            vRow.Add(0)
            For vT = 0 To 9
                ' The cell for terrain vT and rank vR is entry vT*10+vR: terrain 2, rank 1 reads
                ' entry 21. The last argument flags cells outside the hall's counts, so with 6
                ' terrains and 4 pools every column from 6 on and every row from 4 on are flagged.
                vRow.Add(vSalle.AAffichages.Item(vT * 10 + vR).Affichage_Poule_Equipe(AEquipes, AEquipe, vT, vR, vT >= vSalle.ANbTerrain OrElse vR >= vSalle.ANbPoule))
            Next vT
        Next vR
        vEcran.Ecran_Affichage(vListeRow, 0, 0, EAffichage.Début)
    End Sub

    Private Sub SP_Affichage_Couleur()
        'Affichage des couleurs de repérage
        Dim vTCouleur As EComposition
        Dim vCL, vCC As Integer
        '
        Dim vListeRow As New ClsListeRow(CEComposition.Count \ 4)
        Dim vRow As ClsRow
        For vCL = 1 To CEComposition.Count \ 4
            vRow = vListeRow.AddNewRow(4)
            ' Each row takes entries vCL, vCL+3, vCL+6 and vCL+9. If Count is 12 (three rows), row
            ' 1 shows entries 1, 4, 7 and 10, so each grid column holds three consecutive entries.
            For vCC = 0 To 9 Step 3
                vTCouleur = CEComposition.EEnum(vCL + vCC)
                ' Each cell carries the composition, its text and its projection colour from
                ' CChoix.AProjection.
                vRow.Add(vTCouleur, CEComposition.ETexte(vTCouleur), CChoix.AProjection.AEquipe(vTCouleur))
            Next vCC
        Next vCL
        Call U_Couleur.Ecran_Affichage(vListeRow, 0, 0, EAffichage.Début)
    End Sub

    ''' <summary>
    ''' Sets the club field's colour, the add button's label and enabled state, and which entry
    ''' fields accept input. The result depends on what has been typed or changed so far. Every
    ''' change in the panel runs it again.
    ''' </summary>
    Private Sub SP_Positionnement()
        'Gestion du positionnement des parties actives pour la saisie en fonction des informations déjà fournies
        Dim vPresent As Boolean = True
        Dim vModif As Boolean = False
        With U_Club
            Dim vNom As String
            Dim vEQ As ClsListeEquipeClub = Nothing
            '
            vNom = .Get_Texte
            ' PrésentModifier fills vPresent (a club name is present) and vModif (the name was
            ' changed).
            .PrésentModifier(vPresent, vModif)
            ' A changed club name is accepted only if it is not a key of the preparation list or maps to the
            ' selected club itself.
            .Set_ColorText = vPresent AndAlso (Not vModif OrElse (vModif AndAlso (Not CChoix(EFenêtre.Préparation).TryGetValue(vNom, vEQ) OrElse vEQ Is AEquipes)))
            ' A changed name is also accepted when no preparation entry has it under that key.
            .PrésentColor(vPresent)
        End With
        Dim vTexte As String
        ' Without a selected club, the button reads "Ajouter" and is disabled.
        If AEquipes Is Nothing Then
            vPresent = False
            vTexte = "Ajouter"
        ElseIf AEquipes.Count <> 0 AndAlso vPresent AndAlso vModif Then
            ' A changed name on a club that already has teams turns the button into a club rename.
            vTexte = "Modifier" & SCRLF & "Club"
        Else
            'Voir si la saisie des équipes est complète.
            U_Masculin.Modifier(vModif)
            ' Each Modifier call is given vModif, so a change in any of these fields, including
            ' the hall, terrain and rank defaults, can count toward enabling the button.
            U_Féminin.Modifier(vModif)
            U_Niveau.Modifier(vModif)
            'Les Salle et Terrain pourraient contenir des valeurs par défaut.
            U_Salle.Modifier(vModif)
            U_Terrain.Modifier(vModif)
            U_Rang.Modifier(vModif)
            ' A team needs at least one player to be saved.
            vPresent = vPresent AndAlso (U_Masculin.Get_Nombre + U_Féminin.Get_Nombre) <> 0
            ' The label depends on whether AEquipe is already in the club.
            vTexte = If(AEquipes.IndexOf(AEquipe) < 0, "Ajouter" & SCRLF & "et Suivant", "Modifier")
        End If
        With B_Ajouter_Club
            .Text = vTexte
            ' The button is enabled only when the input is valid and something was changed.
            .Enabled = If(Not vPresent, False, vModif)
        End With
        ' Field by field: the counts and level need a club name, hall, terrain and rank need a
        ' non-zero player total, and the reset button needs a terrain or rank selected.
        vPresent = U_Club.Présent
        U_Masculin.Enabled = vPresent
        U_Féminin.Enabled = vPresent
        U_Niveau.Enabled = vPresent
        vPresent = (U_Masculin.Get_Nombre + U_Féminin.Get_Nombre) <> 0
        U_Salle.Enabled = vPresent
        U_Terrain.Enabled = vPresent
        U_Rang.Enabled = vPresent
        B_RAZ_Terrain.Enabled = U_Terrain.Sélection OrElse U_Rang.Sélection
    End Sub

    ''' <summary>
    ''' Prints the selected hall's planning: one line per match row of ANomVille, with the terrains
    ''' as columns. Rows are split into pages, each page starting with a header from
    ''' SP_Imprime_Planning_Entête.
    ''' </summary>
    Private Function SP_Imprime_Planning(ByVal vType As EChoixNom) As ClsImprimeCahier
        'Planning d'une salle
        Dim vFlag As Boolean
        Dim vSalle As ClsSalle = CType(G_Salle.SelectedTab.Tag, ClsSalle)
        Dim vLColVille As List(Of ClsSalleClubVille)
        Dim vSalleVille As ClsSalleClubVille
        Dim vArrayLargeur() As Double
        Dim vHCP1, vParité, vCSaisie As Integer
        Dim vLigneVille As ClsImprimeLigne
        Dim vNombreSalle, vHCP, vCPage, vNbCol As Integer
        Dim vFormat As Integer = 168
        ' Widths of the 14 layout columns. Index 0 is the first column, widened when there are
        ' fewer terrains, and index 4 onward holds one column per terrain. Indexes 4 to 6 start at
        ' 26, so at least three terrain columns always keep their width.
        vArrayLargeur = New Double() {11, 7, 7, 1, 26, 26, 26, 0, 0, 0, 0, 0, 0, 0}
        Dim vMilieu As Integer
        Dim vTitre, vTitreFichier, vNomPlanning As String
        Dim vHCoord As Integer
        '
        'Recherche du nombre de lignes par page
        If vSalle.ANbTerrain <= 6 Then
            ' Up to 6 terrains: 32 rows per page, with the first width at 20 plus 13 per missing
            ' terrain, so 4 terrains give 46.
            vCPage = 32
            vArrayLargeur(0) = 20 + (6 - vSalle.ANbTerrain) * 13
            vHCoord = CInt(APageSize.Width * 0.254) - 30
        Else
            ' More than 6 terrains: 21 rows per page, the next format number, the page height
            ' instead of the width, and a first width of 11 plus 13 per terrain below 10, so 8
            ' terrains give 37.
            vCPage = 21
            vFormat += 1
            vArrayLargeur(0) = 11 + (10 - vSalle.ANbTerrain) * 13
            vHCoord = CInt(APageSize.Height * 0.254) - 30
        End If
        '
        For vCSaisie = 0 To CInt(vSalle.ANbTerrain - 1)
            ' One 26-wide column per terrain of the hall, starting at index 4.
            vArrayLargeur(vCSaisie + 4) = 26
        Next vCSaisie
        Select Case vType
            Case EChoixNom.Abrégé
                vTitreFichier = " Abrégé"
            Case EChoixNom.Ville
                vTitreFichier = " Ville"
            Case Else
                vTitreFichier = String.Empty
        End Select
        vTitre = "Planning du rassemblement" & CChoix.Titre_Texte
        ' The file title carries the name style, the CChoix title and the hall.
        vTitreFichier = "Planning" & vTitreFichier & CChoix.Titre_Fichier & " Salle " & CENbSalle.EString(vSalle.ASalle)
        vNomPlanning = "Salle " & CENbSalle.ETexte(vSalle.ASalle)
        ' vCSaisie is reused to receive the remainder. For an even pool count, vMilieu is half the
        ' count: 6 pools give 3; an odd count such as 5 keeps 5.
        vMilieu = Math.DivRem(CInt(vSalle.ANbPoule), 2, vCSaisie)
        If vCSaisie = 1 Then vMilieu = CInt(vSalle.ANbPoule)
        vHCP = vCPage + SPC_Nombre_Page(vCPage, 10)
        vNombreSalle = vSalle.ANomVille.Count
        Dim vImprimeCahier As New ClsImprimeCahier(1, vFormat, vTitreFichier, New ClsImprimePosition() {New ClsImprimePosition(New Double() {15, vHCoord}), New ClsImprimePosition(vArrayLargeur)})
        ' The sheet's page count is derived from the number of match rows and the rows per page.
        Dim vFeuille As ClsImprimeFeuille = vImprimeCahier.NewFeuille(SPC_Nombre_Page(vNombreSalle, vCPage))
        Dim vImprimePage As New ClsImprimePage(vHCP)
        For Each vLColVille In vSalle.ANomVille
            ' vHCP1 counts the rows left on the page; when it reaches zero a new page is started,
            ' and vFlag is passed by reference to the header routine.
            If vHCP1 <= 0 Then
                vHCP1 = vCPage
                vImprimePage = vFeuille.AddPage(SP_Imprime_Planning_Entête(vSalle, vHCP, vTitre, vNomPlanning, vFlag))
            End If
            ' vParité counts the printed rows; it and vMilieu are passed to AddSéparateur for each
            ' row.
            vImprimePage.AddSéparateur(vParité, vMilieu)
            vLigneVille = vImprimePage.NewLigne(vLColVille.Count, True, -10, EFonts.Font09)
            vNbCol = 0
            For Each vSalleVille In vLColVille
                vLigneVille.Add(vSalleVille.APlanning(vType))
                'Ajout de séparation entre les 2 terrains
                If vNbCol = 1 Then vLigneVille.Add(SNULL)
                ' After the second entry of a row, an empty cell is added, matching the header's
                ' "Match" over two columns followed by one spacer.
                vNbCol += 1
            Next vSalleVille
            vHCP1 -= 1
            vParité += 1
        Next vLColVille

        Return vImprimeCahier
    End Function

    ''' <summary>
    ''' Builds the planning page header: the title with a page subtitle from SPC_Pages, a "Terrain"
    ''' band over the terrain columns, then "Match" and one label per terrain. vPage is passed by
    ''' reference to SPC_Pages.
    ''' </summary>
    Private Function SP_Imprime_Planning_Entête(ByVal vSalle As ClsSalle, ByVal vNombre As Integer, ByVal vTitre As String, ByVal vSousTitre As String, ByRef vPage As Boolean) As ClsImprimePage
        'Entête du planning
        '
        Dim vImprimePage As New ClsImprimePage(9 + vNombre)
        vImprimePage.AddTitre(0, vTitre, SPC_Pages(vSousTitre, vPage), False, 6, 3, 1)
        'Terrains
        Dim vLigneEntete As ClsImprimeLigne = vImprimePage.NewLigne(2, True, 0, EFonts.Font09)
        vLigneEntete.Add(SNULL, 3)
        vLigneEntete.Add("Terrain", CInt(vSalle.ANbTerrain))
        vLigneEntete = vImprimePage.NewLigne(CInt(vSalle.ANbTerrain) + 2, True, 0, EFonts.Font09)
        vLigneEntete.Add("Match", 2)
        vLigneEntete.Add(SNULL, 1)
        For vCSaisie As Integer = 0 To CInt(vSalle.ANbTerrain - 1)
            ' Each terrain label is the hall number followed by CETerrain.ETexte for that terrain,
            ' with the hall passed zero-based.
            vLigneEntete.Add(CStr(vSalle.ASalle) & CETerrain.ETexte(vCSaisie + 1, vSalle.ASalle - 1))
        Next vCSaisie
        vImprimePage.AddSéparateur()
        Return vImprimePage
    End Function

    ''' <summary>
    ''' Prints the selected hall's announcements in two columns per page. The first element of each
    ''' entry is the number, the second the teams, and each later element one terrain's match. The
    ''' button flag picks the page format and how many entries fit in one column.
    ''' </summary>
    Private Function SP_Imprime_Annonces(ByVal vButton As Boolean, ByVal vType As EChoixNom) As ClsImprimeCahier
        'Annonces d'une salle
        Dim vFlag As Boolean
        Dim vSalle As ClsSalle = CType(G_Salle.SelectedTab.Tag, ClsSalle)
        Dim vSalleVille As ClsSalleClubVille
        Dim vCColonne, vCLiaison, vCMatch As Integer
        Dim vSalleVilleLigne, vImprimeLigne As ClsImprimeLigne
        Dim vLColVilles As List(Of List(Of ClsSalleClubVille))
        Dim vLColVille As List(Of ClsSalleClubVille)
        Dim vNombreSalleOrg As Integer   'Nombre de lignes d'annonces par colonne sur une page
        Dim vFormat, vCTerrain, vIndex, vNombreSalleImp, vNombreCol, vNbCol, vNombreSalle As Integer
        Dim vImprimeCahier As ClsImprimeCahier
        Dim vFeuille As ClsImprimeFeuille
        Dim vImprimePage As ClsImprimePage
        Dim vTitre, vSousTitre, vNomPlanning As String
        Dim vColNomVille() As List(Of ClsSalleClubVille)
        Dim vColNomVilleN() As Integer

        'Calcul du nombre d'annonces imprimables sur une page A4
        If vButton Then
            ' More terrains mean more lines per entry, so fewer entries fit: 6 terrains give 6 per
            ' column with this format and 7 with the other.
            Select Case vSalle.ANbTerrain
                Case ENbTerrain._3 : vNombreSalleOrg = 11
                Case ENbTerrain._4 : vNombreSalleOrg = 9
                Case ENbTerrain._5 : vNombreSalleOrg = 7
                Case ENbTerrain._6 : vNombreSalleOrg = 6
                Case ENbTerrain._7 : vNombreSalleOrg = 5
                Case ENbTerrain._8 : vNombreSalleOrg = 4
                Case ENbTerrain._9 : vNombreSalleOrg = 4
                Case ENbTerrain._10 : vNombreSalleOrg = 4
                Case Else : vNombreSalleOrg = 4
            End Select
            vFormat = 84
        Else
            Select Case vSalle.ANbTerrain
                Case ENbTerrain._3 : vNombreSalleOrg = 13
                Case ENbTerrain._4 : vNombreSalleOrg = 10
                Case ENbTerrain._5 : vNombreSalleOrg = 8
                Case ENbTerrain._6 : vNombreSalleOrg = 7
                Case ENbTerrain._7 : vNombreSalleOrg = 6
                Case ENbTerrain._8 : vNombreSalleOrg = 5
                Case ENbTerrain._9 : vNombreSalleOrg = 5
                Case ENbTerrain._10 : vNombreSalleOrg = 4
                Case Else : vNombreSalleOrg = 4
            End Select
            vFormat = 104
        End If
        Select Case vType
            Case EChoixNom.Abrégé : vSousTitre = " Abrégé"
            Case EChoixNom.Ville : vSousTitre = " Ville"
            Case Else : vSousTitre = String.Empty
        End Select
        vTitre = "Annonce du rassemblement" & CChoix.Titre_Texte
        vSousTitre = "Annonce" & vSousTitre & CChoix.Titre_Fichier & " Salle " & CENbSalle.EString(vSalle.ASalle)
        vNomPlanning = "Salle " & CENbSalle.ETexte(vSalle.ASalle)
        ' Two columns per page; vColNomVilleN holds the index where each column ends within the
        ' page's chunk.
        ReDim vColNomVille(1), vColNomVilleN(1)
        vNombreSalle = vSalle.ANomVille.Count
        vImprimeCahier = New ClsImprimeCahier(1, vFormat, vSousTitre, New ClsImprimePosition() {New ClsImprimePosition(New Double() {13, 187}), New ClsImprimePosition(New Double() {13, 6, 13, 14, 29, 29, 5, 6, 13, 14, 29, 29})})
        ' A page holds the per-column count times two: with 6 terrains and this button, 12
        ' entries.
        vFeuille = vImprimeCahier.NewFeuille(SPC_Nombre_Page(vNombreSalle, vNombreSalleOrg * vColNomVilleN.Length))
        Do While vCTerrain < vNombreSalle
            ' The next chunk is capped at one page's capacity, or at the entries left.
            vLColVilles = vSalle.ANomVille.GetRange(vCTerrain, Math.Min(vNombreSalle - vCTerrain, vNombreSalleOrg * vColNomVilleN.Length))
            vNombreSalleImp = vLColVilles.Count
            vNbCol = 0
            ' The column ends are cumulative: column counts of 5 and 4 give ends 5 and 9.
            For vCColonne = 0 To vColNomVilleN.Length - 1
                vNombreCol = SPC_Nombre_Page(vNombreSalleImp, vColNomVilleN.Length - vCColonne)
                vColNomVilleN(vCColonne) = vNombreCol + vNbCol
                vNombreSalleImp -= vNombreCol
                vNbCol += vNombreCol
            Next vCColonne
            'Répartition des annonces en colonnes sur une page A4
            vImprimePage = vFeuille.AddPage(SP_Imprime_Annonces_Entête(vNombreSalleOrg, vTitre, vNomPlanning, vFlag, vLColVilles.Count <> 1))
            For vCLiaison = 0 To vColNomVilleN(0) - 1
                For vCColonne = 0 To vColNomVilleN.Length - 1
                    ' A page row reads index vCLiaison in the first column and vCLiaison plus the
                    ' first end in the second. With ends 5 and 9, row 4 reads entries 4 and 9; 9
                    ' is not below 9, so the second cell stays empty.
                    vIndex = If(vCColonne = 0, vCLiaison, vCLiaison + vColNomVilleN(vCColonne - 1))
                    vColNomVille(vCColonne) = If(vIndex < vColNomVilleN(vCColonne), vLColVilles(vIndex), Nothing)
                Next vCColonne
                ' The first column always has an entry on each row, so its element count, minus
                ' the number and teams elements, sets the row height.
                vSalleVilleLigne = vImprimePage.NewLigne(6, False, (vColNomVille(0).Count - 3) * CEFonts.FontHeight(EFonts.Font10))
                For Each vLColVille In vColNomVille
                    If vLColVille IsNot Nothing Then
                        vSalleVilleLigne.Add(vLColVille(0).ANuméro)
                        vSalleVilleLigne.Add(vLColVille(1).AEquipes)
                        vSalleVilleLigne.Add(SNULL, 4)
                    End If
                Next vLColVille
                ' Elements from index 2 on are terrain matches; terrain labels start at 1, hence
                ' vCMatch - 1.
                For vCMatch = 2 To vColNomVille(0).Count - 1
                    vSalleVilleLigne = vImprimePage.NewLigne(5, False, 0)
                    vSalleVilleLigne.Add(SNULL, 2)
                    vImprimeLigne = vImprimePage.NewLigne(7, True, -9)
                    vImprimeLigne.Add(SNULL, 3)
                    For Each vLColVille In vColNomVille
                        If vLColVille IsNot Nothing Then
                            vSalleVille = vLColVille(vCMatch)
                            vSalleVilleLigne.Add(CETerrain.ETexte(vCMatch - 1, vSalle.ASalle - 1))
                            vSalleVilleLigne.Add(SNULL, 5)
                            vImprimeLigne.Add(vSalleVille.AAnnonces(0)(vType))
                            vImprimeLigne.Add(vSalleVille.AAnnonces(1)(vType))
                            vImprimeLigne.Add(SNULL, 4)
                        End If
                    Next vLColVille
                Next vCMatch
                vImprimePage.AddInterligne(3)
            Next vCLiaison
            ' The next chunk starts after the entries just printed; the loop ends once all
            ' ANomVille entries are placed.
            vCTerrain += vLColVilles.Count
        Loop

        Return vImprimeCahier
    End Function

    ''' <summary>
    ''' Builds the announcement page header with room for eight lines plus vNombre. A second set of
    ''' column titles is added when vPair is True.
    ''' </summary>
    Private Function SP_Imprime_Annonces_Entête(ByVal vNombre As Integer, ByVal vTitre As String, ByVal vSousTitre As String, ByVal vPage As Boolean, ByVal vPair As Boolean) As ClsImprimePage
        'Entête des annonces.
        '
        Dim vImprimePage As New ClsImprimePage(8 + vNombre)
        vImprimePage.AddTitre(0, vTitre, vSousTitre, vPage, 6, 3, 1)
        Dim vLigneEntete As ClsImprimeLigne = vImprimePage.NewLigne(9)
        vLigneEntete.Add("N°")
        vLigneEntete.Add("Match")
        vLigneEntete.Add("Terrain")
        vLigneEntete.Add("Equipes", 2)
        If vPair Then
            vLigneEntete.Add(SNULL)
            vLigneEntete.Add("N°")
            vLigneEntete.Add("Match")
            vLigneEntete.Add("Terrain")
            vLigneEntete.Add("Equipes", 2)
        End If
        vImprimePage.AddSéparateur()
        Return vImprimePage
    End Function

    ''' <summary>
    ''' Prints the teams by terrain and pool for every hall up to CChoix.ASalle, three terrains side
    ''' by side per block. A block takes the pool count plus three lines on a 50-line page. A new
    ''' page starts when the lines left cannot hold the next block.
    ''' </summary>
    Private Function SP_Imprime_Terrains(ByVal vButton As Boolean) As ClsImprimeCahier
        'Liste des équipes par terrain et par salle
        Dim vFlag As Boolean
        Dim vSalle As ClsSalle
        Dim vClub As ClsEquipe
        Dim vSalleNumero, vPartie As ESalle
        Dim vHCPReste, vT, vI, vP, vC As Integer
        Dim vLigneEntete As ClsImprimeLigne
        Dim vHCPPage As Integer = 50
        Dim vHCPSalle As Integer
        Dim vNombrePoule As Integer = 3
        Dim vFormat As Integer
        Dim vNumeroPoule, vNomEquipe As String
        '
        If vButton Then vFormat = 84 Else vFormat = 104
        Dim vTitre As String = "Terrains du rassemblement" & CChoix.Titre_Texte
        Dim vTFichier As String = "Terrains" & CChoix.Titre_Fichier
        Dim vImprime As New ClsImprimeCahier(1, vFormat, vTFichier, New ClsImprimePosition() {New ClsImprimePosition(New Double() {20, 180}), New ClsImprimePosition(New Double() {20, 12, 1, 22, 30, 1, 22, 30, 1, 22, 30})})
        ' One sheet with a page count equal to the number of halls.
        Dim vFeuille As ClsImprimeFeuille = vImprime.NewFeuille(CInt(CChoix.ASalle))
        '
        Dim vImprimePage As New ClsImprimePage(vHCPPage)
        ' ESalle values are iterated as integers, from the first hall up to the current hall
        ' count.
        For vSalleNumero = ESalle._1 To CChoix.ASalle
            vSalle = CChoix.ASalles(vSalleNumero)
            vFlag = False
            For vT = 0 To vSalle.ANbTerrain - 1 Step vNombrePoule
                vHCPSalle = vSalle.ANbPoule + 3
                ' With 7 terrains and 6 pools, each block needs 9 lines. A fresh page starts at
                ' 50, the hall title costs 3, and three blocks leave 20. A second such hall fits
                ' its title and one block, leaving 8, so its next block starts a new page.
                If vHCPReste <= 0 OrElse vHCPReste < vHCPSalle Then
                    vImprimePage = vFeuille.NewPage(1)
                    vImprimePage.AddTitre(1, vTitre, String.Empty, False, 6, 0, 1)
                    vHCPReste = vHCPPage
                    ' Resetting vPartie makes the hall title repeat at the top of each new page.
                    vPartie = CType(0, ESalle)
                End If
                '
                If vPartie <> vSalleNumero Then
                    ' vFlag is reset for each hall and passed to SPC_Pages for the hall subtitle.
                    vImprimePage.AddTitre(1, String.Empty, SPC_Pages("Salle " & CENbSalle.ETexte(vSalleNumero), vFlag), False, 0, 3, 1)
                    vHCPReste -= 3
                    vPartie = vSalleNumero
                End If
                '
                For vI = vT To Math.Min(CInt(vSalle.ANbTerrain), vT + vNombrePoule) - 1 Step vNombrePoule
                    ' Each block header has a "Poule" line, one line with the terrain labels, then
                    ' one with "Equipe" and "Nom" under each terrain.
                    vLigneEntete = vImprimePage.NewLigne(1, False, -2)
                    vLigneEntete.Add("Poule")
                    vLigneEntete = vImprimePage.NewLigne(1 + vNombrePoule * 2)
                    vLigneEntete.Add(SNULL)
                    For vP = vI To Math.Min(vI + vNombrePoule, CInt(vSalle.ANbTerrain)) - 1
                        vLigneEntete.Add(SNULL)
                        vLigneEntete.Add("Terrain " & CStr(vSalle.ASalle) & CETerrain.ETexte(vP + 1, vSalle.ASalle - 1), 2)
                    Next vP
                    vLigneEntete = vImprimePage.NewLigne(1 + vNombrePoule * 3)
                    vLigneEntete.Add(SNULL)
                    For vP = vI To Math.Min(vI + vNombrePoule, CInt(vSalle.ANbTerrain)) - 1
                        vLigneEntete.Add(SNULL)
                        vLigneEntete.Add("Equipe")
                        vLigneEntete.Add("Nom")
                    Next vP
                    vImprimePage.AddSéparateur()
                    For vP = 0 To vSalle.ANbPoule - 1
                        vLigneEntete = vImprimePage.NewLigne(1 + vNombrePoule * 3)
                        vLigneEntete.Add(vP + 1)
                        For vC = vI To Math.Min(vI + vNombrePoule, CInt(vSalle.ANbTerrain)) - 1
                            ' The same terrain-major indexing as the hall grid: terrain vC and
                            ' pool vP read entry vC*10+vP.
                            vClub = vSalle.AAffichages.Item(vC * 10 + vP)
                            If vClub.AMasculin + vClub.AFéminin <> 0 Then
                                vNumeroPoule = vClub.AClub
                                ' When a club has several teams, the team's index is appended
                                ' after the club name so the teams can be told apart.
                                If vClub.ANbEquipe > 1 Then vNumeroPoule = vNumeroPoule & " " & CStr(vClub.AIndex)
                                vNomEquipe = CNomEquipes.NomEquipe(vClub.AIndexNom)
                            Else
                                ' An empty cell prints a single space in both columns.
                                vNumeroPoule = " "
                                vNomEquipe = " "
                            End If
                            vLigneEntete.Add(SNULL)
                            vLigneEntete.Add(vNumeroPoule)
                            vLigneEntete.Add(vNomEquipe)
                        Next vC
                    Next vP
                    vImprimePage.AddInterligne(3)
                Next vI
                ' The lines left on the page drop by the block's height after it is printed.
                vHCPReste -= vHCPSalle
            Next vT
        Next vSalleNumero
        Return vImprime
    End Function

    ''' <summary>
    ''' Prints every inscribed club with one line per team and a total line per club. A club that
    ''' runs past the end of a page continues on the next one, labelled "(suite)". The button flag
    ''' picks the format and lines per page.
    ''' </summary>
    Private Function SP_Imprime_Liste_Clubs(ByVal vButton As Boolean) As ClsImprimeCahier
        'Liste des clubs inscrits
        Dim vFlag As Boolean
        Dim vEquipClub As ClsListeEquipeClub
        Dim vClub As ClsEquipe
        Dim vReste, vI, vC, vP, vNombre, vR, vDemi As Integer
        Dim vHCP1, vHCPSuite, vFormat As Integer
        If vButton Then
            vHCP1 = 41
            vHCPSuite = 43
            vFormat = 84
        Else
            vHCP1 = 47
            vHCPSuite = 47
            vFormat = 104
        End If
        Dim vTitre As String = "Clubs du rassemblement" & CChoix.Titre_Texte
        Dim vTFichier As String = "Clubs" & CChoix.Titre_Fichier
        ' Header pages are sized for twice the first-page line count.
        vDemi = vHCP1 * 2
        vP = CChoix(EFenêtre.Inscription).Values.Count
        Dim vImprime As New ClsImprimeCahier(1, vFormat, vTFichier, New ClsImprimePosition() {New ClsImprimePosition(New Double() {20, 180}), New ClsImprimePosition(New Double() {20, 20, 1, 10, 30, 18, 1, 16, 16, 16, 1, 16, 16, 16})})
        ' The page count is derived from the number of clubs and the first page's line count.
        Dim vFeuille As ClsImprimeFeuille = vImprime.NewFeuille(SPC_Nombre_Page(vP, vHCP1))
        Dim vImprimePage As New ClsImprimePage(vDemi)
        Dim vResultat As String
        Dim vTotal() As Integer
        For Each vEquipClub In CChoix(EFenêtre.Inscription).Values
            ' The three totals are men, women and both, reset for each club.
            ReDim vTotal(2)
            vNombre = vEquipClub.Count
            vI = 0
            For Each vClub In vEquipClub
                ' A club label is printed at the start of each club and again after each page
                ' break inside a club.
                If vReste <= 0 OrElse vI = 0 Then
                    If vReste <= 0 Then
                        ' vFlag decides between the first-page and following-page counts; it is
                        ' passed by reference to the header routine below.
                        vReste = If(vFlag, vHCPSuite, vHCP1)
                        vImprimePage = vFeuille.AddPage(SP_Imprime_Liste_Entête_Clubs(vDemi, vTitre, vFlag))
                    Else
                        'Ajout de séparation, permet de passer sur 2 pages successives
                        vC = vC + 6
                        ' Each club start within a page adds 6 to vC, and every 21 accumulated
                        ' costs one line: after the fourth start vC reaches 24, one line is taken,
                        ' and 3 remains.
                        If vC >= 21 Then vReste -= 1 : vC -= 21
                    End If
                    ' When the club's team count equals the lines left, one more line is held
                    ' back.
                    If vNombre - vReste = 0 Then vReste -= 1
                    ' The label spans the lesser of the club's remaining teams and the lines left
                    ' minus one; this sets the label cell's height.
                    vR = Math.Min(vNombre - vI, vReste - 1)
                    '
                    vImprimePage.AddSéparateur()
                    vResultat = vEquipClub.AClub
                    If vI <> 0 Then vResultat = vResultat & SCRLF & "(suite)"
                    vImprimePage.NewLigne(1, False, CEFonts.FontHeight(EFonts.Font10) * vR).Add(vResultat)
                End If
                ' Team line: two empty cells, the team number, the team name with a full frame,
                ' the level, then the counts and the hall, terrain and rank.
                Dim vLigne As ClsImprimeLigne = vImprimePage.NewLigne(9)
                vLigne.Add(SNULL, 2)
                vLigne.Add(vI + 1)
                vLigne.Add(CNomEquipes.NomEquipe(vClub.AIndexNom), StringAlignment.Near, ECadre.Tout)
                vLigne.Add(CENiveau.EString(vClub.ANiveau))
                vLigne.Add(SNULL)
                vLigne.Add(vClub.AMasculin)
                vLigne.Add(vClub.AFéminin)
                vLigne.Add(vClub.AMasculin + vClub.AFéminin)
                vLigne.Add(SNULL)
                vLigne.Add(CENbSalle.ETexte(vClub.ASalle))
                vLigne.Add(CETerrain.ETexte(vClub.ATerrain, vClub.ASalle - 1))
                vLigne.Add(CInt(vClub.ARang))
                vTotal(0) += vClub.AMasculin
                vTotal(1) += vClub.AFéminin
                vTotal(2) += vClub.AMasculin + vClub.AFéminin
                ' Every team line and every total line uses up one of the lines left on the page.
                vReste -= 1
                vI = vI + 1
            Next vClub
            ' The total line spans two empty cells and a three-column "total" label before the
            ' sums.
            Dim vLigneTotal As ClsImprimeLigne = vImprimePage.NewLigne(2)
            vLigneTotal.Add(SNULL, 2)
            vLigneTotal.Add("total", 3)
            vLigneTotal.Add(SNULL)
            vLigneTotal.Add(vTotal(0))
            vLigneTotal.Add(vTotal(1))
            vLigneTotal.Add(vTotal(2))
            vReste -= 1
        Next vEquipClub
        Return vImprime
    End Function

    ''' <summary>
    ''' Builds the club list header with six lines of room plus vNombre, and the titles of its
    ''' thirteen columns; vPage is passed by reference to AddTitre.
    ''' </summary>
    Private Function SP_Imprime_Liste_Entête_Clubs(ByVal vNombre As Integer, ByVal vTitre As String, ByRef vPage As Boolean) As ClsImprimePage
        'Inscrit l'entête de la liste des clubs inscrits.
        Dim vImprimePage As New ClsImprimePage(6 + vNombre)
        vImprimePage.AddTitre(vTitre, vPage, 1)
        Dim vLigneEntete As ClsImprimeLigne = vImprimePage.NewLigne(13)
        vLigneEntete.Add("Club")
        vLigneEntete.Add(SNULL)
        vLigneEntete.Add("Index")
        vLigneEntete.Add("Nom")
        vLigneEntete.Add("Niveau")
        vLigneEntete.Add(SNULL)
        vLigneEntete.Add("Masculin")
        vLigneEntete.Add("Féminin")
        vLigneEntete.Add("Total")
        vLigneEntete.Add(SNULL)
        vLigneEntete.Add("Salle")
        vLigneEntete.Add("Terrain")
        vLigneEntete.Add("Rang")
        Return vImprimePage
    End Function

    ''' <summary>
    ''' Exports the selected hall's planning as semicolon text. The terrain header row starts with
    ''' two empty fields, followed by the hall number and terrain text for each terrain. Each match
    ''' row of ANomVille gives two lines, taken from APlanningCSV(0) and APlanningCSV(1) with the
    ''' chosen name style.
    ''' </summary>
    Private Function SP_CSV_Planning(ByVal vType As EChoixNom) As String
        'Transformation des données de la Salle en CSV.
        '
        Dim vSalle As ClsSalle = CType(G_Salle.SelectedTab.Tag, ClsSalle)
        Dim vLColVille As List(Of ClsSalleClubVille)
        Dim vSalleVille As ClsSalleClubVille
        Dim vCSaisie, vCLiaison As Integer
        Dim vTCSV As New ClsTable
        Dim vCLigneCSV As String
        Dim vTLigne As ClsTable
        '
        vTCSV.Add("Match;Rencontre;Terrain")
        vCLigneCSV = ";"
        For vCSaisie = 0 To CInt(vSalle.ANbTerrain - 1)
            vCLigneCSV = vCLigneCSV & ";" & CStr(vSalle.ASalle) & CETerrain.ETexte(vCSaisie + 1, vSalle.ASalle - 1)
        Next vCSaisie
        vTCSV.Add(vCLigneCSV)
        For Each vLColVille In vSalle.ANomVille
            For vCLiaison = 0 To 1
                vTLigne = New ClsTable
                For Each vSalleVille In vLColVille
                    vTLigne.Add(vSalleVille.APlanningCSV(vCLiaison)(vType))
                Next vSalleVille
                vCLigneCSV = vTLigne.JoinCSV(";")
                vTLigne = Nothing

                vTCSV.Add(vCLigneCSV)
            Next vCLiaison
        Next vLColVille
        ' The lines are joined with SCRLF.
        SP_CSV_Planning = vTCSV.Join(SCRLF)
        vTCSV = Nothing
    End Function

    ''' <summary>
    ''' Exports the selected hall's announcements as semicolon text, one line per terrain match,
    ''' with a blank line after each entry. The number and teams are set from the first two elements
    ''' and repeated on every terrain line of that entry.
    ''' </summary>
    Private Function SP_CSV_Annonces(ByVal vType As EChoixNom) As String
        'Transformation des données des annonces de la salle en CSV.
        '
        Dim vSalle As ClsSalle = CType(G_Salle.SelectedTab.Tag, ClsSalle)
        Dim vSalleVille As ClsSalleClubVille
        Dim vCLiaison As Integer
        Dim vLColVille As List(Of ClsSalleClubVille)
        Dim vTCSV As New ClsTable
        Dim vTLigneCSV As ClsTable
        '
        vTCSV.Add("N°;Match;Terrain;Equipes")
        For Each vLColVille In vSalle.ANomVille
            vCLiaison = 0
            ' A fresh five-field row per entry, so one entry's number and teams never spill into
            ' the next.
            vTLigneCSV = New ClsTable(5, String.Empty)
            For Each vSalleVille In vLColVille
                Select Case vCLiaison
                    Case 0 : vTLigneCSV(0) = vSalleVille.ANuméro
                    Case 1 : vTLigneCSV(1) = vSalleVille.AEquipes
                    Case Else
                        ' Element 2 is terrain 1, element 3 terrain 2, and so on; the hall is
                        ' passed zero-based as in the printed layouts.
                        vTLigneCSV(2) = CStr(vSalle.ASalle) & CETerrain.ETexte(vCLiaison - 1, vSalle.ASalle - 1)
                        vTLigneCSV(3) = vSalleVille.AAnnonces(0)(vType)
                        vTLigneCSV(4) = vSalleVille.AAnnonces(1)(vType)
                        vTCSV.Add(vTLigneCSV.JoinCSV(";"))
                End Select
                vCLiaison += 1
            Next vSalleVille
            ' The empty line separates one entry's block from the next.
            vTCSV.Add("")
        Next vLColVille
        SP_CSV_Annonces = vTCSV.Join(SCRLF)
        vTCSV = Nothing
    End Function
End Class
