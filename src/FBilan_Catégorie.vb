' Shows, for the U11, U9 and U7 categories, how many male, female and total players each club
' brought to each site, per season and overall, and exports the selected category as a CSV file or
' a printout. On load, SP_Calcul groups the sites of ModTables.CListeSaison by season and category
' and fills per-club integer lists. SP_Grille_Initialisation builds each grid's columns and
' three-level headers from the same grouping, SP_Affichage fills the grids and adds a Total row,
' and SP_Positionnement shows only the selected category's grid. All of them share one slot
' layout: slot 0 is blank, slots 1 to 3 hold the grand totals, then each site and each season
' total take four slots, a blank followed by M., F. and T. Changing the category or the player
' choice only redisplays the stored results, and the exports read back the grid rows and the same
' season grouping.
Partial Friend Class FBilan_Catégorie

    '    +---------------------------------+------+--------+--------+--------+-----+--------+--------+--------+
    '    |              Message            |      |   M.   |   F.   |   T.   |     |   M.   |   F.   |   T.   | x nombre de site
    '    |-----------+----------+----------|      |   x    |   x    |   x    |     |   x    |   x    |   x    |
    '    |   Site 1  |  Site 2  |  Site 3  | Total|  Théo  |  Théo  |  Théo  |Total|  Réel  |  Réel  |  Réel  |
    '--  +-----------+----------+----------+------+--------+--------+--------+-----+--------+--------+--------+
    Private Const CColumnVisible As Integer = 29

    ''' <summary>
    ''' One entry per category, tying its grid to the seasons and per-club totals computed for it.
    ''' </summary>
    Private AListe As SortedList(Of ModEnumération.ECatégorie, ClsListeCatégorie)

    Private Class ClsListeCatégorie
        Public ACatégorie As ModEnumération.ECatégorie
        Public AEcran As UEcran
        ''' <summary>
        ''' One ClsCalcul per season that has at least one site of this category, in the order of
        ''' ModTables.CListeSaison.
        ''' </summary>
        Public ACalcul As List(Of ClsCalcul)
        ''' <summary>
        ''' Keyed by club name, so a club met at several sites and seasons shares one ClsRésultats.
        ''' </summary>
        Public ARésultats As SortedList(Of String, ClsRésultats)
        ''' <summary>
        ''' Length of every integer list in ARésultats: 5 plus four slots per site and per season
        ''' total; the default of 5 covers the leading blank and the grand totals when no site
        ''' exists.
        ''' </summary>
        Public ATaille As Integer

        Public Sub New(vCatégorie As ModEnumération.ECatégorie, vEcran As UEcran)
            Me.ACatégorie = vCatégorie
            Me.AEcran = vEcran
            Me.ACalcul = New List(Of ClsCalcul)
            Me.ARésultats = New SortedList(Of String, ClsRésultats)
            Me.ATaille = 5
        End Sub
    End Class

    ''' <summary>ClsCalcul hérite de SortedList(Of String, ClsSite)</summary>
    Private Class ClsCalcul
        Inherits SortedList(Of String, ClsSite)

        ''' <summary>
        ''' Season of the sites held; SP_Calcul replaces the Automne default when it creates the
        ''' instance.
        ''' </summary>
        Public ASaison As ModEnumération.ESaison

        Public Sub New()
            MyBase.New()
            Me.ASaison = ModEnumération.ESaison.Automne
        End Sub
    End Class

    ''' <summary>ClsRésultats hérite de SortedList(Of ELJoueurs, List(Of Integer))</summary>
    Private Class ClsRésultats
        Inherits SortedList(Of ELJoueurs, List(Of Integer))

        Public AClub As String

        ''' <summary>
        ''' Creates both player lists up front, each holding vCapacity zeros, so SP_Calcul and
        ''' SP_Affichage can add into any slot by index without growing the list.
        ''' </summary>
        Public Sub New(vClub As String, vCapacity As Integer)
            MyBase.New(2)
            Me.AClub = vClub
            Dim ALJoueurs As ELJoueurs
            For Each ALJoueurs In {ELJoueurs.Préparation, ELJoueurs.Présents}
                MyBase.Add(ALJoueurs, New List(Of Integer)(New Integer(vCapacity - 1) {}))
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Selects which tally is shown and exported: Préparation sums the team counts, Présents uses
    ''' the real counts recorded per club.
    ''' </summary>
    Private Enum ELJoueurs
        Préparation
        Présents
    End Enum

    Private Enum ELEdition
        Fichier_CSV
        Imprimer
    End Enum

    Public ADimension As ClsFormTaille

    ''' <summary>
    ''' ADimension must exist before Load runs, because Me_Load and SP_Grille_Initialisation use it;
    ''' opening the form through this overload sets it first.
    ''' </summary>
    Public Overloads Function ShowDialog() As DialogResult
        Me.ADimension = New ClsFormTaille(Me)
        Return Me.ADimension.ShowDialog(Me, Me.V_Fond, Nothing, Me.B_Quitter, ModBounds.EFormatSize.Normal, Nothing)
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.U_Catégorie.Tag_Enum(GetType(ModEnumération.ECatégorie)) = ModTables.CChoix.ACatégorie
        Me.U_Joueurs.Tag_Enum(GetType(ELJoueurs)) = ELJoueurs.Préparation
        Me.U_Edition.Tag_Enum = GetType(ELEdition)
        Me.AListe = New SortedList(Of ModEnumération.ECatégorie, ClsListeCatégorie) From
        {
        {ModEnumération.ECatégorie.U11, New ClsListeCatégorie(ModEnumération.ECatégorie.U11, Me.U_Equipes_U11)},
        {ModEnumération.ECatégorie.U9, New ClsListeCatégorie(ModEnumération.ECatégorie.U9, Me.U_Equipes_U9)},
        {ModEnumération.ECatégorie.U7, New ClsListeCatégorie(ModEnumération.ECatégorie.U7, Me.U_Equipes_U7)}
        }

        ' Order matters: SP_Calcul sets ACalcul and ATaille, which the column layout and the row
        ' fill both rely on, and positioning comes last so it works on filled grids.
        Call Me.SP_Calcul()
        Call Me.SP_Grille_Initialisation()
        Call Me.SP_Affichage()
        Call Me.SP_Positionnement()

        Call Me.ADimension.SetFlag()
    End Sub

    ''' <summary>
    ''' Redisplays the stored results for the new choice and switches the visible grid; nothing is
    ''' recomputed.
    ''' </summary>
    Private Sub U_ChangeTexte() Handles U_Joueurs.ChangeTexte, U_Catégorie.ChangeTexte
        Call Me.SP_Affichage()
        Call Me.SP_Positionnement()
    End Sub

    Private Sub U_Edition_MouseEnum(vMouseButtons As Boolean, vTagRow As Object) Handles U_Edition.MouseUp
        Dim AImprimeCahier As New ClsImprimeListe(1)

        ' Exports work on the ClsRésultats attached to the rows of the selected category's grid,
        ' as returned by Row_Liste.
        Dim AListRésultats As List(Of ClsRésultats) = Me.AListe(Me.U_Catégorie.Get_Enum(Of ModEnumération.ECatégorie)).AEcran.Row_Liste(Of ClsRésultats)(True)
        Dim AELEdition As ELEdition = CType(vTagRow, ELEdition)
        If AELEdition = ELEdition.Fichier_CSV Then
            ' The file is named after the category and the player choice, passed through
            ' CCartouche.Saison_Court, and written in ModTables.Répertoire_Image.
            Dim ANomFichier As String = Me.U_Catégorie.Get_Enum(Of ModEnumération.ECatégorie).ToString & " " & Me.U_Joueurs.Get_Enum(Of ELJoueurs).ToString
            Dim AFichier As ClsFichier = New ClsFichier(ModTables.Répertoire_Image, ModTables.CCartouche.Saison_Court(ANomFichier), "csv")
            Call AFichier.Ecriture_Fichier(Me, Me.SP_CSV_Bilan(AListRésultats), Me.U_Edition.Get_Bouton(ELEdition.Fichier_CSV))
        Else
            Call AImprimeCahier.Add(Me.SP_Imprime_Liste(vMouseButtons, AListRésultats))
        End If

        Call AImprimeCahier.Imprime()
    End Sub

    ''' <summary>
    ''' Gives each category's grid one column per slot plus a Clubs column: per group of four slots
    ''' a thin blank column then M., F. and T., so grid column n+1 shows slot n.
    ''' </summary>
    Private Sub SP_Grille_Initialisation()
        Dim AEspace As Boolean
        Dim AListeCatégorie As ClsListeCatégorie
        Dim ACalcul As ClsCalcul
        Dim ASite As ClsSite
        Dim AIndex As Integer, AIndexTotal As Integer
        Dim AListeColumn As List(Of ClsColumn), AListeCache As List(Of ClsCache)
        For Each AListeCatégorie In Me.AListe.Values
            AListeColumn = New List(Of ClsColumn) From
            {
             New ClsColumn("Clubs", 82, False, True)
            }
            ' (ATaille - 1) \ 4 groups: with one season of two sites ATaille is 17, so 16 \ 4 = 4
            ' groups (grand total, two sites, season total) and 17 columns in all.
            For AIndex = 0 To (AListeCatégorie.ATaille - 1) \ 4 - 1

                AEspace = AIndex > 0

                AListeColumn.AddRange(New ClsColumn() {
                  New ClsColumn(String.Empty, 2, False, True),
                  New ClsColumn("M.", 44, AEspace, True),
                  New ClsColumn("F.", 44, AEspace, True),
                  New ClsColumn("T.", 44, AEspace, True)})
            Next

            ' Column 2 is the grand-total M. column (Clubs, blank, M.), so the captions start
            ' there and each later block sits four columns further.
            AIndex = 2
            AListeCache = New List(Of ClsCache)({New ClsCache(0, AIndex, AIndex + 2, "Total général", 3, KnownColor.Control, StringAlignment.Center, StringAlignment.Center)})
            For Each ACalcul In AListeCatégorie.ACalcul

                ' The season's first site block starts four columns after the previous block;
                ' AIndexTotal keeps that column so the season caption can span all its sites and
                ' its total.
                AIndex += 4
                AIndexTotal = AIndex

                For Each ASite In ACalcul.Values
                    ' Each site gets its date and its town on header levels 1 and 2, both spanning
                    ' its M., F. and T. columns.
                    AListeCache.AddRange(New ClsCache() {
                                         New ClsCache(1, AIndex, AIndex + 2, ASite.ANomDate.ToString(ModTables.CDateLong), 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                         New ClsCache(2, AIndex, AIndex + 2, ASite.ANomVille, 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center)})
                    AIndex += 4
                Next

                ' After the sites, the season's total block gets a Total caption, and the level-0
                ' season caption spans from the first site to the end of that total.
                AListeCache.AddRange(New ClsCache() {
                                     New ClsCache(1, AIndex, AIndex + 2, "Total", 2, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                                     New ClsCache(0, AIndexTotal, AIndex + 2, ACalcul.ASaison.ToString, 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center)})
            Next

            With AListeCatégorie.AEcran
                Call .Paramètres_Init(Me.ADimension, AListeColumn.ToArray, AListeCache.ToArray, ModEcran.EGrille.Normal, 19, SortOrder.None, False, True, True)
                .Column_HeaderAlignment(New Integer(0) {}) = DataGridViewContentAlignment.MiddleCenter
                Call .Column_Init(New ClsTriColumns(SortOrder.Ascending, New Integer() {}), 5, 34 + ModTables.CFormBounds.Delta_Height, ScrollBars.Both, 3, CColumnVisible, -1, True, False)
                Call .Column_Ajuste(1)
            End With
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds ACalcul, ATaille and ARésultats for each category; each club count is added three
    ''' times, to the grand total, to its site block and to its season total block.
    ''' </summary>
    Private Sub SP_Calcul()
        Dim ARésultats As ClsRésultats = Nothing
        Dim AListeCatégorie As ClsListeCatégorie
        Dim AListeSites As ClsListeSites
        Dim ACalcul As ClsCalcul
        Dim ASite As ClsSite
        Dim AClub As ClsListeEquipeClub, AEquipe As ClsEquipe
        Dim ACatégorie As ModEnumération.ECatégorie
        Dim AIndex As Integer, ACumul As Integer, ATaille As Integer
        Dim AMasculin As Integer, AFéminin As Integer
        Dim ADictionnaire As SortedList(Of String, ClsRésultats)
        Dim AClef As String

        For Each AListeCatégorie In Me.AListe.Values

            AListeCatégorie.ACalcul = New List(Of ClsCalcul)

            ACatégorie = AListeCatégorie.ACatégorie
            For Each AListeSites In ModTables.CListeSaison.Values
                ACalcul = New ClsCalcul With {.ASaison = AListeSites.ASaison}
                For Each ASite In AListeSites.Values
                    ' Sites are keyed by AName within the season; only those of this category are
                    ' kept, and a season with none is dropped.
                    If ASite.ACatégorie = ACatégorie Then Call ACalcul.Add(ASite.AName, ASite)
                Next
                If ACalcul.Count <> 0 Then Call AListeCatégorie.ACalcul.Add(ACalcul)
            Next
            ATaille = 5
            For Each ACalcul In AListeCatégorie.ACalcul

                ' Each site and the season total take four slots. Example: seasons with 2 and 3
                ' sites give 5 + 12 + 16 = 33 slots.
                ATaille += (ACalcul.Count + 1) * 4
            Next
            AListeCatégorie.ATaille = ATaille

            ADictionnaire = New SortedList(Of String, ClsRésultats)
            AListeCatégorie.ARésultats = ADictionnaire

            AIndex = 1
            ACumul = 0
            For Each ACalcul In AListeCatégorie.ACalcul
                ' AIndex is the slot before the first site's M. value, ACumul the slot before the
                ' season total. Example: a first season of 2 sites gives AIndex = 4 and ACumul =
                ' 12, so the sites use slots 5–7 and 9–11 and the total 13–15; the next season
                ' starts at AIndex = 16.
                AIndex = ACumul + 4
                ACumul = AIndex + ACalcul.Count * 4
                For Each ASite In ACalcul.Values
                    ' Clubs come from each site's Préparation window; the same club name across
                    ' sites and seasons adds into one ClsRésultats.
                    For Each AClub In ASite(ModEnumération.EFenêtre.Préparation).Values
                        AClef = AClub.AClub
                        If ADictionnaire.TryGetValue(AClef, ARésultats) = False Then
                            ARésultats = New ClsRésultats(AClef, ATaille)
                            ADictionnaire.Add(AClef, ARésultats)
                        End If
                        ' Présents uses the club's real counts, ARéelMasculin and ARéelFéminin.
                        AMasculin = AClub.ARéelMasculin
                        AFéminin = AClub.ARéelFéminin
                        With ARésultats(ELJoueurs.Présents)
                            .Item(1) += AMasculin
                            .Item(2) += AFéminin
                            .Item(3) += (AMasculin + AFéminin)
                            .Item(AIndex + 1) += AMasculin
                            .Item(AIndex + 2) += AFéminin
                            .Item(AIndex + 3) += (AMasculin + AFéminin)

                            .Item(ACumul + 1) += AMasculin
                            .Item(ACumul + 2) += AFéminin
                            .Item(ACumul + 3) += (AMasculin + AFéminin)
                        End With
                        ' Préparation instead sums AMasculin and AFéminin over the club's teams.
                        ' Example: teams of 3/1 and 2/2 add 5, 3 and 8 to slots 1–3 and to the
                        ' matching site and season slots.
                        AMasculin = 0 : AFéminin = 0
                        For Each AEquipe In AClub
                            AMasculin += AEquipe.AMasculin
                            AFéminin += AEquipe.AFéminin
                        Next
                        With ARésultats(ELJoueurs.Préparation)
                            .Item(1) += AMasculin
                            .Item(2) += AFéminin
                            .Item(3) += (AMasculin + AFéminin)
                            .Item(AIndex + 1) += AMasculin
                            .Item(AIndex + 2) += AFéminin
                            .Item(AIndex + 3) += (AMasculin + AFéminin)

                            .Item(ACumul + 1) += AMasculin
                            .Item(ACumul + 2) += AFéminin
                            .Item(ACumul + 3) += (AMasculin + AFéminin)
                        End With
                    Next
                    ' Moves to the next site's block; ACumul stays until the next season.
                    AIndex += 4
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills every category's grid with one row per club from the selected tally, then a Total row
    ''' summing each slot over all clubs; blank slots are never added to in SP_Calcul, so they stay
    ''' zero.
    ''' </summary>
    Private Sub SP_Affichage()
        Dim AListeCatégorie As ClsListeCatégorie
        Dim ARésultats As ClsRésultats, ARésultatsTotal As ClsRésultats
        Dim AKey As ELJoueurs = Me.U_Joueurs.Get_Enum(Of ELJoueurs)
        Dim AIndex As Integer
        Dim ARow As ClsRow
        Dim AListeRow As ClsListeRow

        For Each AListeCatégorie In Me.AListe.Values
            ARésultatsTotal = New ClsRésultats("Total", AListeCatégorie.ATaille)
            AListeRow = New ClsListeRow(AListeCatégorie.ARésultats.Count + 1)
            For Each ARésultats In AListeCatégorie.ARésultats.Values
                ' The ClsRésultats is passed with the row so U_Edition_MouseEnum can read it back
                ' through Row_Liste(Of ClsRésultats).
                ARow = AListeRow.AddNewRow(ARésultats(AKey).Count + 1, ARésultats)
                ARow.Add(ARésultats.AClub, KnownColor.Transparent, DataGridViewContentAlignment.BottomLeft)
                For AIndex = 0 To ARésultats(AKey).Count - 1
                    ARow.Add(ARésultats(AKey)(AIndex))
                    ARésultatsTotal(AKey)(AIndex) += ARésultats(AKey)(AIndex)
                Next
            Next
            ARow = AListeRow.AddNewRow(ARésultatsTotal(AKey).Count + 1, ARésultatsTotal)
            Call ARow.Add("Total", KnownColor.Control)
            For AIndex = 0 To ARésultatsTotal(AKey).Count - 1
                Call ARow.Add(ARésultatsTotal(AKey)(AIndex), KnownColor.Control)
            Next
            Call AListeCatégorie.AEcran.Ecran_Affichage(AListeRow, 0, 1, ModEcran.EAffichage.SélectionDébut)
        Next
    End Sub

    Private Sub SP_Positionnement()
        Dim AListeCatégorie As ClsListeCatégorie
        Dim ACatégorie As ModEnumération.ECatégorie

        ACatégorie = Me.U_Catégorie.Get_Enum(Of ModEnumération.ECatégorie)

        For Each AListeCatégorie In Me.AListe.Values
            ' Only the selected category's grid is visible, and export is disabled when that
            ' category has no site at all.
            AListeCatégorie.AEcran.Visible = AListeCatégorie.ACatégorie = ACatégorie
        Next
        Me.U_Edition.Enabled = Me.AListe(ACatégorie).ACalcul.Count <> 0

    End Sub

    ''' <summary>
    ''' Builds one feuille per season. The season's site blocks plus its total block are cut into
    ''' chunks of at most five blocks, and each chunk is printed for all clubs with its own column
    ''' layout and header pages.
    ''' </summary>
    Private Function SP_Imprime_Liste(vButton As Boolean, vListe As List(Of ClsRésultats)) As ClsImprimeCahier
        Dim AEspace As Boolean
        Dim AKey As ELJoueurs = Me.U_Joueurs.Get_Enum(Of ELJoueurs)
        Dim AListeCalcul As List(Of ClsCalcul) = Me.AListe(Me.U_Catégorie.Get_Enum(Of ModEnumération.ECatégorie)).ACalcul
        Dim ACalcul As ClsCalcul
        Dim ARésultat As ClsRésultats
        Dim ListeInteger As List(Of Integer)
        Dim ACount As Integer, ANb As Integer, AIndex As Integer, AIndex2 As Integer
        Dim ALigneDossier As Integer
        Dim ARollover As Integer = 2
        Dim AIndexColumnInitiale As Integer, AIndexColumn As Integer
        Dim ADouble As List(Of Double)
        Dim AMax As Integer, AMaxDossiers As Integer, AMaxLignes As Integer
        Dim AFormatPage As Integer
        Dim AListeImprimeFeuille As List(Of ClsImprimeFeuille)
        Dim AImprimeFeuille As ClsImprimeFeuille
        Dim AImprimePage As ClsImprimePage
        Dim AImprimeLigne As ClsImprimeLigne
        Dim ACartouche As String, AImprimeCahier As ClsImprimeCahier
        Dim ATitre As String
        Dim ListeImprimePosition As List(Of ClsImprimePosition)
        Dim ANombreLignes As Integer

        ' vButton picks one of two sets of row limits and the page format handed to
        ' ClsImprimeCahier.
        Select Case vButton
            Case True
                AMaxLignes = 39
                AMaxDossiers = 41
                AFormatPage = 84
            Case False
                AMaxLignes = 45
                AMaxDossiers = 45
                AFormatPage = 104
        End Select
        ATitre = Me.U_Catégorie.Get_Enum(Of ModEnumération.ECatégorie).ToString & " " & Me.U_Joueurs.Get_Enum(Of ELJoueurs).ToString

        ' Entry 0 is a two-width layout; each chunk appends its own layout after it.
        ListeImprimePosition = New List(Of ClsImprimePosition) From {New ClsImprimePosition(New Double() {5, 200})}
        ANombreLignes = vListe.Count
        AListeImprimeFeuille = New List(Of ClsImprimeFeuille)(AListeCalcul.Count)
        For Each ACalcul In AListeCalcul

            AEspace = False

            AImprimeFeuille = New ClsImprimeFeuille(SPC_Nombre_Page(ANombreLignes, AMaxLignes))
            Call AListeImprimeFeuille.Add(AImprimeFeuille)

            ACount = ACalcul.Count
            ' ALigneDossier is the chunk's first block. Example: 7 sites give 8 blocks; chunks
            ' start at 0 and 5 and hold 5 and min(5, 8 - 5) = 3 blocks.
            For ALigneDossier = 0 To ACount Step 5
                AIndex = 0 : AIndex2 = 0 : ANb = 0

                ' The For bound was fixed at the site count before this reassignment, and VB does
                ' not evaluate it again; from here ACount is the block count of this chunk.
                ACount = Math.Min(5, ACalcul.Count + 1 - ALigneDossier)
                ' Widths: a left offset that centres the table within 210 (a 15-wide club column,
                ' then 31 per block, 1 + 3 × 10), then 15 for the clubs. Example: 5 blocks give 2
                ' + (210 - 170) \ 2 = 22.
                ADouble = New List(Of Double)(ACount * 4 + 2) From {2 + (210 - (15 + ACount * 31)) \ 2, 15}
                For AIndexColumnInitiale = 0 To ACount - 1
                    ADouble.AddRange(New Double() {1, 10, 10, 10})
                Next
                ListeImprimePosition.Add(New ClsImprimePosition(ADouble.ToArray))
                ACartouche = ModTables.CCartouche.Saison(ACalcul.ASaison.ToString() & " " & ATitre)

                AMax = AMaxDossiers + SPC_Nombre_Page(AMaxDossiers, 10)
                AImprimePage = New ClsImprimePage(AMax)
                For Each ARésultat In vListe
                    ListeInteger = ARésultat(AKey)

                    If AIndex <= 0 Then
                        ' A full page starts a new one with a header; AEspace is passed ByRef to
                        ' the header, so its value after that call chooses between AMaxDossiers
                        ' and AMaxLignes for the following pages.
                        AIndex = If(AEspace = True, AMaxDossiers, AMaxLignes)
                        AIndex2 = 0
                        AImprimePage = AImprimeFeuille.AddPage(Me.SP_Imprime_Liste_Entête(AMax, ACartouche, AEspace, AIndexColumn, ALigneDossier, ACount, ACalcul))
                    End If

                    ' Every row but the last gets the indexed separator; the last gets the plain
                    ' one.
                    If ANb < ANombreLignes - 1 Then AImprimePage.AddSéparateur(AIndex2) Else AImprimePage.AddSéparateur()
                    AImprimeLigne = AImprimePage.NewLigne(ADouble.Count)
                    AImprimeLigne.Add(ARésultat.AClub, StringAlignment.Near, ModEnumération.ECadre.Tout)

                    For AIndexColumnInitiale = 2 To ADouble.Count - 1
                        ' Width 1 marks a block's blank column. A value column c maps to slot c +
                        ' ARollover + ALigneDossier × 4: in the first season's first chunk, column
                        ' 3 gives slot 5, the first site's M.; the grand-total slots 1–3 are not
                        ' printed.
                        If ADouble(AIndexColumnInitiale) <> 1 Then
                            AImprimeLigne.Add(ListeInteger(AIndexColumnInitiale + ARollover + ALigneDossier * 4))
                        Else
                            AImprimeLigne.Add(ModTables.SNULL)
                        End If
                    Next

                    AIndex -= 1
                    AIndex2 += 1
                    ANb += 1
                Next
                ' AIndexColumn counts chunks over all seasons and is never reset, so the
                ' AIndexColumn + 1 passed to the header equals the index of this chunk's layout in
                ' ListeImprimePosition.
                AIndexColumn += 1
            Next

            ' Moves the slot mapping past this season's (sites + 1) × 4 slots, matching SP_Calcul.
            ARollover += (ACalcul.Count + 1) * 4

        Next

        AImprimeCahier = New ClsImprimeCahier(1, AFormatPage, ModTables.CCartouche.Saison_Court(ATitre), ListeImprimePosition.ToArray)
        AImprimeCahier.AddRange(AListeImprimeFeuille)
        Return AImprimeCahier
    End Function

    ''' <summary>
    ''' Returns a page with room for 11 + vNombre lines, holding a title, a Club line, a Total line
    ''' when needed, a date line and a town line for the chunk's real sites, and an M./F./T. line
    ''' for every block.
    ''' </summary>
    Private Function SP_Imprime_Liste_Entête(vNombre As Integer, vTitre As String, ByRef vPage As Boolean, vPosition As Integer, vIndex As Integer, vCount As Integer, vCalcul As ClsCalcul) As ClsImprimePage
        Dim AIndex As Integer, AIndexColonne As Integer
        Dim AImprimeLigne As ClsImprimeLigne
        Dim AImprimePage As New ClsImprimePage(11 + vNombre)
        Call AImprimePage.AddTitre(vTitre, vPage, vPosition + 1)
        AImprimeLigne = AImprimePage.NewLigne(1, False, -3)
        AImprimeLigne.Add("Club")
        ' AIndexColonne counts the real sites in the chunk; it is below vCount only when the chunk
        ' ends with the season total. Example: 7 sites, a chunk at 5 with 3 blocks gives min(2, 3)
        ' = 2, so the Total line is added.
        AIndexColonne = Math.Min(vCalcul.Count - vIndex, vCount)
        If AIndexColonne <> vCount Then
            AImprimeLigne = AImprimePage.NewLigne(2, False, -2)
            ' The blank skips the club cell, each site block's four cells and the total block's
            ' blank cell: 1 + (vCount - 1) × 4 + 1.
            AImprimeLigne.Add(ModTables.SNULL, 2 + (vCount - 1) * 4)
            AImprimeLigne.Add("Total", 3)
        End If
        AImprimeLigne = AImprimePage.NewLigne(1 + AIndexColonne * 2)
        AImprimeLigne.Add(ModTables.SNULL)
        For AIndex = 0 To AIndexColonne - 1
            AImprimeLigne.Add(ModTables.SNULL)
            ' vCalcul.Values is in site-name order, the same order SP_Calcul used to assign slots.
            AImprimeLigne.Add(vCalcul.Values(vIndex + AIndex).ANomDate, 3)
        Next

        AImprimeLigne = AImprimePage.NewLigne(1 + AIndexColonne * 2)
        AImprimeLigne.Add(ModTables.SNULL)
        For AIndex = 0 To AIndexColonne - 1
            AImprimeLigne.Add(ModTables.SNULL)
            AImprimeLigne.Add(vCalcul.Values(vIndex + AIndex).ANomVille, 3)
        Next

        AImprimeLigne = AImprimePage.NewLigne(1 + vCount * 4)
        AImprimeLigne.Add(ModTables.SNULL)
        For AIndex = 0 To vCount - 1
            AImprimeLigne.Add(ModTables.SNULL)
            AImprimeLigne.Add("M.")
            AImprimeLigne.Add("F.")
            AImprimeLigne.Add("T.")
        Next

        Call AImprimePage.AddSéparateur()
        Return AImprimePage
    End Function

    ''' <summary>
    ''' Writes four header lines matching the slot layout, then one line per row holding every slot
    ''' whose index is not a multiple of 4, which leaves out the blank slots.
    ''' </summary>
    Private Function SP_CSV_Bilan(vListe As List(Of ClsRésultats)) As String
        Dim AListeCalcul As List(Of ClsCalcul) = Me.AListe(Me.U_Catégorie.Get_Enum(Of ModEnumération.ECatégorie)).ACalcul
        Dim ACalcul As ClsCalcul, ASite As ClsSite
        Dim AResultat As ClsRésultats
        Dim AKey As ELJoueurs = Me.U_Joueurs.Get_Enum(Of ELJoueurs)
        Dim ListeInteger As List(Of Integer)
        ' Number of four-slot groups, used as a capacity; vListe must hold at least one row.
        Dim AIndex As Integer = (vListe(0)(AKey).Count - 1) \ 4
        Dim ACSV As String
        Dim Résultat As New ClsTable(vListe.Count + 5)

        With New ClsTable(AListeCalcul.Count + 1)
            Call .Add("Clubs;Total général;;")
            For Each ACalcul In AListeCalcul
                ' Season caption followed by empty cells, (sites + 1) × 3 cells in all: three per
                ' site and three for the season total.
                Call .Add(ACalcul.ASaison.ToString & New String(";"c, (ACalcul.Count + 1) * 3 - 1))
            Next
            ACSV = .JoinCSV(";")
        End With
        Call Résultat.Add(ACSV)

        With New ClsTable(AIndex)
            Call .Add(";;;")
            For Each ACalcul In AListeCalcul
                For Each ASite In ACalcul.Values
                    Call .Add(CStr(ASite.ANomDate) & ";;")
                Next
                Call .Add("Total;;")
            Next
            ACSV = .JoinCSV(";")
        End With
        Call Résultat.Add(ACSV)

        With New ClsTable(AIndex)
            Call .Add(";;;")
            For Each ACalcul In AListeCalcul
                For Each ASite In ACalcul.Values
                    Call .Add(ASite.ANomVille & ";;")
                Next
                Call .Add(";;")
            Next
            ACSV = .JoinCSV(";")
        End With
        Call Résultat.Add(ACSV)

        With New ClsTable(AIndex)
            Call .Add(";M.;F.;T.")
            For Each ACalcul In AListeCalcul
                For Each ASite In ACalcul.Values
                    Call .Add("M.;F.;T.")
                Next
                Call .Add("M.;F.;T.")
            Next
            ACSV = .JoinCSV(";")
        End With
        Call Résultat.Add(ACSV)

        For Each AResultat In vListe
            ListeInteger = AResultat(AKey)
            With New ClsTable(ListeInteger.Count - AIndex)
                Call .Add(AResultat.AClub)
                For AIndex = 0 To ListeInteger.Count - 1
                    ' Example: 17 slots give slots 1–3, 5–7, 9–11 and 13–15; slots 0, 4, 8, 12 and
                    ' 16 are skipped.
                    If AIndex Mod 4 <> 0 Then Call .Add(ListeInteger(AIndex))
                Next
                ACSV = .JoinCSV(";")
            End With
            Call Résultat.Add(ACSV)
        Next

        Call Résultat.Add(String.Empty)

        ACSV = Résultat.Join(SCRLF)

        Return ACSV
    End Function
End Class
