''' <summary>
''' Dialog that edits, per club, the registered teams (male count, female count, number of groups)
''' and the club's actual attendance, listed in a grid grouped by club. ShowDialog stores the
''' incoming date and town, Me_Load fills the controls from them, and on close the edited date and
''' town are written back through the ByRef arguments. AEquipes holds the selected club's team list
''' and AEquipe the team being edited. Most handlers change one of them or the shared
''' CChoix(EFenêtre.Préparation) store, then refresh through SP_Affichage_Equipe,
''' SP_Affichage_Saisie and SP_Positionnement, in that order.
''' </summary>
Friend Class FSaisiePréparationU7

#Region "Structures"
  ''' <summary>
  ''' Order of the edition buttons; U_Edition_MouseUp casts the clicked button's tag back to this
  ''' type.
  ''' </summary>
  Private Enum ELEdition
    Sauvegarde = 0
    Fichier_CSV
    Imprimer_inscription
    Imprimer_Présent
  End Enum
#End Region

#Region "Propriétés"
  ''' <summary>
  ''' Team list of the club selected in the grid; Nothing until a row is clicked, and again after
  ''' its last team is deleted.
  ''' </summary>
  Private AEquipes As ClsListeEquipeClub

  ''' <summary>
  ''' Team under edit: the club's first team, a new ClsEquipe when the club has none, or Nothing
  ''' when no row is selected or after a deletion.
  ''' </summary>
  Private AEquipe As ClsEquipe

  Private ANomDate As Date

  Private ANomVille As String

  Public ADimension As ClsFormTaille
#End Region

#Region "Création"
#Region "Fenêtre"
  ''' <summary>
  ''' Both arguments are read before the form loads and are overwritten afterwards with the edited
  ''' values, whatever the dialog result.
  ''' </summary>
  Public Shadows Function ShowDialog(ByRef vNomDate As Date, ByRef vNomVille As String) As DialogResult
    ADimension = New ClsFormTaille(Me)

    ANomDate = vNomDate
    ANomVille = vNomVille

    ShowDialog = ADimension.ShowDialog(Me, V_Fond, Nothing, B_Quitter, EFormatSize.Height, Nothing)

    'Repassé en paramètre
    vNomDate = U_Date.Get_Date()
    vNomVille = U_Site.Get_Texte()
  End Function

  Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    U_Edition.Tag_Enum = GetType(ELEdition)

    SP_Grille_Initialisation()

    Dim lAnnée As Integer

    ' Months 1 to 6 belong to the season that began the previous July, so a load in March of year
    ' N limits the date to 1 July N-1 through 30 June N.
    With Today
      lAnnée = .Year
      If .Month <= 6 Then lAnnée -= 1
    End With

    ' The indexer sets the stored date within broad bounds; Set_MinMax then narrows the selectable
    ' range to the current season.
    U_Date(New Date(2000, 1, 1), New Date(2099, 12, 31), Date.MinValue) = ANomDate
    U_Date.Set_MinMax(New Date(lAnnée, 7, 1), New Date(lAnnée + 1, 6, 30))
    U_Catégorie.Texte_Initialisation = CChoix.ACatégorie.ToString
    U_Site.Texte_Initialisation = ANomVille
    U_Abrégé(ADimension, Nothing) = String.Empty

    ' With nothing selected, SP_Affichage_Saisie starts with both the entry panel and the
    ' actual-count panel disabled.
    AEquipes = Nothing
    AEquipe = Nothing

    SP_Affichage_Equipe()
    SP_Affichage_Saisie()
    SP_Positionnement()
    ADimension.SetFlag()
  End Sub
#End Region

#Region "Ecran"
  Private Sub U_Equipes_CellMouseUp(ByVal vMouseButtons As Boolean, ByVal vTagRow As Object) Handles U_Equipes.CellMouseUp, U_Equipes.CellKeys
    ' The row tag is the club's team list; an empty list yields a new team so that one can be
    ' entered.
    AEquipes = vTagRow
    AEquipe = If(AEquipes.Count <> 0, AEquipes(0), New ClsEquipe(EFenêtre.Préparation))

    SP_Affichage_Saisie()
    SP_Positionnement()
  End Sub
#End Region

#Region "Navigation"
  ''' <summary>
  ''' Count changes only re-evaluate button and colour state; the values reach the team only on
  ''' B_Ajouter_Club.
  ''' </summary>
  Private Sub U_ChangeTexte() Handles U_NbGroupe.ChangeTexte,
                                      U_Féminin.ChangeTexte,
                                      U_Masculin.ChangeTexte,
                                      U_Masculin_Réel.ChangeTexte,
                                      U_Féminin_Réel.ChangeTexte

    SP_Positionnement()
  End Sub

  Private Sub U_Club_ChangeTexte() Handles U_Club.ChangeTexte
    ' Club field and abbreviation combo mirror each other: the typed name goes to the combo's
    ' Commence, and a combo choice is copied back into the club field.
    U_Abrégé.Commence(U_Club.Get_Texte)
    SP_Positionnement()
  End Sub

  Private Sub U_Abrégé_ChangeTexte() Handles U_Abrégé.ChangeTexte, U_Abrégé.MouseUp
    U_Club.Set_Texte = U_Abrégé.Get_Texte

    SP_Positionnement()
  End Sub

  Private Sub B_Ajouter_Club_Click(sender As Object, e As EventArgs) Handles B_Ajouter_Club.Click
    Dim lNomClub As String
    Dim lDéjà As Boolean

    ' Counts are copied into the team before the add test, so the zero-total check below uses the
    ' new values.
    AEquipe.AMasculin = U_Masculin.Get_Nombre
    AEquipe.AFéminin = U_Féminin.Get_Nombre
    AEquipe.AGroupe = U_NbGroupe.Get_Nombre
    lNomClub = U_Club.Get_Texte

    ' An unknown club name is registered in CNomClubs, with the name passed as both ClsNomClub
    ' arguments.
    If Not CNomClubs.ContainsKey(lNomClub) Then CNomClubs.Add(lNomClub, New ClsNomClub(lNomClub, lNomClub))

    AEquipes.AClub = lNomClub

    ' lDéjà separates modifying a listed team from adding a new one; a new team with zero players
    ' is not added, yet the club list still goes to Ajouter_Equipe.
    lDéjà = AEquipes.Contains(AEquipe)

    If Not lDéjà AndAlso AEquipe.AMasculin + AEquipe.AFéminin <> 0 Then AEquipes.Add(AEquipe)

    CChoix(EFenêtre.Préparation).Ajouter_Equipe(AEquipes)

    SP_Affichage_Equipe()
    SP_Affichage_Saisie()
    SP_Positionnement()

    ' Focus returns to the male count only after an existing team was modified.
    If lDéjà AndAlso Not U_Masculin.Focused Then U_Masculin.Focus()
  End Sub

  Private Sub U_Supprimer_Club_MouseUp(ByVal vMouseButtons As Boolean, ByVal vTagRow As Object) Handles U_Supprimer_Club.MouseUp
    ' Removing the club's last team drops the whole list from the shared store and clears the
    ' selection; otherwise the club stays selected with no team under edit.
    If AEquipes.Contains(AEquipe) Then AEquipes.Remove(AEquipe)

    If AEquipes.Count = 0 Then
      CChoix(EFenêtre.Préparation).Supprimer_Equipe(AEquipes)

      AEquipes = Nothing
    End If

    AEquipe = Nothing
    SP_Affichage_Equipe()
    SP_Affichage_Saisie()
    SP_Positionnement()
  End Sub

  Private Sub B_Valider_Réel_Click(sender As Object, e As EventArgs) Handles B_Valider_Réel.Click
    ' Actual counts belong to the club list, not to a team; Origine is then called on both fields
    ' before SP_Positionnement enables B_Valider_Réel from their Modifier state.
    AEquipes.ARéelMasculin = U_Masculin_Réel.Get_Nombre
    AEquipes.ARéelFéminin = U_Féminin_Réel.Get_Nombre
    U_Masculin_Réel.Origine()
    U_Féminin_Réel.Origine()

    SP_Affichage_Equipe()
    SP_Positionnement()
  End Sub
#End Region

#Region "Edition"
  Private Sub U_Edition_MouseUp(vMouseButtons As Boolean, vTagRow As Object) Handles U_Edition.MouseUp
    Dim lEdition As ELEdition = vTagRow
    ' The print list is created for every button but filled only by the two print choices; Imprime
    ' is called in all cases.
    Dim lListeImprimé As New ClsImprimeListe(1)

    Select Case lEdition
      Case ELEdition.Sauvegarde
        ' The save button turns light green when Sauvegarde_Données returns True, aqua otherwise.
        U_Edition.BackColor(ELEdition.Sauvegarde) = If(CChoix.Sauvegarde_Données(EFenêtre.Préparation), KnownColor.LightGreen, KnownColor.Aqua)
      Case ELEdition.Fichier_CSV
        Dim lSauvegardeFichier As New ClsFichier(Répertoire_Image, "Effectif" & CChoix.Titre_Fichier(), "csv")

        lSauvegardeFichier.Ecriture_Fichier(Me, CChoix.CSV_Effectif(EFenêtre.Préparation), U_Edition.Get_Bouton(ELEdition.Fichier_CSV))
      Case Else
        ' The third argument is True only for the registration printout.
        lListeImprimé.Add(CChoix.Imprime_Effectifs(vMouseButtons, EFenêtre.Préparation, lEdition = ELEdition.Imprimer_inscription))
    End Select

    lListeImprimé.Imprime()
  End Sub
#End Region
#End Region

#Region "Ecran"
  Private Sub SP_Grille_Initialisation()
    With U_Equipes
      ' Fifteen columns: club, group, then three blocks of male, female and total at indices 4–6,
      ' 8–10 and 12–14, separated by width-2 spacer columns. The ClsCache bands span those
      ' indices: Joueurs over 4–14 on header row 0, and Inscrits, Présents and Différence over
      ' each block on row 1.
      .Paramètres_Init(ADimension,
                       New ClsColumn() {
                                        New ClsColumn("Club", 87, False, True),
                                        New ClsColumn(String.Empty, 2, False, True),
                                        New ClsColumn("Groupe", 65, False, True),
                                        New ClsColumn(String.Empty, 2, False, True),
                                        New ClsColumn("Mas.", 65, False, True),
                                        New ClsColumn("Fém.", 65, False, True),
                                        New ClsColumn("Total", 65, False, True),
                                        New ClsColumn(String.Empty, 2, False, True),
                                        New ClsColumn("Mas.", 65, False, True),
                                        New ClsColumn("Fém.", 65, False, True),
                                        New ClsColumn("Total", 65, False, True),
                                        New ClsColumn(String.Empty, 2, False, True),
                                        New ClsColumn("Mas.", 65, False, True),
                                        New ClsColumn("Fém.", 65, False, True),
                                        New ClsColumn("Total", 65, False, True)
                                       },
                       New ClsCache() {
                                        New ClsCache(0, 4, 14, "Joueurs", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                        New ClsCache(1, 4, 6, "Inscrits", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                        New ClsCache(1, 8, 10, "Présents", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                        New ClsCache(1, 12, 14, "Différence", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center)
                                       },
                       EGrille.Sélect,
                       19, SortOrder.None, False, True, True)

      .Column_HeaderAlignment(New Integer() {0, 2}) = DataGridViewContentAlignment.MiddleCenter

      .Column_Init(New ClsTriColumns(SortOrder.Ascending, 0, 1),
                   -1,
                   34 + CFormBounds.Delta_Height(),
                   ScrollBars.Vertical, 2, -1, -1, True, False)

      .Column_Ajuste(1)
    End With
  End Sub

  Private Sub SP_Affichage_Equipe()
    ' Rebuilds the grid from the shared store; the current club list, which may be Nothing, is
    ' passed along.
    U_Equipes.Ecran_Affichage(CChoix(EFenêtre.Préparation).Affichage_Equipes(AEquipes), 1, 1, EAffichage.SélectionDébut)
  End Sub

  Private Sub SP_Affichage_Saisie()
    'Réel
    If AEquipes Is Nothing Then
      U_Réel.Enabled = False
      U_Masculin_Réel.Nombre_Initialisation = 0
      U_Féminin_Réel.Nombre_Initialisation = 0
    Else
      ' The actual-count panel stays disabled for the list named CAjouter.
      U_Réel.Enabled = AEquipes.AClub <> CAjouter
      U_Masculin_Réel.Nombre_Initialisation = AEquipes.ARéelMasculin
      U_Féminin_Réel.Nombre_Initialisation = AEquipes.ARéelFéminin
    End If

    'Saisie
    Dim lIndex As Boolean
    Dim lNomClub As String

    If AEquipe Is Nothing Then
      U_Saisie.Enabled = False
      U_Club.Texte_Initialisation = String.Empty
      U_Masculin.Nombre_Initialisation = 0
      U_Féminin.Nombre_Initialisation = 0
      U_NbGroupe.Nombre_Initialisation = 0
      lNomClub = String.Empty
    Else
      ' lIndex tells whether the edited team is already in the list; it drives the panel title and
      ' whether deletion is allowed.
      lIndex = AEquipes.IndexOf(AEquipe) >= 0
      lNomClub = AEquipes.AClub

      ' The CAjouter name is shown as an empty club name, so a new one can be typed.
      lNomClub = If(lNomClub = CAjouter, String.Empty, lNomClub)

      U_Club.Texte_Initialisation = lNomClub

      With U_Saisie
        .Text = If(lIndex, "Modification engagement", "Saisie engagement")
        .Enabled = True
      End With

      U_Supprimer_Club.Enabled = lIndex
      U_Masculin.Nombre_Initialisation = AEquipe.AMasculin
      U_Féminin.Nombre_Initialisation = AEquipe.AFéminin
      U_NbGroupe.Nombre_Initialisation = AEquipe.AGroupe
    End If

    'Combo SANS le CAjouter
    With U_Abrégé
      ' The combo is rebuilt on every refresh, with the store's keys passed to Club_Liste in
      ' sorted order.
      .Set_Combos = CNomClubs.Club_Liste(New SortedSet(Of String)(CChoix(EFenêtre.Préparation).Keys))

      'Texte
      .Set_Texte = lNomClub
    End With
  End Sub

  Private Sub SP_Positionnement()
    Dim lPossible, lGestion As Boolean
    Dim lENom As ClsListeEquipeClub = Nothing

    ' Both flags start at these defaults and are passed to PrésentModifier, which can change them.
    lPossible = True
    lGestion = False

    With U_Club
      .PrésentModifier(lPossible, lGestion)

      'Erreur de Nom si CClubs contient la saisi mais pas avec la même référence
      .Set_ColorText = lPossible AndAlso (Not lGestion OrElse (lGestion AndAlso (Not CChoix(EFenêtre.Préparation).TryGetValue(.Get_Texte, lENom) OrElse lENom Is AEquipes)))

      .PrésentColor(lPossible)
    End With

    'AEquipes peut être nothing
    Dim lTitre As String

    ' No club selected gives a disabled Ajouter; a club with teams whose name was validly edited
    ' offers Modifier Club; otherwise the count fields decide.
    If AEquipes Is Nothing Then
      lPossible = False
      lTitre = "Ajouter"
    ElseIf AEquipes.Count <> 0 AndAlso lPossible AndAlso lGestion Then
      lTitre = "Modifier" & SCRLF & "Club"
    Else
      Dim lAjouter As Boolean

      ' lGestion is passed to each count field's Modifier before it gates the button.
      U_Masculin.Modifier(lGestion)
      U_Féminin.Modifier(lGestion)
      U_NbGroupe.Modifier(lGestion)

      ' A zero total blocks the button: male 0 and female 0 disables it, while 0 and 1 allows it.
      lPossible = lPossible AndAlso U_Masculin.Get_Nombre + U_Féminin.Get_Nombre <> 0

      ' Ajouter et Suivant is offered for a team not yet in the list, Modifier for one already in
      ' it.
      lAjouter = AEquipes.IndexOf(AEquipe) < 0
      lTitre = If(lAjouter, "Ajouter" & SCRLF & "et Suivant", "Modifier")
    End If

    B_Ajouter_Club.Text = lTitre
    B_Ajouter_Club.Enabled = lPossible AndAlso lGestion

    'Réel
    lPossible = U_Club.Présent

    ' The count fields are editable only while the club field's Présent is True.
    U_Masculin.Enabled = lPossible
    U_Féminin.Enabled = lPossible
    U_NbGroupe.Enabled = lPossible

    ' Validating actual counts is allowed as soon as either field reports a change.
    B_Valider_Réel.Enabled = U_Masculin_Réel.Modifier OrElse U_Féminin_Réel.Modifier
  End Sub
#End Region
End Class
