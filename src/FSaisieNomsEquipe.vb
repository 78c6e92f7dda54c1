' Lets the user rename a list of team names in a modal dialog, and shows which names the
' registered teams of a chosen season and site use. ShowDialog stores the caller's list, and the
' Load handler copies each name into a separate working list. Edits go only to those copies, so
' the original stays a reference for comparison. After each selection, sort or edit, SP_Affichage
' rebuilds three side-by-side grids from the working list, and SP_Positionnement then sets which
' buttons are enabled. A print routine lays the same names out four columns per page.
Imports System.Math

Partial Class FSaisieNomsEquipe
    ''' <summary>
    ''' Sort keys offered by U_TriColumn and passed to Comparaison_NomEquipe. Rang is also the order
    ''' that the sites' AIndexNom values index into.
    ''' </summary>
    Private Enum ELTri
        Rang
        Nom
        Utilisé
    End Enum

    ''' <summary>
    ''' Name picked in a grid. It points into AModifié, so a rename changes the working copy, and
    ''' SP_Affichage uses reference equality with it to keep that row selected after every rebuild.
    ''' </summary>
    Private ANomEquipe As ClsNomEquipe

    Private ASaison As List(Of ClsCombos)
    ''' <summary>
    ''' Caller's list. It is never edited here, and SP_Positionnement compares the working names
    ''' against it.
    ''' </summary>
    Private AOrigine As List(Of ClsNomEquipe)
    ''' <summary>
    ''' Working copies built in Me_Load and handed back to the caller when the dialog closes.
    ''' </summary>
    Private AModifié As List(Of ClsNomEquipe)

    ''' <summary>
    ''' Grid row height is this value plus CFormBounds.Delta_Height, and so is the number of rows
    ''' given to each of the first two grids.
    ''' </summary>
    Private Const CTaille As Integer = 38

    Public ADimension As ClsFormTaille

    ''' <summary>
    ''' ADimension must exist before Load runs, because the grid and combo set-up use it, so the
    ''' form has to be opened through this overload. The caller's reference is replaced by the
    ''' working list whichever button closed the dialog, so the caller must check the DialogResult
    ''' before keeping the changes.
    ''' </summary>
    Overloads Function ShowDialog(ByRef vListeNom As List(Of ClsNomEquipe)) As DialogResult
        ADimension = New ClsFormTaille(Me)
        AOrigine = vListeNom

        ShowDialog = ADimension.ShowDialog(Me, V_Fond, B_Valider, B_Quitter, EFormatSize.Height, Nothing)
        vListeNom = AModifié
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim vListeSites As ClsListeSites
        Dim vSite As ClsSite
        Dim vNomEquipe As ClsNomEquipe
        Dim vCombos As ClsCombos
        Dim vText As String

        SP_Grille_Initialisation()

        ' ASaison is filled in the order of CListeSaison.Values, but it is read by season number
        ' on loading and on each change of season. CListeSaison must therefore hold every ESaison
        ' in enum order, or the wrong site list is shown.
        ASaison = New List(Of ClsCombos)(CESaison.Count)
        ' U7 sites are left out. Each combo shows the category, conference and index, carries the
        ' site itself, and is numbered by its position in the season's list.
        For Each vListeSites In CListeSaison.Values
            vCombos = New ClsCombos(vListeSites.Count)
            For Each vSite In vListeSites.Values
                If vSite.ACatégorie <> ECatégorie.U7 Then
                    vText = vSite.ACatégorie.ToString & " " & vSite.AConférence.ToString & " " & vSite.AIndex
                    vCombos.Add(New ClsCombo(vSite, vText, vCombos.Count, vSite.AName))
                End If
            Next

            ASaison.Add(vCombos)
        Next

        U_TriColumn.Tag_Enum(GetType(ELTri)) = ELTri.Rang

        ' Both combos start from the values stored in CChoix. The site combo gets the site list of
        ' that starting season.
        U_Saison.Enum_Initialisation(ADimension, New ClsCombos(GetType(ESaison))) = CChoix.ASaison
        U_Site(ADimension, ASaison(U_Saison.Get_Nombre()), 2) = CChoix.AName

        With U_Nom
            .Texte_Initialisation = String.Empty
            .Enabled = False
        End With

        ' New objects, not shared references, so renames in the grids leave AOrigine untouched and
        ' SP_Positionnement can detect them.
        AModifié = New List(Of ClsNomEquipe)(AOrigine.Count)
        For Each vNomEquipe In AOrigine
            AModifié.Add(New ClsNomEquipe(vNomEquipe.ANom, vNomEquipe.ARang))
        Next

        SP_Affichage()
        SP_Positionnement()

        ADimension.SetFlag()
    End Sub

    ''' <summary>
    ''' Handles clicks and keys on all three grids. The row tag is the ClsNomEquipe that
    ''' SP_Affichage attached. The name box is enabled only here, so a name is always selected
    ''' before it can be edited.
    ''' </summary>
    Private Sub U_Noms_CellMouseUp(vMouseButtons As Boolean, vTagRow As Object) Handles U_NomsA.CellKeys, U_NomsB.CellKeys, U_NomsC.CellKeys, U_NomsA.CellMouseUp, U_NomsB.CellMouseUp, U_NomsC.CellMouseUp
        ANomEquipe = vTagRow
        With U_Nom
            .Texte_Initialisation = ANomEquipe.ANom

            .Enabled = True
        End With

        SP_Affichage()
        SP_Positionnement()
    End Sub

    Private Sub U_TriColumn_ChangeTexte() Handles U_TriColumn.ChangeTexte
        SP_Affichage()
    End Sub

    Private Sub U_Saison_ChangeTexte() Handles U_Saison.ChangeTexte
        ' After this swap, SP_Affichage looks up the U_Site text in the new season's sites and
        ' clears town and dates if it is not found there.
        U_Site.Set_Combos = ASaison(U_Saison.Get_Enum(Of ESaison)())

        SP_Affichage()
        SP_Positionnement()
    End Sub

    Private Sub U_Site_ChangeTexte() Handles U_Site.ChangeTexte
        SP_Affichage()
        SP_Positionnement()
    End Sub

    Private Sub U_Nom_ChangeTexte() Handles U_Nom.ChangeTexte
        ' Only the button states depend on the typed text, so the grids are not rebuilt on each
        ' keystroke.
        SP_Positionnement()
    End Sub

    Private Sub B_Modifier_Click(sender As Object, e As EventArgs) Handles B_Modifier.Click
        Dim vValeur As String

        ' Writes the typed name into the selected working copy and makes it the box's new starting
        ' text. The redraw then re-sorts with the new name.
        vValeur = U_Nom.Get_Texte()
        ANomEquipe.ANom = vValeur
        U_Nom.Texte_Initialisation = vValeur

        SP_Affichage()
        SP_Positionnement()
    End Sub

    ''' <summary>
    ''' The mouse-button flag picks between the two page layouts in SP_Imprime_Liste.
    ''' </summary>
    Private Sub U_Edition_MouseUp(vMouseButtons As Boolean, vTagRow As Object) Handles U_Edition.MouseUp
        Dim vImprime As ClsImprimeListe

        vImprime = New ClsImprimeListe(1)
        With vImprime
            .Add(SP_Imprime_Liste(vMouseButtons))
            .Imprime()
        End With
    End Sub

    Private Sub SP_Grille_Initialisation()
        Dim vColumns() As ClsColumn
        Dim vColumnsA() As ClsColumn
        Dim vColumnsB() As ClsColumn
        Dim vColumnsC() As ClsColumn
        Dim vTailleH As Integer
        Dim vLeft As Integer

        vTailleH = CTaille + CFormBounds.Delta_Height
        vColumnsA = New ClsColumn(2) {New ClsColumn("Rang", 50, False, True),
                                      New ClsColumn("Nom", 125, False, True),
                                      New ClsColumn("Utilisé", 62, False, True)}
        vColumns = vColumnsA

        With U_NomsA
            .Paramètres_Init(ADimension, vColumns, {}, EGrille.Sélect, 19, SortOrder.None, False, True, True)
            .Column_HeaderAlignment({0, 1}) = DataGridViewContentAlignment.MiddleCenter

            .Column_Init(New ClsTriColumns(SortOrder.None, {}), -1, vTailleH, ScrollBars.None, 0, -1, -1, True, False)
            .Column_Ajuste(3)

            ' Each grid is placed 20 px to the right of the previous one. Only the third grid gets
            ' a vertical scroll bar, because it receives every row beyond the first two grids'
            ' share.
            vLeft = .Right + 20
        End With

        vColumnsB = New ClsColumn(2) {New ClsColumn("Rang", 50, False, True),
                                      New ClsColumn("Nom", 125, False, True),
                                      New ClsColumn("Utilisé", 62, False, True)}
        vColumns = vColumnsB

        With U_NomsB
            .Left = vLeft
            .Paramètres_Init(ADimension, vColumns, {}, EGrille.Sélect, 19, SortOrder.None, False, True, True)
            .Column_HeaderAlignment({0, 1}) = DataGridViewContentAlignment.MiddleCenter

            .Column_Init(New ClsTriColumns(SortOrder.None, {}), -1, vTailleH, ScrollBars.None, 0, -1, -1, True, False)
            .Column_Ajuste(3)

            vLeft = .Right + 20
        End With

        vColumnsC = New ClsColumn(2) {New ClsColumn("Rang", 50, False, True),
                                      New ClsColumn("Nom", 125, False, True),
                                      New ClsColumn("Utilisé", 60, False, True)}
        vColumns = vColumnsC

        With U_NomsC
            .Left = vLeft
            .Paramètres_Init(ADimension, vColumns, {}, EGrille.Sélect, 19, SortOrder.None, False, True, True)
            .Column_HeaderAlignment({0, 1}) = DataGridViewContentAlignment.MiddleCenter

            .Column_Init(New ClsTriColumns(SortOrder.None, {}), -1, vTailleH, ScrollBars.Vertical, 0, -1, -1, True, False)
            .Column_Ajuste(3)
            vLeft = .Right + 10
        End With

        U_TriColumn.Left = vLeft
    End Sub

    Private Sub SP_Affichage()
        Dim vSaison As ESaison
        Dim vNomSite As String

        Dim vListeSaison As ClsListeSites
        Dim vSite As ClsSite

        Dim vListeClub As ClsListeEquipeClub
        Dim vEquipe As ClsEquipe

        Dim vNomEquipe As ClsNomEquipe

        Dim vAffichageA As Integer
        Dim vAffichageB As Integer
        Dim vAffichageC As Integer
        Dim vTailleH As Integer

        Dim vListeRow As ClsListeRow

        vSaison = U_Saison.Get_Enum(Of ESaison)()
        vNomSite = U_Site.Get_Texte(2)

        vSite = Nothing
        vListeSaison = Nothing

        '1 - tri de la liste d'origine
        AModifié.Sort(New Comparaison_NomEquipe(ELTri.Rang)) 'Tri original

        '2 - initialise Utilisé
        For Each vNomEquipe In AModifié
            vNomEquipe.AUtilisé = False
        Next

        '3 - si vNomSite existe : ajoute le tag Utilisé selon les noms du site
        If CListeSaison.TryGetValue(vSaison, vListeSaison) Then
            ' When the season exists but the site name does not, town and dates are cleared and no
            ' name is marked used. When the season itself is missing, town and dates keep their
            ' previous values.
            If vListeSaison.TryGetValue(vNomSite, vSite) Then
                U_Ville.Set_Texte = vSite.ANomVille
                U_Dates.Set_Date = vSite.ANomDate

                For Each vListeClub In vSite(EFenêtre.Inscription).Values
                    For Each vEquipe In vListeClub
                        If vEquipe.AIndexNom <> 0 Then
                            ' AIndexNom is a 1-based position in the rank-sorted list, which is
                            ' why the rank sort in step 1 must run first. A value of 0 means the
                            ' team has no name assigned.
                            AModifié(vEquipe.AIndexNom - 1).AUtilisé = True
                        End If
                    Next
                Next
            Else
                U_Ville.Clear()
                U_Dates.Clear()
            End If
        End If

        '4 - trie en fonction de U_TriColumn
        AModifié.Sort(New Comparaison_NomEquipe(U_TriColumn.Get_Enum(Of ELTri)()))
        vListeRow = New ClsListeRow(AModifié.Count)
        For Each vNomEquipe In AModifié
            ' The row tag is the working copy itself. The row is flagged selected when it is the
            ' same object as ANomEquipe.
            With vListeRow.AddNewRow(3, vNomEquipe, vNomEquipe Is ANomEquipe)
                .Add(vNomEquipe.ARang)
                .Add(vNomEquipe.ANom, KnownColor.Transparent, DataGridViewContentAlignment.BottomLeft)

                Dim vUtilisé As String

                vUtilisé = If(vNomEquipe.AUtilisé, "Oui", String.Empty)
                .Add(vUtilisé)
            End With
        Next

        '5 - affichage
        vTailleH = CTaille + CFormBounds.Delta_Height
        ' Example: with vTailleH at 40 and 100 names, A gets rows 0–39, B gets rows 40–79 and C
        ' gets the last 20. With 30 names, A gets all 30, and B and C are passed Nothing.
        vAffichageA = Min(vTailleH, vListeRow.Count)
        vAffichageB = Min(vTailleH, vListeRow.Count - vAffichageA)
        vAffichageC = vListeRow.Count - (vAffichageA + vAffichageB)

        U_NomsA.Ecran_Affichage(If(vAffichageA > 0, New ClsListeRow(vListeRow.GetRange(0, vAffichageA)), Nothing), 0, 0, EAffichage.SélectionDébut)
        U_NomsB.Ecran_Affichage(If(vAffichageB > 0, New ClsListeRow(vListeRow.GetRange(vAffichageA, vAffichageB)), Nothing), 0, 0, EAffichage.SélectionDébut)
        U_NomsC.Ecran_Affichage(If(vAffichageC > 0, New ClsListeRow(vListeRow.GetRange(vAffichageA + vAffichageB, vAffichageC)), Nothing), 0, 0, EAffichage.SélectionDébut)
    End Sub

    Private Sub SP_Positionnement()
        Dim vModifier As Boolean
        Dim vValider As Boolean
        Dim vPresent As Boolean
        Dim vNomEquipe As ClsNomEquipe

        vModifier = True
        vValider = False

        With U_Nom
            Dim vText As String

            vText = .Get_Texte()
            vPresent = False
            ' True when the typed text equals any working name, including the selected name itself
            ' while it is unchanged.
            For Each vNomEquipe In AModifié
                If vText = vNomEquipe.ANom Then
                    vPresent = True
                    Exit For
                End If
            Next

            .PrésentModifier(vModifier, vValider)
            ' With vValider True, ColorText reduces to "text matches no name". B_Modifier is
            ' therefore enabled only when vModifier and vValider are both True and the typed name
            ' is not already in the list.
            .Set_ColorText = Not vPresent OrElse (vModifier AndAlso Not vValider)
            B_Modifier.Enabled = If(Not .Get_ColorText() OrElse Not vModifier, False, vValider)
        End With

        ' B_Valider is enabled once any original name no longer appears among the working names,
        ' meaning at least one rename was kept. The search stops at the first missing name. If
        ' AOrigine is empty, vPresent keeps the value from the text check above.
        For Each vNomEquipe In AOrigine
            Dim vText As String

            vText = vNomEquipe.ANom

            vPresent = False
            For Each vModif As ClsNomEquipe In AModifié
                If vText = vModif.ANom Then
                    vPresent = True
                    Exit For
                End If
            Next
            If Not vPresent Then Exit For
        Next
        B_Valider.Enabled = Not vPresent
    End Sub

#Region "Impression"
    ''' <summary>
    ''' vButton picks the line counts and the format handed to the print book. vLigneMax and
    ''' vPageMax are the two per-page line counts, chosen by the vRelatif flag.
    ''' </summary>
    Private Function SP_Imprime_Liste(vButton As Boolean) As ClsImprimeCahier
        Dim vRelatif As Boolean

        Dim vNomEquipe As ClsNomEquipe

        Dim vTête As Integer

        Dim vPageMax As Integer
        Dim vLigneMax As Integer
        Dim vLigneID As Integer
        Dim vLigne As Integer
        Dim vLigneCol As Integer
        Dim vLigneTaille As Integer
        Dim vNombre As Integer
        Dim vPage As ClsImprimeLigne
        Dim vListe As List(Of ClsNomEquipe)

        Dim vLigneIDNom As Integer
        Dim vTailleNom As Integer
        Dim vRestant As Integer

        Dim vFormat As Integer
        Dim vTaille As Integer
        Dim vColumn() As ClsNomEquipe
        Dim vColumnIndex() As Integer

        Dim vTitre As String
        Dim vImprimeCahier As ClsImprimeCahier
        Dim vFeuille As ClsImprimeFeuille
        Dim vImprimePage As ClsImprimePage

        If vButton Then
            vLigneMax = 42
            vPageMax = 43
            vFormat = 84
        Else
            vLigneMax = 47
            vPageMax = 47
            vFormat = 104
        End If

        vTitre = "Nom des équipes"
        ReDim vColumn(3)
        ReDim vColumnIndex(3)

        vTailleNom = vPageMax + SPC_Nombre_Page(vPageMax, 10)
        vTaille = AModifié.Count

        vImprimeCahier = New ClsImprimeCahier(1, vFormat, vTitre,
                                               {New ClsImprimePosition({20, 180}),
                                                New ClsImprimePosition({20, 0, 10, 30, 5, 10, 30, 5, 10, 30, 5, 10, 30})})

        ' The sheet is sized for four columns of vLigneMax lines per page.
        vFeuille = vImprimeCahier.NewFeuille(SPC_Nombre_Page(vTaille, vLigneMax * vColumnIndex.Length))
        vImprimePage = New ClsImprimePage(vTailleNom)
        With vImprimeCahier
            ' Each pass fills what remains of the current page. When vRestant reaches 0, a new
            ' page is started, and its line count comes from the flag that the previous header
            ' left in vRelatif.
            Do While vLigneID < vTaille
                If vRestant <= 0 Then
                    vRestant = If(vRelatif, vPageMax, vLigneMax)
                    vLigneIDNom = 0
                    vImprimePage = vFeuille.AddPage(SP_Imprime_Liste_Entête(vTailleNom, vTitre, vRelatif, vColumnIndex.Length))
                End If

                ' Takes at most four names for each line still free on the page, or whatever is
                ' left of the list.
                vListe = AModifié.GetRange(vLigneID, Min(vTaille - vLigneID, vRestant * vColumnIndex.Length))

                vNombre = vListe.Count

                vTête = 0
                ' Splits the slice over the four columns. Each column takes SPC_Nombre_Page of the
                ' remaining names over the columns still to fill. vColumnIndex holds the running
                ' end index, so column c spans from vColumnIndex(c-1) up to vColumnIndex(c), and
                ' names read down one column before the next.
                For vCol = 0 To vColumnIndex.Length - 1
                    vLigneTaille = SPC_Nombre_Page(vNombre, vColumnIndex.Length - vCol)
                    vColumnIndex(vCol) = vLigneTaille + vTête
                    vNombre -= vLigneTaille
                    vTête += vLigneTaille
                Next
                ' The number of lines is the size of the first column. Cells past the end of a
                ' shorter column become Nothing and are skipped below.
                For vLigne = 0 To vColumnIndex(0) - 1
                    vImprimePage.AddSéparateur(vLigne)

                    For vCol = 0 To vColumnIndex.Length - 1
                        vLigneCol = If(vCol = 0, vLigne, vLigne + vColumnIndex(vCol - 1))
                        vColumn(vCol) = If(vLigneCol < vColumnIndex(vCol), vListe(vLigneCol), Nothing)
                    Next

                    vPage = vImprimePage.NewLigne(12)
                    For Each vNomEquipe In vColumn
                        If vNomEquipe IsNot Nothing Then
                            vPage.Add(SNULL)
                            vPage.Add(vNomEquipe.ARang)
                            vPage.Add(vNomEquipe.ANom, StringAlignment.Near, ECadre.Tout)

                            ' Counts the names printed on this page. vLigneID advances by this
                            ' count, and it is reset when a new page starts.
                            vLigneIDNom += 1
                        End If
                    Next
                    vRestant -= 1
                Next
                vLigneID += vLigneIDNom
            Loop
        End With

        Return vImprimeCahier
    End Function
    ''' <summary>
    ''' Builds a page with room for 7 plus vNombre lines: a title, a label row repeating blank, Rang
    ''' and Nom once per name column, and a separator. vPage is ByRef and handed to AddTitre, and
    ''' the caller uses its returned value to size the next page.
    ''' </summary>
    Private Function SP_Imprime_Liste_Entête(vNombre As Integer, vTitre As String, ByRef vPage As Boolean, vTaille As Integer) As ClsImprimePage
        Dim vTableI As Integer

        Dim vLigne As ClsImprimeLigne

        SP_Imprime_Liste_Entête = New ClsImprimePage(7 + vNombre)
        With SP_Imprime_Liste_Entête
            .AddTitre(vTitre, vPage, 1)
            vLigne = .NewLigne(12)
            With vLigne
                For vTableI = 0 To vTaille - 1
                    .Add(SNULL)
                    .Add("Rang")
                    .Add("Nom")
                Next
            End With
            .AddSéparateur()
        End With
    End Function
#End Region
End Class
