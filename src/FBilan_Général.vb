' Tallies boys, girls and distinct clubs per season, conference and category from CListeSaison,
' shows them in the U_Equipes grid, and exports the same figures to CSV or print. SP_Affichage
' fills a nested list of ClsBilanListe, one per grid row. It runs again whenever U_Joueurs
' switches between the teams' prepared counts and the clubs' real counts. The edition handler
' reads those ClsBilanListe objects back from the grid rows and hands them to SP_CSV_Bilan or
' SP_Imprime_Liste, which rebuild the row labels purely from the order the rows arrive in.
' ADimension is created in ShowDialog before Me_Load reads it.
Partial Friend Class FBilan_Général
#Region "Classes"
    Private Class ClsBilanListe ' Stockage par listes de saison (4) + 1 par stockage par listes de conférences par catégorie (4)
        Inherits List(Of ClsBilan)

        Public Sub New(vCapacity As Integer)
            MyBase.New(vCapacity)
        End Sub

        ''' <summary>
        ''' Adds the counts to the category slot and again to the last slot, so the last slot is the
        ''' row total across categories. For example, two calls for club "A" in category 0, with 3
        ''' boys and then 2 boys, leave slot 0 and the last slot each at 5 boys with a club count of
        ''' 1.
        ''' </summary>
        Public Sub Ajout(vCatégorie As ECatégorie, vMasculin As Integer, vFéminin As Integer, vClub As String)
            ' vCatégorie must point below the last slot, which holds the totals.
            Dim lBilan As ClsBilan = Item(vCatégorie)
            lBilan.AMasculin += vMasculin
            lBilan.AFéminin += vFéminin
            ' A club is stored once per slot, so the list's Count is the number of distinct clubs,
            ' not the number of calls.
            If Not lBilan.Contains(vClub) Then
                lBilan.Add(vClub)
            End If
            lBilan = Item(Count - 1)
            lBilan.AMasculin += vMasculin
            lBilan.AFéminin += vFéminin
            If Not lBilan.Contains(vClub) Then
                lBilan.Add(vClub)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' One cell group of the report: summed boys and girls, with the distinct club names held in
    ''' the list itself, so Count gives the club column.
    ''' </summary>
    Private Class ClsBilan
        Inherits List(Of String)
        Public AMasculin As Integer = 0
        Public AFéminin As Integer = 0
    End Class

    ''' <summary>
    ''' Values are used as the U_Edition button tags and come back as vTagRow in U_Edition_MouseUp.
    ''' </summary>
    Private Enum ELEdition
        Fichier_CSV
        Imprimer
    End Enum

    ''' <summary>
    ''' Préparation sums the boy and girl counts of each club's teams; Présents takes each club's
    ''' real counts instead.
    ''' </summary>
    Private Enum ELJoueurs
        Préparation
        Présents
    End Enum
#End Region
#Region "Attributs"
    Public ADimension As ClsFormTaille
#End Region
#Region "Méthodes Externes"
    ''' <summary>
    ''' Me_Load passes ADimension to the grid and calls SetFlag on it, so it is built here before
    ''' the base dialog loads the form.
    ''' </summary>
    Public Shadows Function ShowDialog() As DialogResult
        ADimension = New ClsFormTaille(Me)
        Return ADimension.ShowDialog(Me, V_Fond, Nothing, B_Quitter, EFormatSize.Normal, Nothing)
    End Function
#End Region
#Region "Evènements IHM"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The selector starts on prepared counts, and the grid is initialised before SP_Affichage
        ' fills it.
        U_Joueurs.Tag_Enum(GetType(ELJoueurs)) = ELJoueurs.Préparation
        U_Edition.Tag_Enum = GetType(ELEdition)
        SP_Grille_Initialisation()
        SP_Affichage()
        ADimension.SetFlag()
    End Sub

    Private Sub U_Joueurs_ChangeEnum() Handles U_Joueurs.ChangeTexte
        SP_Affichage()
    End Sub

    Private Sub U_Edition_MouseUp(vMouseButtons As Boolean, vTagRow As Object) Handles U_Edition.MouseUp
        Dim lImprimeListe As New ClsImprimeListe(1)
        ' Each grid row carries the ClsBilanListe it was built from, including the empty lists
        ' tagged to the block title rows, which the export routines count by position.
        Dim lListe As List(Of ClsBilanListe) = U_Equipes.Row_Liste(Of ClsBilanListe)(True)
        Select Case CType(vTagRow, ELEdition)
            Case ELEdition.Fichier_CSV
                Dim lNomEnum = U_Joueurs.Get_Enum(Of ELJoueurs).ToString
                ' The file name comes from the short season label of the current player mode, so
                ' the CSV name follows the selector.
                Dim lFichier = New ClsFichier(Répertoire_Image, CCartouche.Saison_Court(lNomEnum), "csv")
                lFichier.Ecriture_Fichier(Me, SP_CSV_Bilan(lListe), U_Edition.Get_Bouton(ELEdition.Fichier_CSV))
            Case Else
                lImprimeListe.Add(SP_Imprime_Liste(vMouseButtons, lListe))
        End Select
        lImprimeListe.Imprime()
    End Sub
#End Region
#Region "Spécifiques IHM"
    Private Sub SP_Grille_Initialisation()
        With U_Equipes
            ' Columns are the label plus, for each of the three categories and the total, a narrow
            ' spacer and four value columns, 21 in all. The season bands are placed six rows
            ' apart, matching one title row and five data rows per block.
            .Paramètres_Init(ADimension,
            New ClsColumn() {New ClsColumn("Conférence", 84, False, True), New ClsColumn(String.Empty, 2, False, True),
                             New ClsColumn("Masc.", 58, True, True), New ClsColumn("Fém.", 58, True, True), New ClsColumn("Total", 58, True, True), New ClsColumn("Club.", 58, True, True),
                             New ClsColumn(String.Empty, 2, False, True),
                             New ClsColumn("Masc.", 58, True, True), New ClsColumn("Fém.", 58, True, True), New ClsColumn("Total", 58, True, True), New ClsColumn("Club.", 58, True, True),
                             New ClsColumn(String.Empty, 2, False, True),
                             New ClsColumn("Masc.", 58, True, True), New ClsColumn("Fém.", 58, True, True), New ClsColumn("Total", 58, True, True), New ClsColumn("Club.", 58, True, True),
                             New ClsColumn(String.Empty, 2, False, True),
                             New ClsColumn("Masc.", 58, True, True), New ClsColumn("Fém.", 58, True, True), New ClsColumn("Total", 58, True, True), New ClsColumn("Club.", 58, True, True)},
            New ClsCache() {New ClsCache(0, 2, 5, "U11", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                            New ClsCache(0, 7, 10, "U9", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                            New ClsCache(0, 12, 15, "U7", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                            New ClsCache(0, 17, 20, "Total", 1, KnownColor.Control, StringAlignment.Center, StringAlignment.Center),
                            New ClsCache(2, 0, 20, ESaison.Automne.ToString, 1, KnownColor.Wheat, StringAlignment.Center, StringAlignment.Center),
                            New ClsCache(8, 0, 20, ESaison.Hiver.ToString, 1, KnownColor.Wheat, StringAlignment.Center, StringAlignment.Center),
                            New ClsCache(14, 0, 20, ESaison.Printemps.ToString, 1, KnownColor.Wheat, StringAlignment.Center, StringAlignment.Center),
                            New ClsCache(20, 0, 20, ESaison.Eté.ToString, 1, KnownColor.Wheat, StringAlignment.Center, StringAlignment.Center),
                            New ClsCache(26, 0, 20, "Total", 1, KnownColor.Wheat, StringAlignment.Center, StringAlignment.Center)},
            EGrille.Normal, 19, SortOrder.None, False, False, True)
            .Column_HeaderAlignment(New Integer(0) {}) = DataGridViewContentAlignment.MiddleCenter

            .Column_Init(New ClsTriColumns(SortOrder.None), -1, 37 + CFormBounds.Delta_Height(), ScrollBars.Vertical, 1, -1, -1, True, False)
            .Column_Ajuste(1)
        End With
    End Sub

    Private Sub SP_Affichage()
        ' True means the clubs' real counts are used instead of summing their teams.
        Dim lModeRéel = U_Joueurs.Get_Enum(Of ELJoueurs) = ELJoueurs.Présents
        Dim lSaison As ESaison, lConférence As EConférence, lCatégorie As ECatégorie
        Dim lMasculin As Integer, lFéminin As Integer, lClub As String
        ' Index CESaison.Count is the total block; inside each block, index CEConférence.Count is
        ' the total row, and each ClsBilanListe has one slot per category plus a total slot. The
        ' total block's inner list is indexed by season, so its season rows and its Total row
        ' share indices with the conference rows, which relies on the two counts being equal.
        Dim lListe As New List(Of List(Of ClsBilanListe))(CESaison.Count + 1)
        For lI = 0 To CESaison.Count
            Dim lListeParSaisons As New List(Of ClsBilanListe)(CEConférence.Count + 1)
            For lJ = 0 To CEConférence.Count
                Dim lBilan As New ClsBilanListe(CECatégorie.Count + 1)
                For lK = 0 To CECatégorie.Count
                    lBilan.Add(New ClsBilan)
                Next
                lListeParSaisons.Add(lBilan)
            Next
            lListe.Add(lListeParSaisons)
        Next
        For Each lListeSite In CListeSaison.Values
            For Each lSites In lListeSite.Values
                lSaison = lListeSite.ASaison
                lConférence = lSites.AConférence
                lCatégorie = lSites.ACatégorie
                ' Only the Préparation window of each site is read, in both modes; the mode only
                ' changes which counts are taken from its clubs.
                For Each lClubs In lSites(EFenêtre.Préparation).Values
                    lClub = lClubs.AClub
                    If lModeRéel Then
                        lMasculin = lClubs.ARéelMasculin
                        lFéminin = lClubs.ARéelFéminin
                    Else
                        lMasculin = 0
                        lFéminin = 0
                        For Each lEquipe In lClubs
                            lMasculin += lEquipe.AMasculin
                            lFéminin += lEquipe.AFéminin
                        Next
                    End If
                    ' Each club entry feeds four rows: its season and conference, its season
                    ' total, its season within the total block, and the grand total. Ajout also
                    ' adds the entry to both its category and the row total column, so 3 boys from
                    ' one club in Hiver raise eight cells by 3.
                    lListe(lSaison)(lConférence).Ajout(lCatégorie, lMasculin, lFéminin, lClub)
                    lListe(lSaison)(CEConférence.Count).Ajout(lCatégorie, lMasculin, lFéminin, lClub)
                    lListe(CESaison.Count)(lSaison).Ajout(lCatégorie, lMasculin, lFéminin, lClub)
                    lListe(CESaison.Count)(CESaison.Count).Ajout(lCatégorie, lMasculin, lFéminin, lClub)
                Next
            Next
        Next

        ' Capacity 30 is five blocks of one title row plus five data rows.
        Dim lListeRows As New ClsListeRow(30)
        Dim lRow As ClsRow
        For lI = 0 To lListe.Count - 1
            ' The title row is tagged with an empty ClsBilanListe so that every row yields a list
            ' when read back for export.
            lRow = lListeRows.AddNewRow(1, New ClsBilanListe(0))
            lRow.Add(If(lI = CESaison.Count, "Total", CType(lI, ESaison).ToString))
            For lJ = 0 To lListe(lI).Count - 1
                Dim lBilanListe = lListe(lI)(lJ)
                Dim lAlignement As DataGridViewContentAlignment
                Dim lBackColor As KnownColor
                Dim lLibellé As String
                If lJ = CEConférence.Count Then
                    lAlignement = DataGridViewContentAlignment.BottomCenter
                    lBackColor = KnownColor.Control
                    lLibellé = "Total"
                Else
                    lAlignement = DataGridViewContentAlignment.BottomLeft
                    lBackColor = KnownColor.Transparent
                    ' In the total block the rows stand for seasons, so the label uses ESaison
                    ' instead of EConférence.
                    lLibellé = If(lI = CESaison.Count, CType(lJ, ESaison).ToString, CType(lJ, EConférence).ToString)
                End If
                ' 21 cells: the label, then a spacer and four values for each of the four slots.
                lRow = lListeRows.AddNewRow(17 + 4, lBilanListe)
                lRow.Add(lLibellé, lBackColor, lAlignement)
                For Each lBilan In lBilanListe
                    ' Fills the narrow spacer column before each group of four values.
                    lRow.Add(0)
                    lRow.Add(lBilan.AMasculin, lBackColor)
                    lRow.Add(lBilan.AFéminin, lBackColor)
                    lRow.Add(lBilan.AMasculin + lBilan.AFéminin, lBackColor)
                    lRow.Add(lBilan.Count, lBackColor)
                Next
            Next
        Next

        U_Equipes.Ecran_Affichage(lListeRows, 0, 0, EAffichage.SélectionDébut)

    End Sub

    ''' <summary>
    ''' Rebuilds the printed table from the rows in grid order, using the same column layout as the
    ''' grid. lI and lJ both start at 0, so the first row taken is treated as a block title.
    ''' </summary>
    Private Function SP_Imprime_Liste(vButton As Boolean, vListe As List(Of ClsBilanListe)) As ClsImprimeCahier
        Dim tSaison As String = U_Joueurs.Get_Enum(Of ELJoueurs).ToString
        Dim tTitre = CCartouche.Saison(tSaison)
        tSaison = CCartouche.Saison_Court(tSaison)

        Dim lImprimeCahier = New ClsImprimeCahier(1, If(vButton, 148, 168), tSaison,
                                                  New ClsImprimePosition() {New ClsImprimePosition(10, 190),
                                                                            New ClsImprimePosition(17, 19, 1, 10, 10, 10, 10, 1, 10, 10, 10, 10, 1, 10, 10, 10, 10, 1, 10, 10, 10, 10)})
        Dim lImprimePage = lImprimeCahier.NewFeuille(1).AddPage(SP_Imprime_Liste_Entête(35, tTitre))
        Dim lLigne As ClsImprimeLigne

        Dim lI As Integer, lJ As Integer
        For Each lBilanListe As ClsBilanListe In vListe

            ' Rows come back in display order: one title row, then five rows per block. lJ = 5
            ' marks the end of a block, and lI numbers the blocks, with 4 labelled Total. Past its
            ' title lI is one ahead, so the rows of that Total block (lI = 5) are seasons.
            If lI = 0 OrElse lJ = CEConférence.Count + 1 Then
                ' The first block follows a separator under the header; each later block is
                ' preceded by a gap of three lines.
                If lI = 0 Then
                    lImprimePage.AddSéparateur()
                Else
                    lImprimePage.AddInterligne(3)
                End If
                lLigne = lImprimePage.NewLigne(1)
                lLigne.Add(If(lI = CESaison.Count, "Total", CType(lI, ESaison).ToString), 21)
                lI += 1
                lJ = 0
            Else
                lLigne = lImprimePage.NewLigne(1 + (lBilanListe.Count * 5))
                ' Trace: after the Automne title, lI is 1, rows with lJ 0 to 3 are conferences and
                ' lJ 4 is Total. The next row then has lJ 5 and becomes the Hiver title. After the
                ' fifth title lI is 5, so the rows that follow are labelled with seasons.
                lLigne.Add(If(lJ = CEConférence.Count, "Total", If(lI = CESaison.Count + 1, CType(lJ, ESaison).ToString, CType(lJ, EConférence).ToString)), If(lJ = CEConférence.Count, StringAlignment.Center, StringAlignment.Near), ECadre.Tout)
                For Each lBilan As ClsBilan In lBilanListe
                    lLigne.Add(SNULL)
                    lLigne.Add(lBilan.AMasculin)
                    lLigne.Add(lBilan.AFéminin)
                    lLigne.Add(lBilan.AMasculin + lBilan.AFéminin)
                    lLigne.Add(lBilan.Count)
                Next
                lJ += 1
            End If
        Next

        Return lImprimeCahier
    End Function

    Private Function SP_Imprime_Liste_Entête(vNombre As Integer, vTitre As String) As ClsImprimePage
        Dim lImprimePage As New ClsImprimePage(8 + vNombre)
        lImprimePage.AddTitre(vTitre, False, 1)
        Dim lLigne = lImprimePage.NewLigne(1, False, -2)
        lLigne.Add("Conférence")
        ' Nine cells: the empty label cell, then for each category and the total, a spacer and a
        ' name spanning four columns.
        lLigne = lImprimePage.NewLigne(9)
        lLigne.Add(SNULL)
        For Each lCatégorie As ClsEnum(Of ECatégorie) In CECatégorie.Values
            lLigne.Add(SNULL)
            lLigne.Add(lCatégorie.AString, 4)
        Next
        lLigne.Add(SNULL)
        lLigne.Add("Total", 4)
        lLigne = lImprimePage.NewLigne(21)
        lLigne.Add(SNULL)
        ' Runs CECatégorie.Count + 1 times so the total group gets its four headings too.
        For lI = 0 To CECatégorie.Count
            lLigne.Add(SNULL)
            lLigne.Add("Mas.")
            lLigne.Add("Fém.")
            lLigne.Add("Total")
            lLigne.Add("Club")
        Next
        Return lImprimePage
    End Function

    Private Function SP_CSV_Bilan(vListe As List(Of ClsBilanListe)) As String
        ' Capacity 32 is the two heading lines plus the 30 grid rows.
        Dim lTableau As New ClsTable(32)

        Dim lTable As New ClsTable(5)
        lTable.Add("Conférence")
        For Each lCatégorie As ClsEnum(Of ECatégorie) In CECatégorie.Values
            ' The three extra separators make each category name sit over its four value columns.
            lTable.Add(lCatégorie.AString & ";;;")
        Next
        lTable.Add("Total")
        Dim lTexte As String = lTable.JoinCSV(";")
        lTable = Nothing
        lTableau.Add(lTexte)

        lTable = New ClsTable(5)
        ' The empty first field sits under the Conférence heading.
        lTable.Add(String.Empty)
        For lK = 0 To CECatégorie.Count
            lTable.Add("Mas.;Fém.;Total;Club")
        Next
        lTexte = lTable.JoinCSV(";")
        lTable = Nothing
        lTableau.Add(lTexte)

        Dim lI As Integer, lJ As Integer
        For Each lBilanListe As ClsBilanListe In vListe

            ' Uses the same position tracking as SP_Imprime_Liste; a title row becomes a one-field
            ' line holding the season or Total.
            If lI = 0 OrElse lJ = CEConférence.Count + 1 Then
                lTableau.Add(If(lI = CESaison.Count, "Total", CType(lI, ESaison).ToString))
                lI += 1
                lJ = 0
            Else
                ' 17 fields: the label, then four values per slot, with no spacer columns, unlike
                ' the grid and the print.
                lTable = New ClsTable(17)
                lTable.Add(If(lJ = CEConférence.Count, "Total", If(lI = CESaison.Count + 1, CType(lJ, ESaison).ToString, CType(lJ, EConférence).ToString)))
                For Each lBilan As ClsBilan In lBilanListe
                    lTable.Add(lBilan.AMasculin)
                    lTable.Add(lBilan.AFéminin)
                    lTable.Add(lBilan.AMasculin + lBilan.AFéminin)
                    lTable.Add(lBilan.Count)
                Next
                lTexte = lTable.JoinCSV(";")
                lTable = Nothing
                lTableau.Add(lTexte)
                lJ += 1
            End If
        Next

        ' The block title lines carry a single field, so they are shorter than the data lines in
        ' the joined text.
        lTexte = lTableau.Join(SCRLF)
        lTableau = Nothing

        Return lTexte
    End Function

#End Region
End Class
