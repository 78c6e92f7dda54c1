' Builds a per-club head count for one season, shows it in a grid, and can export it as CSV or as
' printed pages. ShowDialog stores the season and creates the sizing helper that Load then uses to
' set up the selectors and the 17-column grid. SP_Affichage rebuilds every row from CListeSaison
' whenever the season or player-mode selector changes. Each club is held as a ClsClubRésultats of
' 15 integer slots: three per category starting at ACatégorie×4, and running totals at 12–14. The
' edition selector reads those objects back from the grid and hands them to SP_CSV_Bilan or
' SP_Imprime_Liste, which use AFormat to drop or blank the gap slots 3, 7 and 11.
Partial Friend Class FBilan_Saison

    ''' <summary>
    ''' Chooses where SP_Affichage takes its counts: Présents uses each club entry's real counts,
    ''' Préparation sums the planned counts of its teams. The value's name also goes into export
    ''' titles.
    ''' </summary>
    Private Enum ELJoueurs
        Préparation
        Présents
    End Enum

    ''' <summary>
    ''' These values are the tags of the U_Edition buttons; MouseUp treats Fichier_CSV as the CSV
    ''' export and any other value as printing.
    ''' </summary>
    Private Enum ELEdition
        Fichier_CSV
        Imprimer
    End Enum

    ''' <summary>
    ''' One row of results per club. Its integer slots are addressed by position, never by key, so
    ''' every instance must have the same length as the total row.
    ''' </summary>
    Private Class ClsClubRésultats
        Inherits List(Of Integer)

        Public AClub As String
        Public Sub New(vCapacity As Integer, vClub As String)
            MyBase.New(vCapacity)
            AClub = vClub
            ' The capacity argument alone leaves Count at 0; adding zeros makes every slot exist,
            ' so callers can use += on an index straight away.
            AddRange(New Integer(vCapacity - 1) {})
        End Sub
    End Class

    ''' <summary>
    ''' Only used by Load to preset the season selector; after that, the selector's value is what
    ''' SP_Affichage and the exports read.
    ''' </summary>
    Private ASaison As ModEnumération.ESaison
    ''' <summary>
    ''' Column layout shared by grid, print and CSV: entries from index 3 on line up with the 15
    ''' result slots (slot s at index s+3), and a value of 1 marks a gap slot.
    ''' </summary>
    Private AFormat As List(Of Integer)

    Public ADimension As ClsFormTaille

    ''' <summary>
    ''' Forms must be opened through this overload, because Load relies on ADimension and ASaison
    ''' being set here first.
    ''' </summary>
    Public Overloads Function ShowDialog(vSaison As ModEnumération.ESaison) As DialogResult
        ADimension = New ClsFormTaille(Me)
        ASaison = vSaison
        Return ADimension.ShowDialog(Me, V_Fond, Nothing, B_Quitter, EFormatSize.Normal, Nothing)
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        U_Saison.Tag_Enum = GetType(ModEnumération.ESaison)
        U_Saison.Set_Enum(ASaison)
        U_Joueurs.Tag_Enum = GetType(ELJoueurs)
        U_Joueurs.Set_Enum(ELJoueurs.Préparation)
        U_Edition.Tag_Enum = GetType(ELEdition)
        ' The grid columns must exist before the first SP_Affichage lays its 17-cell rows onto
        ' them.
        SP_Grille_Initialisation()
        SP_Affichage()
        ADimension.SetFlag()
    End Sub

    ''' <summary>
    ''' Either selector change recomputes everything from CListeSaison; no previous result is kept.
    ''' </summary>
    Private Sub U_ChangeTexte() Handles U_Saison.ChangeTexte, U_Joueurs.ChangeTexte
        SP_Affichage()
    End Sub

    Private Sub U_Edition_MouseUp(vMouseButtons As Boolean, vTagRow As Object) Handles U_Edition.MouseUp
        Dim arListe As List(Of ClsClubRésultats)
        Dim arImprime As New ClsImprimeListe(1)
        ' The exports work from the ClsClubRésultats objects that SP_Affichage passed with each
        ' row, not from the cell text.
        arListe = U_Equipes.Row_Liste(Of ClsClubRésultats)(True)
        Dim arTitre As String
        Select Case CType(vTagRow, ELEdition)
            Case ELEdition.Fichier_CSV
                ' The season and player-mode names together, e.g. "<season> Présents", give the
                ' title from which the file name is built.
                arTitre = U_Saison.Get_Enum(Of ModEnumération.ESaison).ToString & " " & U_Joueurs.Get_Enum(Of ELJoueurs).ToString
                Dim arFichier As New ClsFichier(ModTables.Répertoire_Image, ModTables.CCartouche.Saison_Court(arTitre), "csv")
                arFichier.Ecriture_Fichier(Me, Me.SP_CSV_Bilan(arListe), U_Edition.Get_Bouton(ELEdition.Fichier_CSV))
            Case Else
                ' The mouse-button flag selects one of the two page layouts in SP_Imprime_Liste.
                arImprime.Add(SP_Imprime_Liste(vMouseButtons, arListe))
        End Select
        arImprime.Imprime()
    End Sub

    Private Sub SP_Grille_Initialisation()
        ' 18 entries with 1 at positions 2, 6, 10 and 14, the same pattern used for the print
        ' column widths.
        AFormat = New List(Of Integer) From {2, 3, 1,
                                             4, 4, 4, 1,
                                             4, 4, 4, 1,
                                             4, 4, 4, 1,
                                             4, 4, 4}

        ClsFormTaille.EtatDettails = ModBounds.EDettails.Non
        With U_Equipes

            ' Grid column = slot + 2. Columns 1, 5, 9 and 13 are the 2-wide unlabelled ones,
            ' holding the spacer cell and gap slots 3, 7 and 11. The four ClsCache bands span
            ' columns 2–4, 6–8, 10–12 and 14–16.
            .Paramètres_Init(ADimension,
                             New ClsColumn() {New ClsColumn("Clubs", 88, False),
                                              New ClsColumn(String.Empty, 2, False),
                                              New ClsColumn("Masculin", 77),
                                              New ClsColumn("Féminin", 77),
                                              New ClsColumn("Total", 77),
                                              New ClsColumn(String.Empty, 2, False),
                                              New ClsColumn("Masculin", 77),
                                              New ClsColumn("Féminin", 77),
                                              New ClsColumn("Total", 77, True),
                                              New ClsColumn(String.Empty, 2, False),
                                              New ClsColumn("Masculin", 77),
                                              New ClsColumn("Féminin", 77),
                                              New ClsColumn("Total", 77, True),
                                              New ClsColumn(String.Empty, 2, False),
                                              New ClsColumn("Masculin", 77),
                                              New ClsColumn("Féminin", 77),
                                              New ClsColumn("Total", 77, True)},
                                                     New ClsCache() {New ClsCache(0, 2, 4, "U11", 1),
                                                                     New ClsCache(0, 6, 8, "U9", 1),
                                                                     New ClsCache(0, 10, 12, "U7", 1),
                                                                     New ClsCache(0, 14, 16, "Total", 1)},
                            EGrille.Sélect, 19)
            .Column_HeaderAlignment(New Integer() {0}) = DataGridViewContentAlignment.MiddleCenter
            .Column_Init(New ClsTriColumns(SortOrder.Ascending, 0, 1), , 37 + CFormBounds.Delta_Height, ScrollBars.Vertical, 1, , , True)
            .Column_Ajuste(1)
        End With

    End Sub

    ''' <summary>
    ''' Affichage des données des clubs pour une saison donnée
    ''' </summary>
    Private Sub SP_Affichage()
        Dim arSaison As ModEnumération.ESaison
        arSaison = U_Saison.Get_Enum(Of ModEnumération.ESaison)
        Dim arPrésents As Boolean
        arPrésents = (U_Joueurs.Get_Enum(Of ELJoueurs) = ELJoueurs.Présents)
        Dim arIndexCatégorie As Integer
        ' Keyed by club name, so a club seen on several sites or categories accumulates into one
        ' row, and rows come out ordered by name.
        Dim arListe As New SortedList(Of String, ClsClubRésultats)
        ' The total row's length (15) also sizes every club row created below.
        Dim arTotal As New ClsClubRésultats(15, "Total")
        Dim arMaxIndexConférence As Integer = arTotal.Count
        Dim arClubRow As ClsClubRésultats = Nothing
        Dim arIndexColonne As Integer

        Dim auMasculin As Integer
        Dim auFéminin As Integer

        Dim arRow As ClsRow
        Dim arListRow As ClsListeRow

        Dim arClubStr As String
        For Each arSite In CListeSaison.Item(arSaison).Values
            For Each arEquipeClub In arSite(ModEnumération.EFenêtre.Préparation).Values
                ' Présents takes the club's real counts directly; otherwise each team's counts are
                ' summed afresh for this club entry.
                If arPrésents Then
                    auMasculin = arEquipeClub.ARéelMasculin
                    auFéminin = arEquipeClub.ARéelFéminin
                Else
                    auMasculin = 0
                    auFéminin = 0
                    For Each arEquipe In arEquipeClub
                        auMasculin += arEquipe.AMasculin
                        auFéminin += arEquipe.AFéminin
                    Next
                End If
                arClubStr = arEquipeClub.AClub
                If Not arListe.TryGetValue(arClubStr, arClubRow) Then
                    arClubRow = New ClsClubRésultats(arMaxIndexConférence, arClubStr)
                    arListe.Add(arClubStr, arClubRow)
                End If

                ' Example: ACatégorie 1 gives base 4, so the category total lands in slot 6 (grid
                ' column 8, inside the second band), while the same counts are also added to the
                ' running totals in slots 12–14.
                arIndexCatégorie = arSite.ACatégorie * 4
                arClubRow(arIndexCatégorie + ModEnumération.ECSMSexe.Masculin) += auMasculin
                arClubRow(arIndexCatégorie + ModEnumération.ECSMSexe.Féminin) += auFéminin
                arClubRow(arIndexCatégorie + 2) += auMasculin + auFéminin

                arClubRow(12) += auMasculin
                arClubRow(13) += auFéminin
                arClubRow(14) += auMasculin + auFéminin

            Next

        Next

        ' One extra row is reserved for the total row appended after the clubs.
        arListRow = New ClsListeRow(arListe.Count + 1)

        For Each arClubRow In arListe.Values
            ' Each grid row is the club name, a 0 spacer, then the 15 slots, giving 17 cells. The
            ' total is built by summing finished club rows, so it equals the column sums.
            arRow = arListRow.AddNewRow(arClubRow.Count + 2, arClubRow)
            arRow.Add(arClubRow.AClub, KnownColor.Transparent, DataGridViewContentAlignment.BottomLeft)
            arRow.Add(0)
            For arIndexColonne = 0 To arClubRow.Count - 1
                arRow.Add(arClubRow(arIndexColonne))
                arTotal(arIndexColonne) += arClubRow(arIndexColonne)
            Next
        Next

        ' The total row is appended last and drawn with the Control background to set it apart
        ' from the clubs.
        arRow = arListRow.AddNewRow(arTotal.Count + 2, arTotal)
        arRow.Add("Total", KnownColor.Control)
        arRow.Add(0)
        For arIndexColonne = 0 To arTotal.Count - 1
            arRow.Add(arTotal(arIndexColonne), KnownColor.Control)
        Next

        U_Equipes.Ecran_Affichage(arListRow, 0, 1, EAffichage.SélectionDébut)

    End Sub

    Private Function SP_Imprime_Liste(vButton As Boolean, vListe As List(Of ClsClubRésultats)) As ClsImprimeCahier

        Dim arSélection As Boolean
        Dim arClub As ClsClubRésultats
        Dim arIndex As Integer
        Dim arCompteurLigne As Integer
        Dim arCompteurLigneSeparateur As Integer
        Dim arCompteurColonne As Integer

        Dim arImprimeLigne As ClsImprimeLigne
        Dim arNombreLigne As Integer
        Dim arSéparateur As Integer
        Dim arColonneSélect = New List(Of Boolean)(AFormat.Count)

        Dim arFormat As Integer

        ' Two page layouts: the flag sets lines per page, the count used after a page where
        ' arSélection is set, and the format value passed to ClsImprimeCahier.
        If vButton Then
            arNombreLigne = 40
            arSéparateur = 42
            arFormat = 84
        Else
            arNombreLigne = 46
            arSéparateur = 46
            arFormat = 104
        End If

        ' This gives one flag per result slot, so the indexes match arClub(arIndex) below. The flag
        ' count must equal the row's slot count.
        For arIndex = 3 To AFormat.Count - 1
            arColonneSélect.Add(AFormat(arIndex) <> 1)
        Next

        Dim arTitre = U_Saison.Get_Enum(Of ModEnumération.ESaison).ToString & " " & U_Joueurs.Get_Enum(Of ELJoueurs).ToString
        Dim arCartoucheLarge = ModTables.CCartouche.Saison(arTitre)
        Dim arCartoucheCourt = ModTables.CCartouche.Saison_Court(arTitre)

        Dim arNbLignes As Integer = arNombreLigne + ModSousProgrammes.SPC_Nombre_Page(arNombreLigne, 10)
        Dim arNbListe As Integer = vListe.Count

        ' The second width set follows AFormat's 18-entry pattern, with 1-wide entries at the gap
        ' positions.
        Dim arImprimeCahier As New ClsImprimeCahier(1, arFormat, arCartoucheCourt, New ClsImprimePosition() {New ClsImprimePosition(New Double() {10, 190}), New ClsImprimePosition(New Double() {20, 20, 1, 13, 13, 13, 1, 13, 13, 13, 1, 13, 13, 13, 1, 13, 13, 13})})

        ' The sheet is created for the number of pages needed to fit every club at arNombreLigne
        ' lines per page.
        Dim arImprimeFeuille As ClsImprimeFeuille = arImprimeCahier.NewFeuille(ModSousProgrammes.SPC_Nombre_Page(arNbListe, arNombreLigne))
        Dim arImprimePage As New ClsImprimePage(arNbLignes)

        For Each arClub In vListe
            ' arCompteurLigne starts at 0, so the first club opens the first page; each club then
            ' uses up one line. arSélection reaches the header builder by reference, and its value
            ' then picks arSéparateur or arNombreLigne for the pages that follow.
            If arCompteurLigne <= 0 Then
                arCompteurLigne = If(arSélection, arSéparateur, arNombreLigne)
                arCompteurColonne = 0
                arImprimePage = arImprimeFeuille.AddPage(SP_Imprime_Liste_Entête(arNbLignes, arCartoucheLarge, arSélection))
            End If
            ' Every club except the last gets a separator carrying its row position on the page;
            ' the last club gets the plain separator.
            If arCompteurLigneSeparateur < arNbListe - 1 Then
                arImprimePage.AddSéparateur(arCompteurColonne)
            Else
                arImprimePage.AddSéparateur()
            End If

            ' Same 17-cell shape as the grid row: name, blank, then the 15 slots.
            arImprimeLigne = arImprimePage.NewLigne(arClub.Count + 2)

            arImprimeLigne.Add(arClub.AClub, StringAlignment.Near, ModEnumération.ECadre.Tout)
            arImprimeLigne.Add(ModTables.SNULL)

            For arIndex = 0 To arClub.Count - 1
                ' Gap slots print as blanks, so the cells stay aligned under the header blocks.
                If arColonneSélect(arIndex) Then
                    arImprimeLigne.Add(arClub(arIndex))
                Else
                    arImprimeLigne.Add(ModTables.SNULL)
                End If
            Next
            arCompteurLigne -= 1
            arCompteurColonne += 1
            arCompteurLigneSeparateur += 1
        Next
        Return arImprimeCahier
    End Function

    Private Function SP_Imprime_Liste_Entête(vNombre As Integer, vTitre As String, ByRef vPage As Boolean) As ClsImprimePage
        ' Nine lines are added to the body size for the title and the three header lines.
        Dim arPage As New ClsImprimePage(vNombre + 9)
        arPage.AddTitre(vTitre, vPage, 1)


        Dim arLigne = arPage.NewLigne(1, False)
        arLigne.Add("Club")
        Dim arBloc As Integer

        ' One blank, then a blank plus a 3-wide name per category, then a blank plus a 3-wide
        ' "Total": with three categories that is 9 cells.
        arLigne = arPage.NewLigne(ModEnumération.CECatégorie.Count * 2 + 3)
        arLigne.Add(ModTables.SNULL)
        For Each arCat In ModEnumération.CECatégorie.Values
            arLigne.Add(ModTables.SNULL)
            arLigne.Add(arCat.AString, 3)
        Next
        arLigne.Add(ModTables.SNULL)
        arLigne.Add("Total", 3)
        ' The loop runs Count+1 times, the last block sitting under "Total"; with three categories
        ' the line has 17 cells, matching the data lines.
        arLigne = arPage.NewLigne((ModEnumération.CECatégorie.Count + 1) * 4 + 1)
        arLigne.Add(ModTables.SNULL)
        For arBloc = 0 To ModEnumération.CECatégorie.Count
            arLigne.Add(ModTables.SNULL)
            arLigne.Add("Mas.")
            arLigne.Add("Fém.")
            arLigne.Add("Total")
        Next
        arPage.AddSéparateur()
        Return arPage
    End Function

    Private Function SP_CSV_Bilan(vListe As List(Of ClsClubRésultats)) As String

        Dim arTableau As New ClsTable(vListe.Count + 4)
        Dim arLigne As New ClsTable(ModEnumération.CESaison.Count + 1)
        arLigne.Add("Clubs")
        For Each Cat In ModEnumération.CECatégorie.Values
            ' Joined with ";", a name such as "A" becomes "A;;;", so each heading fills one cell
            ' and two empty ones, spanning its three value columns.
            arLigne.Add(Cat.AString & ";;")
        Next
        arLigne.Add("Total;;")
        arTableau.Add(arLigne.JoinCSV(";"))
        arLigne = Nothing

        arLigne = New ClsTable((ModEnumération.CESaison.Count) * (ModEnumération.CEConférence.Count + 1) + 1)
        arLigne.Add(String.Empty)
        ' Count+1 blocks of three labels, the last one for the totals, with no gap columns, unlike
        ' the printed header.
        For arBloc = 0 To ModEnumération.CECatégorie.Count
            arLigne.Add("Mas.")
            arLigne.Add("Fém.")
            arLigne.Add("Total")
        Next
        arTableau.Add(arLigne.JoinCSV(";"))

        arLigne = Nothing
        Dim arIndex As Integer
        For Each arClub In vListe
            arLigne = New ClsTable(arClub.Count + 1)
            arLigne.Add(arClub.AClub)
            For arIndex = 0 To arClub.Count - 1
                ' Gap slots are skipped, so 15 slots give 12 values, which matches the 12 labels
                ' of the second header line.
                If AFormat(arIndex + 3) <> 1 Then
                    arLigne.Add(arClub(arIndex))
                End If
            Next
            arTableau.Add(arLigne.JoinCSV(";"))
            arLigne = Nothing
        Next
        ' The empty last entry makes the joined text end with one more line separator after the
        ' last club.
        arTableau.Add(String.Empty)
        SP_CSV_Bilan = arTableau.Join(ModTables.SCRLF)
        arTableau = Nothing
    End Function

End Class
