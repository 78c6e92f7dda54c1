''' <summary>
''' Manages the team entries planned for each club, before they become registrations. The left grid
''' lists the clubs in the preparation set; the right grid lists the teams of the selected club; the
''' entry panel edits one team or the club's actual player counts. Two fields hold the selection:
''' AEquipes is the chosen club list and AEquipe is the chosen team in it, and choosing a club
''' clears the team. Each data change redraws the grids and panel, then calls SP_Positionnement to
''' recompute which buttons and fields are enabled. A command bar exports or prints the counts,
''' saves, and copies the preparation into the registrations or clears them.
''' </summary>
Friend Class FSaisiePréparation

    ''' <summary>
    ''' Passed to both grids' Paramètres_Init and to the club grid's Column_Init as a column
    ''' argument.
    ''' </summary>
    Private Const CColumnVisible As Integer = 19
    Private Enum ELEdition
        Fichier_CSV
        Imprimer_inscription
        Imprimer_Présent
    End Enum
    Private Enum ELFichier
        Transfert
        Sauvegarde
    End Enum

    ''' <summary>
    ''' The selected club's team list, or Nothing when no club row is chosen. Most handlers
    ''' dereference it directly.
    ''' </summary>
    Private AEquipes As ClsListeEquipeClub
    ''' <summary>
    ''' The selected team. It may be a team not yet in AEquipes, which SP_Affichage_Saisie treats as
    ''' a new entry.
    ''' </summary>
    Private AEquipe As ClsEquipe

    Public ADimension As ClsFormTaille

    Private ANomDate As Date
    Private ANomVille As String
    ''' <summary>
    ''' Both arguments are read into the form before display and overwritten afterwards from the
    ''' date and venue fields, so the caller gets them back even when the dialog is cancelled.
    ''' </summary>
    Public Overloads Function ShowDialog(ByRef vNomDate As Date, ByRef vNomVille As String) As DialogResult

        ' Created first because Me_Load and SP_Grille_Initialisation pass ADimension to the
        ' controls.
        ADimension = New ClsFormTaille(Me)

        ANomDate = vNomDate
        ANomVille = vNomVille

        ShowDialog = ADimension.ShowDialog(Me, V_Fond, Nothing, B_Quitter, EFormatSize.Normal, Nothing)

        vNomDate = U_Date.Get_Date
        vNomVille = U_Site.Get_Texte
    End Function

#Region "Chargement"

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim VYear As Integer
        With U_Edition
            .Tag_Enum = GetType(ELEdition)
        End With
        With U_Fichier
            .Tag_Enum = GetType(ELFichier)
            ' The transfer button has two jobs: it fills an empty registration list, or it offers
            ' to clear a filled one. The same two lines are repeated after each transfer.
            .Texte(ELFichier.Transfert) = If(CChoix(EFenêtre.Inscription).Count = 0, "Transfert Inscriptions", "Réinit. Inscriptions")
            .Enabled(ELFichier.Transfert) = CChoix(EFenêtre.Préparation).Count <> 0
        End With

        ' The grids are built before any Affichage call fills them.
        SP_Grille_Initialisation()

        ' Works out the July-to-June period that contains today. In month 3 of year N, VYear
        ' becomes N-1 and the allowed range is 1 July N-1 to 30 June N. In month 9 it is 1 July N
        ' to 30 June N+1.
        With Date.Today
            VYear = .Year
            If .Month <= 6 Then VYear -= 1
        End With
        With U_Date
            ' The outer bounds are fixed to years 2000-2099. Set_MinMax then narrows the choice to
            ' the current period.
            .Set_Date(New Date(2000, 1, 1), New Date(2099, 12, 31), Date.MinValue) = ANomDate
            .Set_MinMax(New Date(VYear, 7, 1), New Date(VYear + 1, 6, 30))
        End With
        U_Catégorie.Texte_Initialisation = CChoix.ACatégorie.ToString
        U_Site.Texte_Initialisation = ANomVille

        With U_Abrégé
            .Set_Org_Texte(ADimension, Nothing) = String.Empty
        End With

        ' Starts with nothing selected, so the first refresh shows an empty team grid and a
        ' disabled entry panel.
        AEquipes = Nothing
        AEquipe = Nothing

        U_Niveau.Enum_Initialisation(ADimension, CENiveau.Get_Combos) = ENiveau.Moyen

        SP_Affichage_Equipe()
        SP_Affichage_Club()
        SP_Affichage_Saisie()
        SP_Positionnement()

        ADimension.SetFlag()

    End Sub

#End Region

#Region "EcranFeuille"

    Private Sub U_Equipes_CellMouseUp(pMouseButtons As Boolean, pTagRow As Object) Handles U_Equipes.CellMouseUp, U_Equipes.CellKeys

        ' A club row's tag is its team list. The previous team selection belongs to another club,
        ' so it is dropped.
        AEquipes = pTagRow
        AEquipe = Nothing

        SP_Affichage_Club()
        SP_Affichage_Saisie()
        SP_Positionnement()

    End Sub

    Private Sub U_ListeClub_CellMouseUp(pMouseButtons As Boolean, pTagRow As Object) Handles U_ListeClub.CellMouseUp, U_ListeClub.CellKeys

        ' A team row's tag is the team itself, shown in the entry panel.
        AEquipe = pTagRow

        SP_Affichage_Saisie()
        SP_Positionnement()

    End Sub

#End Region

#Region "EcranSaisie"

    Private Sub U_ChangeTexte() Handles U_Féminin.ChangeTexte,
                                        U_Masculin.ChangeTexte,
                                        U_Niveau.ChangeTexte,
                                        U_Féminin_Réel.ChangeTexte,
                                        U_Masculin_Réel.ChangeTexte

        ' Any edit to a count or level only changes which buttons are enabled; nothing is stored
        ' until a button is pressed.
        SP_Positionnement()

    End Sub

    Private Sub U_Club_ChangeTexte() Handles U_Club.ChangeTexte

        ' Keeps the short-name selector and the club name field matched. Editing one updates the
        ' other.
        U_Abrégé.Commence(U_Club.Get_Texte)
        SP_Positionnement()

    End Sub

    Private Sub U_Abrégé_ChangeTexte() Handles U_Abrégé.ChangeTexte, U_Abrégé.MouseUp

        U_Club.Set_Texte = U_Abrégé.Get_Texte
        SP_Positionnement()

    End Sub

    Private Sub B_Ajouter_Club_Click(sender As Object, e As System.EventArgs) Handles B_Ajouter_Club.Click
        Dim VClub As String
        Dim VExiste As Boolean

        ' Copies the panel values into the selected team before it is stored.
        AEquipe.AMasculin = U_Masculin.Get_Nombre
        AEquipe.AFéminin = U_Féminin.Get_Nombre
        AEquipe.ANiveau = U_Niveau.Get_Enum(Of ENiveau)

        VClub = U_Club.Get_Texte
        ' A club name typed for the first time is registered in CNomClubs, using the same text for
        ' both names.
        If Not CNomClubs.ContainsKey(VClub) Then CNomClubs.Add(VClub, New ClsNomClub(VClub, VClub))

        ' The list takes the name in the panel, which renames the club when the text was edited.
        AEquipes.AClub = VClub
        VExiste = AEquipes.Contains(AEquipe)
        If Not VExiste Then
            ' A new team is added only if it has at least one player. An existing team is updated
            ' in place, even when its counts fall to zero.
            If (AEquipe.AMasculin + AEquipe.AFéminin) <> 0 Then AEquipes.Add(AEquipe)
        End If

        ' Hands the club list back to the preparation set, both for new clubs and for edits.
        CChoix(EFenêtre.Préparation).Ajouter_Equipe(AEquipes)

        ' After a new team is added, the panel is cleared for the next one. After an edit, the
        ' team stays selected and the male count gets focus.
        If Not VExiste Then AEquipe = Nothing
        SP_Affichage_Equipe()
        SP_Affichage_Club()
        SP_Affichage_Saisie()
        SP_Positionnement()

        If VExiste AndAlso Not U_Masculin.Focused Then U_Masculin.Focus()

    End Sub

    Private Sub U_Supprimer_Club_MouseUp(pMouseButtons As Boolean, pTagRow As Object) Handles U_Supprimer_Club.MouseUp
        If AEquipes.Contains(AEquipe) Then AEquipes.Remove(AEquipe)

        ' A club whose last team is removed is taken out of the preparation set and deselected.
        If AEquipes.Count = 0 Then
            CChoix(EFenêtre.Préparation).Supprimer_Equipe(AEquipes)
            AEquipes = Nothing
        End If
        AEquipe = Nothing
        SP_Affichage_Equipe()
        SP_Affichage_Club()
        SP_Affichage_Saisie()
        SP_Positionnement()

    End Sub

    Private Sub B_Valider_Réel_Click(sender As Object, e As System.EventArgs) Handles B_Valider_Réel.Click

        ' Actual counts are stored per club, not per team, and only when this button is pressed.
        AEquipes.ARéelMasculin = U_Masculin_Réel.Get_Nombre
        AEquipes.ARéelFéminin = U_Féminin_Réel.Get_Nombre

        ' Called before SP_Positionnement, which enables this button from the Modifier state of
        ' these two fields.
        U_Masculin_Réel.Origine()
        U_Féminin_Réel.Origine()

        SP_Affichage_Equipe()
        SP_Positionnement()
    End Sub


#End Region

#Region "EcranCommande"

    Private Sub U_Edition_MouseUp(pMouseButtons As Boolean, pTagRow As Object) Handles U_Edition.MouseUp
        Dim VChoix As ELEdition
        Dim VImprime As ClsImprimeListe
        Dim VFichier As ClsFichier

        VChoix = pTagRow
        VImprime = New ClsImprimeListe(1)
        If VChoix = ELEdition.Fichier_CSV Then
            ' The CSV goes to Répertoire_Image with a file name built from "Préparation" and
            ' CChoix.Titre_Fichier. The two print choices share one routine, told by the flag
            ' whether to list registered or present counts.
            VFichier = New ClsFichier(Répertoire_Image, "Préparation" & CChoix.Titre_Fichier, "csv")
            VFichier.Ecriture_Fichier(Me, CChoix.CSV_Effectif(EFenêtre.Préparation), U_Edition.Get_Bouton(ELEdition.Fichier_CSV))
        Else
            VImprime.Add(CChoix.Imprime_Effectifs(pMouseButtons, EFenêtre.Préparation, VChoix = ELEdition.Imprimer_inscription))
        End If

        'Impression de la page
        VImprime.Imprime()

    End Sub

    Private Sub U_Fichier_MouseUp(pMouseButtons As Boolean, pTagRow As Object) Handles U_Fichier.MouseUp
        Dim VChoix As ELFichier

        VChoix = pTagRow
        If VChoix = ELFichier.Transfert Then
            SP_Transfert()
            With U_Fichier
                ' The button text and state are rebuilt after the transfer, since the transfer may
                ' have filled or emptied the registration list.
                .Texte(ELFichier.Transfert) = If(CChoix(EFenêtre.Inscription).Count = 0, "Transfert Inscriptions", "Réinit. Inscriptions")
                .Enabled(ELFichier.Transfert) = CChoix(EFenêtre.Préparation).Count <> 0
            End With
        Else
            ' The save button turns light green when Sauvegarde_Données returns True, and aqua
            ' otherwise.
            U_Fichier.BackColor(ELFichier.Sauvegarde) = If(CChoix.Sauvegarde_Données(EFenêtre.Préparation), KnownColor.LightGreen, KnownColor.Aqua)
        End If

    End Sub

#End Region

#Region "Grille"

    Private Sub SP_Grille_Initialisation()
        Dim VTailleClub As Integer

        With U_Equipes
            ' Column 0 holds the club name and the width-2 columns are separators. Team counts sit
            ' at 2-4, 6-8 and 10-12, one group per level, with their total at 14. Player counts
            ' sit at 16-18 (registered), 20-22 (present) and 24-26 (difference). The ClsCache
            ' entries draw the grouped header bands over those index ranges.
            .Paramètres_Init(ADimension, {New ClsColumn("Clubs", 78, False, True),
                                          New ClsColumn(String.Empty, 2, False, True),
                                          New ClsColumn("M.", 44, True, True),
                                          New ClsColumn("Mx", 44, True, True),
                                          New ClsColumn("F.", 44, True, True),
                                          New ClsColumn(String.Empty, 2, False, True),
                                          New ClsColumn("M.", 44, True, True),
                                          New ClsColumn("Mx", 44, True, True),
                                          New ClsColumn("F.", 44, True, True),
                                          New ClsColumn(String.Empty, 2, False, True),
                                          New ClsColumn("M.", 44, True, True),
                                          New ClsColumn("Mx", 44, True, True),
                                          New ClsColumn("F.", 44, True, True),
                                          New ClsColumn(String.Empty, 2, False, True),
                                          New ClsColumn("Tot", 44, True, True),
                                          New ClsColumn(String.Empty, 2, False, True),
                                          New ClsColumn("M.", 44, True, True),
                                          New ClsColumn("F.", 44, True, True),
                                          New ClsColumn("Tot", 44, True, True),
                                          New ClsColumn(String.Empty, 2, False, True),
                                          New ClsColumn("M.", 44, True, True),
                                          New ClsColumn("F.", 44, True, True),
                                          New ClsColumn("Tot", 44, True, True),
                                          New ClsColumn(String.Empty, 2, False, True),
                                          New ClsColumn("M.", 44, True, True),
                                          New ClsColumn("F.", 44, True, True),
                                          New ClsColumn("Tot", 44, True, True)},
                                         {New ClsCache(0, 2, 14, "Equipes", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                          New ClsCache(1, 2, 4, "Confirmées", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                          New ClsCache(1, 6, 8, "Moyens", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                          New ClsCache(1, 10, 12, "Débutantes", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                          New ClsCache(1, 14, 14, "Tot", 2, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                          New ClsCache(0, 16, 26, "Joueurs", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                          New ClsCache(1, 16, 18, "Inscrits", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                          New ClsCache(1, 20, 22, "Présents", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                          New ClsCache(1, 24, 26, "Différence", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center)},
                             EGrille.Sélect, CColumnVisible, SortOrder.None, False, True, True)

            .Column_HeaderAlignment({0, 14}) = DataGridViewContentAlignment.MiddleCenter
            .Column_Init(New ClsTriColumns(SortOrder.Ascending, {0, 1}), 1, 33 + CFormBounds.Delta_Height, ScrollBars.Both, 2, CColumnVisible, -1, True, False)
            .Column_Ajuste(1)

            ' Places the team grid 20 pixels to the right of the club grid.
            VTailleClub = .Right + 20
        End With

        With U_ListeClub
            .Left = VTailleClub
            .Paramètres_Init(ADimension, {New ClsColumn("Ind", 32, False, True),
                                          New ClsColumn("Niveau", 70, False, True),
                                          New ClsColumn(String.Empty, 2, False, True),
                                          New ClsColumn("M.", 32, False, True),
                                          New ClsColumn("F.", 32, False, True),
                                          New ClsColumn("T.", 32, False, True)},
                                         {New ClsCache(0, 0, 5, "Club", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                          New ClsCache(-1, 0, 1, "Total", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center)},
                             EGrille.Sélect, CColumnVisible, SortOrder.None, False, True, True)

            .Column_Init(New ClsTriColumns(SortOrder.Ascending, {0, 1}), 3, 21, ScrollBars.Vertical, 1, -1, -1, True, False)
        End With
    End Sub

    Private Sub SP_Affichage_Equipe()
        U_Equipes.Ecran_Affichage(CChoix(EFenêtre.Préparation).Affichage_Equipes(AEquipes), 1, 1, EAffichage.SélectionDébut)
    End Sub

    Private Sub SP_Affichage_Club()
        Dim VTitre As String = String.Empty
        ' With no club selected, an empty placeholder list is displayed, so the team grid is
        ' cleared rather than left showing the previous club.
        Dim VAEquipes As ClsListeEquipeClub = If(AEquipes, New ClsListeEquipeClub(EFenêtre.Préparation, String.Empty))

        With U_ListeClub
            .Ecran_Affichage(VAEquipes.Affichage_Club(AEquipe, VTitre), 1, 1, EAffichage.SélectionDébut)
            ' VTitre is given to Affichage_Club, and its value afterwards becomes the text of
            ' header band 0, the "Club" band over all six columns.
            .Cache_Texte(0) = VTitre
        End With
    End Sub

    Private Sub SP_Affichage_Saisie()

        If AEquipes Is Nothing Then
            U_Réel.Enabled = False
            U_Masculin_Réel.Nombre_Initialisation = 0
            U_Féminin_Réel.Nombre_Initialisation = 0
        Else
            ' Actual counts can be entered only for a real club. The list named CAjouter is not
            ' one.
            U_Réel.Enabled = AEquipes.AClub <> CAjouter
            U_Masculin_Réel.Nombre_Initialisation = AEquipes.ARéelMasculin
            U_Féminin_Réel.Nombre_Initialisation = AEquipes.ARéelFéminin
        End If

        Dim VModif As Boolean
        Dim VIndex As Integer
        Dim VClub As String

        If AEquipe Is Nothing Then
            U_Saisie.Enabled = False
            U_Club.Texte_Initialisation = String.Empty
            U_Index.Nombre_Initialisation = 0
            U_Masculin.Nombre_Initialisation = 0
            U_Féminin.Nombre_Initialisation = 0
            U_Niveau.Enum_Initial = ENiveau.Moyen
            VClub = String.Empty
        Else
            ' A team found in the list is being modified and shows its 1-based position. A team
            ' not found is new and shows the next position. With 3 teams, editing the second shows
            ' 2, and a new team shows 4.
            VIndex = AEquipes.IndexOf(AEquipe)
            VModif = VIndex >= 0
            VIndex = If(VModif, VIndex, AEquipes.Count)
            VClub = AEquipes.AClub
            ' The CAjouter name is never shown, so the user must type a real club name.
            If VClub = CAjouter Then VClub = String.Empty

            U_Club.Texte_Initialisation = VClub
            U_Index.Nombre_Initialisation = VIndex + 1

            With U_Saisie
                .Text = If(VModif, "Modification engagement", "Saisie engagement")
                .Enabled = True
            End With

            U_Supprimer_Club.Enabled = VModif
            U_Masculin.Nombre_Initialisation = AEquipe.AMasculin
            U_Féminin.Nombre_Initialisation = AEquipe.AFéminin
            U_Niveau.Enum_Initial = AEquipe.ANiveau
        End If

        With U_Abrégé
            ' The short-name choices come from CNomClubs.Club_Liste, given the preparation set's
            ' club names in sorted order.
            .Set_Combos = CNomClubs.Club_Liste(New SortedSet(Of String)(CChoix(EFenêtre.Préparation).Keys))
            .Set_Texte = VClub
        End With

    End Sub

    Private Sub SP_Positionnement()
        Dim VAEquipes As ClsListeEquipeClub = Nothing

        Dim VExiste As Boolean = True
        Dim VModifClub As Boolean = False
        Dim VTexteAjout As String

        With U_Club
            .PrésentModifier(VExiste, VModifClub)
            ' The club name shows as valid when it is present and either unchanged or renamed. A
            ' renamed club is valid only if the new name is not yet in the preparation list or already
            ' belongs to this same list.
            .Set_ColorText = VExiste AndAlso (Not VModifClub OrElse (VModifClub AndAlso (Not CChoix(EFenêtre.Préparation).TryGetValue(.Get_Texte, VAEquipes) OrElse VAEquipes Is AEquipes)))
            .PrésentColor(VExiste)
        End With

        ' Chooses the add button's caption. Without a club it is "Ajouter" and stays disabled. A
        ' renamed club with teams gets "Modifier Club". Otherwise the caption depends on whether
        ' the selected team is already in the list.
        If AEquipes Is Nothing Then
            VExiste = False
            VTexteAjout = "Ajouter"
        ElseIf AEquipes.Count <> 0 AndAlso VExiste AndAlso VModifClub Then
            VTexteAjout = "Modifier" & SCRLF & "Club"
        Else
            ' The three Modifier calls take VModifClub, whose value afterwards decides, together
            ' with VExiste, whether the button is enabled.
            U_Masculin.Modifier(VModifClub)
            U_Féminin.Modifier(VModifClub)
            U_Niveau.Modifier(VModifClub)

            ' A team cannot be saved with zero players in total.
            VExiste = VExiste AndAlso (U_Masculin.Get_Nombre + U_Féminin.Get_Nombre <> 0)
            VTexteAjout = If(AEquipes.IndexOf(AEquipe) < 0, "Ajouter" & SCRLF & "et Suivant", "Modifier")
        End If

        With B_Ajouter_Club
            .Text = VTexteAjout
            .Enabled = VExiste AndAlso VModifClub
        End With

        ' The count and level fields accept input only while the club name is marked present.
        VExiste = U_Club.Présent
        U_Masculin.Enabled = VExiste
        U_Féminin.Enabled = VExiste
        U_Niveau.Enabled = VExiste

        B_Valider_Réel.Enabled = U_Masculin_Réel.Modifier OrElse U_Féminin_Réel.Modifier

        ' Transfer needs at least one club in the preparation set.
        U_Fichier.Enabled(ELFichier.Transfert) = CChoix(EFenêtre.Préparation).Count <> 0

    End Sub

#End Region

    Private Sub SP_Transfert()
        Dim VIndex As DialogResult

        ' While the inscription list is empty, this copies the preparation into the registrations. Otherwise,
        ' after confirmation, it clears them and leaves the preparation untouched.
        If CChoix(EFenêtre.Inscription).Count = 0 Then
            '     Ajouter toutes les inscriptions dans Choix(1)
            For Each VEngagements In CChoix(EFenêtre.Préparation).Values
                ' Each preparation club list becomes a new registration list built from it.
                CChoix(EFenêtre.Inscription).Ajouter_Equipe(New ClsListeEquipeClub(EFenêtre.Inscription, VEngagements))
            Next

            '     Réserver l'index de nom d'équipe
            For Each VEngagements In CChoix(EFenêtre.Inscription).Values
                For Each VEquipe In VEngagements
                    ' Teams without a name index take the free entry's ARang. CNomEquipes is read
                    ' at AIndexNom - 1, so the index counts from 1 and 0 means unassigned.
                    If VEquipe.AIndexNom = 0 Then VEquipe.AIndexNom = CNomEquipes.Libre.ARang
                    CNomEquipes(VEquipe.AIndexNom - 1).AUtilisé = True
                Next
            Next

        Else
            'Suppression de toute ou partie des inscriptions
            With New FQuestion
                ' The question dialog decides the outcome. Any result other than OK leaves the
                ' registrations unchanged.
                VIndex = .ShowDialog("La réinitialisation¹supprimera toutes¹les inscriptions¹des équipes¹mais pas¹la préparation")
                .Dispose()
            End With

            If VIndex <> Windows.Forms.DialogResult.OK Then Exit Sub

            ' After the registrations are cleared, each hall is reset and the team names are
            ' updated by CChoix.NomEquipes_MAJ. The preparation set is not touched.
            CChoix(EFenêtre.Inscription).Clear()
            For Each VSalle In CChoix.ASalles.Values
                VSalle.Réinitialisation()
            Next
            CChoix.NomEquipes_MAJ()

        End If
    End Sub
End Class
