''' <summary>
''' A dialog for editing club short names and their towns. ShowDialog hands over the caller's list,
''' and Load copies each entry into a working list and gathers every short name used by a team in
''' any season and site. The working list is shown sorted across two grids. Picking a row lets its
''' town be changed, or the entry be deleted when no team uses its name. The Valider button depends
''' on a comparison with the original list, the working list replaces the caller's list whatever the
''' dialog result, and a print action lays the names out two per line.
''' </summary>
Friend Class FSaisieNomsClub
#Region "Déclarations"
  Private Enum ELTri
    Abrégé
    Vill
    Présence
  End Enum
  '
  Private ANomClub As ClsNomClub
  ''' <summary>
  ''' Short names used by at least one team; they fill the Présence column and block deletion.
  ''' </summary>
  Private AUtilisé As SortedSet(Of String)
  ''' <summary>
  ''' AOrigine is only read, while AModifié holds separate copies, so town edits stay apart from the
  ''' caller's objects and can be compared with them.
  ''' </summary>
  Private AOrigine As List(Of ClsNomClub), AModifié As List(Of ClsNomClub)
  ''' <summary>
  ''' Base number of rows in the first grid; with CFormBounds.Delta_Height it gives the row where
  ''' U_ClubsB takes over.
  ''' </summary>
  Private Const CTaille As Integer = 38
  '
  Public ADimension As ClsFormTaille
#End Region
#Region "Interface Utilisateur"
  Public Overloads Function ShowDialog(ByRef vListeNom As List(Of ClsNomClub)) As DialogResult
    ADimension = New ClsFormTaille(Me)
    AOrigine = vListeNom
    ShowDialog = ADimension.ShowDialog(Me, V_Fond, B_Valider, B_Quitter, EFormatSize.Height, Nothing)
    ' Assigned after the dialog closes, whichever button closed it.
    vListeNom = AModifié
  End Function
  '
  Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    SP_Grille_Initialisation()
    With U_Nom
      .Texte_Initialisation = String.Empty
      .Enabled = False
    End With
    U_TriColumn.Tag_Enum(GetType(ELTri)) = ELTri.Abrégé
    AModifié = New List(Of ClsNomClub)
    For Each CNom As ClsNomClub In AOrigine
      ' New objects rather than the same references, so B_Modifier never alters AOrigine and
      ' SP_Positionnement can detect a change.
      AModifié.Add(New ClsNomClub(CNom.AAbrégé, CNom.AVille))
    Next CNom
    AUtilisé = New SortedSet(Of String)
    For Each CListeSite As ClsListeSites In CListeSaison.Values
      For Each CSite As ClsSite In CListeSite.Values
        For Each CEquipeListe As ClsEquipeListe In CSite
          For Each KNomClub As String In CEquipeListe.Keys
            AUtilisé.Add(KNomClub)
          Next KNomClub
        Next CEquipeListe
      Next CSite
    Next CListeSite
    SP_Affichage()
    SP_Positionnement()
    ADimension.SetFlag()
  End Sub
  '
  Private Sub U_Clubs_CellMouseUp(vMouseButtons As Boolean, vTagRow As Object) Handles U_ClubsA.CellKeys, U_ClubsB.CellKeys, U_ClubsA.CellMouseUp, U_ClubsB.CellMouseUp
    ' The row tag is the ClsNomClub that SP_Affichage passed to AddNewRow, so edits act directly
    ' on that working copy.
    ANomClub = vTagRow
    With U_Nom
      .Texte_Initialisation = ANomClub.AVille
      .Enabled = True
    End With
    SP_Affichage()
    SP_Positionnement()
  End Sub
  '
  Private Sub U_TriColumn_ChangeTexte() Handles U_TriColumn.ChangeTexte
    SP_Affichage()
  End Sub
  '
  Private Sub U_Nom_ChangeTexte() Handles U_Nom.ChangeTexte
    SP_Positionnement()
  End Sub
  '
  Private Sub B_Modifier_Click(sender As Object, e As EventArgs) Handles B_Modifier.Click
    Dim WVille As String = U_Nom.Get_Texte
    ' Changes the working copy in place. Re-initialising U_Nom with the same text makes it the new
    ' reference, so the field no longer counts as modified.
    ANomClub.AVille = WVille
    U_Nom.Texte_Initialisation = WVille
    SP_Affichage()
    SP_Positionnement()
  End Sub
  '
  Private Sub B_Supprimer_MouseUp(vMouseButtons As Boolean, vTagRow As Object) Handles B_Supprimer.MouseUp
    ' Reached only with an unused name, because SP_Positionnement enables this button only in that
    ' case.
    AModifié.Remove(ANomClub)
    ANomClub = Nothing
    With U_Nom
      .Clear()
      .Enabled = False
    End With
    SP_Affichage()
    SP_Positionnement()
  End Sub
  '
  Private Sub U_Edition_MouseUp(vMouseButtons As Boolean, vTagRow As Object) Handles U_Edition.MouseUp
    With New ClsImprimeListe(1)
      .Add(SP_Imprime_Liste(vMouseButtons))
      .Imprime()
    End With
  End Sub
#End Region
#Region "Supports"
  Private Sub SP_Grille_Initialisation()
    ' Split point between the two grids: with a zero delta, the first 38 entries go to U_ClubsA.
    Dim WTailleAdm As Integer = CTaille + CFormBounds.Delta_Height()
    Dim WColumns() As ClsColumn, WLeft As Integer
    '
    With U_ClubsA
      WColumns = New ClsColumn() {New ClsColumn("Abrégé", 100, False, True), New ClsColumn("Ville", 190, False, True), New ClsColumn("Présence", 77, False, True)}
      .Paramètres_Init(ADimension, WColumns, New ClsCache() {}, EGrille.Sélect, 19, SortOrder.None, False, True, True)
      .Column_Init(New ClsTriColumns(SortOrder.None, New Integer() {}), -1, WTailleAdm, ScrollBars.None, 0, -1, -1, True, False)
      .Column_Ajuste(2)
      ' U_ClubsB sits 20 pixels right of U_ClubsA, and the sort selector 10 pixels right of
      ' U_ClubsB.
      WLeft = (.Right + 20)
    End With
    '
    With U_ClubsB
      WColumns = New ClsColumn() {New ClsColumn("Abrégé", 100, False, True), New ClsColumn("Ville", 190, False, True), New ClsColumn("Présence", 75, False, True)}
      .Left = WLeft
      .Paramètres_Init(ADimension, WColumns, New ClsCache() {}, EGrille.Sélect, 19, SortOrder.None, False, True, True)
      .Column_Init(New ClsTriColumns(SortOrder.None, New Integer() {}), -1, WTailleAdm, ScrollBars.Vertical, 0, -1, -1, True, False)
      .Column_Ajuste(2)
      WLeft = (.Right + 10)
    End With
    U_TriColumn.Left = WLeft
  End Sub
  '
  Private Sub SP_Affichage()
    For Each CNomClub As ClsNomClub In AModifié
      ' Recomputed on each refresh, so Présence and the sort use current data.
      CNomClub.APrésence = AUtilisé.Contains(CNomClub.AAbrégé)
    Next CNomClub
    AModifié.Sort(New Comparaison_NomClub(U_TriColumn.Get_Enum(Of ELTri)))
    Dim WListeRow As New ClsListeRow(AModifié.Count)
    For Each CNomClub As ClsNomClub In AModifié
      ' The last argument marks the selected row, found by reference identity with ANomClub.
      With WListeRow.AddNewRow(3, CNomClub, CNomClub Is ANomClub)
        .Add(CNomClub.AAbrégé, KnownColor.Transparent, DataGridViewContentAlignment.BottomLeft)
        .Add(CNomClub.AVille, KnownColor.Transparent, DataGridViewContentAlignment.BottomLeft)
        .Add(If(CNomClub.APrésence, "Oui", String.Empty))
      End With
    Next CNomClub
    '
    Dim WTailleAdm As Integer = CTaille + CFormBounds.Delta_Height()
    ' With 50 entries and a split of 38, U_ClubsA gets rows 0–37 and U_ClubsB gets the 12 from
    ' index 38. With 30 entries, WMax2 is -8 and U_ClubsB receives Nothing.
    Dim WMax1 As Integer = Math.Min(WTailleAdm, WListeRow.Count)
    Dim WMax2 As Integer = (WListeRow.Count - WTailleAdm)
    U_ClubsA.Ecran_Affichage(If(WMax1 > 0, New ClsListeRow(WListeRow.GetRange(0, WMax1)), Nothing), 0, 0, EAffichage.SélectionDébut)
    U_ClubsB.Ecran_Affichage(If(WMax2 > 0, New ClsListeRow(WListeRow.GetRange(WTailleAdm, WMax2)), Nothing), 0, 0, EAffichage.SélectionDébut)
  End Sub
  '
  Private Sub SP_Positionnement()
    Dim WRemplit As Boolean = True, WModifié As Boolean = False, WMemoVal As Boolean
    With U_Nom
      Dim WVille As String = .Get_Texte()
      WMemoVal = False
      For Each CNomClub As ClsNomClub In AModifié
        ' WMemoVal becomes True when the typed town already belongs to some entry.
        If WVille = CNomClub.AVille Then
          WMemoVal = True : Exit For
        End If
      Next CNomClub
      .PrésentModifier(WRemplit, WModifié)
      ' The colour flag holds when the town is unique, or when it is filled in and unchanged.
      ' B_Modifier then needs the flag plus a change, so only a new, unique town can be applied.
      .Set_ColorText = (Not WMemoVal OrElse (WRemplit AndAlso Not WModifié))
    End With
    B_Modifier.Enabled = (U_Nom.Get_ColorText AndAlso WRemplit AndAlso WModifié)
    B_Supprimer.Enabled = ((ANomClub IsNot Nothing) AndAlso Not AUtilisé.Contains(ANomClub.AAbrégé))
    '
    For Each CNomClub As ClsNomClub In AOrigine
      Dim WAbrégé As String = CNomClub.AAbrégé, WVille As String = CNomClub.AVille
      WMemoVal = False
      For Each CNomClub2 As ClsNomClub In AModifié
        If WAbrégé = CNomClub2.AAbrégé AndAlso WVille = CNomClub2.AVille Then
          WMemoVal = True : Exit For
        End If
      Next CNomClub2
      If Not WMemoVal Then Exit For
    Next CNomClub
    B_Valider.Enabled = Not WMemoVal
  End Sub
#End Region
#Region "Impression"
  Private Function SP_Imprime_Liste(vButton As Boolean) As ClsImprimeCahier
    Dim WOrientationPortrait As Boolean
    Dim WLignesCP As Integer, WLignesSP As Integer, WFormat As Integer
    ' The button flag picks between two sets of lines per page and print format (84 or 104).
    If vButton Then
      WLignesCP = 42 : WLignesSP = 43 : WFormat = 84
    Else
      WLignesCP = 47 : WLignesSP = 47 : WFormat = 104
    End If
    '
    Dim WIndexP As Integer, WIndexL As Integer, WMaxL As Integer, WNbrLig As Integer, WModuloSplit As Integer, WSomme As Integer, WIndexD As Integer, WNbrPag As Integer, WNbrLigD As Integer, WNbrColonne As Integer
    Dim WLigne As ClsImprimeLigne
    '
    Dim WTitre As String = "Nom des clubs"
    Dim WNomClubA(1) As ClsNomClub, WNombre(1) As Integer
    Dim WListeNom As New List(Of ClsNomClub)(AModifié)
    WModuloSplit = (WLignesSP + SPC_Nombre_Page(WLignesSP, 10))
    '
    WMaxL = WListeNom.Count
    Dim WCahier As New ClsImprimeCahier(1, WFormat, WTitre, New ClsImprimePosition(New Double() {20, 175}), New ClsImprimePosition(New Double() {35, 0, 20, 50, 5, 20, 50}))
    ' Each printed line holds two names, hence twice the lines per page when sizing the sheet.
    Dim WFeuille As ClsImprimeFeuille = WCahier.NewFeuille(SPC_Nombre_Page(WMaxL, (WLignesCP * 2)))
    Dim WImprimePage As New ClsImprimePage(WModuloSplit)
    While (WIndexL < WMaxL)
      If (WNbrPag <= 0) Then
        WNbrPag = If(WOrientationPortrait, WLignesSP, WLignesCP)
        WNbrLigD = 0
        WImprimePage = WFeuille.AddPage(SP_Imprime_Liste_Entête(WModuloSplit, WTitre, WOrientationPortrait))
      End If
      ' Takes at most two names for each line left on the page.
      Dim WListeNomD As List(Of ClsNomClub) = WListeNom.GetRange(WIndexL, Math.Min(WMaxL - WIndexL, (WNbrPag * 2)))
      WNbrLig = WListeNomD.Count()
      WSomme = 0
      ' Splits the chunk into two columns: WNombre(0) is the end of the first column and
      ' WNombre(1) the cumulative end of the second.
      For WIndexD = 0 To WNombre.Length - 1
        WNbrColonne = SPC_Nombre_Page(WNbrLig, 2 - WIndexD)
        WNombre(WIndexD) = WNbrColonne + WSomme
        WNbrLig -= WNbrColonne : WSomme += WNbrColonne
      Next WIndexD
      '
      For WIndexP = 0 To WNombre(0) - 1
        WImprimePage.AddSéparateur(WIndexP)
        For WIndexD = 0 To WNombre.Length - 1
          ' The second column starts at WNombre(0), so row P pairs name P with name P +
          ' WNombre(0).
          Dim WIndexC As Integer = If(WIndexD = 0, WIndexP, WIndexP + WNombre(WIndexD - 1))
          WNomClubA(WIndexD) = If(WIndexC < WNombre(WIndexD), WListeNomD(WIndexC), Nothing)
        Next WIndexD
        '
        WLigne = WImprimePage.NewLigne(6)
        For Each CNom As ClsNomClub In WNomClubA
          If (CNom IsNot Nothing) Then
            WLigne.Add(SNULL)
            WLigne.Add(CNom.AAbrégé, StringAlignment.Near, ECadre.Tout) : WLigne.Add(CNom.AVille, StringAlignment.Near, ECadre.Tout)
            WNbrLigD += 1
          End If
        Next CNom
        WNbrPag -= 1
      Next WIndexP
      ' Advances by the names actually printed, so the next chunk starts right after them.
      WIndexL += WNbrLigD
    End While
    Return WCahier
  End Function
  '
  Private Function SP_Imprime_Liste_Entête(vNombre As Integer, vTitre As String, ByRef vPage As Boolean) As ClsImprimePage
    ' Page capacity is the header lines plus the data line count passed in.
    SP_Imprime_Liste_Entête = New ClsImprimePage(7 + vNombre)
    SP_Imprime_Liste_Entête.AddTitre(vTitre, vPage, 1)
    With SP_Imprime_Liste_Entête.NewLigne(6)
      ' Two repeats of three cells match the two columns of names of the data lines.
      For WIndex As Integer = 0 To 1
        .Add(SNULL) : .Add("Abrégé") : .Add("Ville")
      Next WIndex
    End With
    SP_Imprime_Liste_Entête.AddSéparateur()
  End Function
#End Region
End Class
