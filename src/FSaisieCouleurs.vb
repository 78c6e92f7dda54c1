''' <summary>
''' A modal dialog for editing a list of colours, one entry per ECouleurs role, by picking among all
''' known colours spread over three grids, while a preview panel and a small four-row grid show the
''' result. ShowDialog keeps the caller's list, Me_Load copies it into a working list, and each
''' pick, sort change or reset rewrites that working list and then refreshes the grids, the preview
''' and the Valider button. The caller's list is only read, as the baseline for deciding whether
''' anything changed, and the working list is handed back through the ByRef argument when the dialog
''' closes.
''' </summary>
Friend Class FSaisieCouleurs
    ''' <summary>
    ''' Sort key chosen in U_TriColumn; SP_Affichage_Couleur passes its value plus one to
    ''' ClsTriColumns, so Hexa (0) sorts on row column 1, the masked ARGB value, and Color (1) sorts
    ''' on column 2.
    ''' </summary>
    Private Enum ELTri
        Hexa
        Color
    End Enum

    ''' <summary>
    ''' Caller's list as received, never written here; SP_Positionnement compares the working list
    ''' against it.
    ''' </summary>
    Private AColorOrigine As List(Of Color)
    ''' <summary>
    ''' Working copy indexed by ECouleurs value, so its order must follow the order of that enum.
    ''' </summary>
    Private AColorModifié As List(Of Color)
    ''' <summary>
    ''' Added to CFormBounds.Delta_Height, this gives both the height passed to each colour grid and
    ''' the maximum number of colours placed in U_ColorA and in U_ColorB; with a zero delta each of
    ''' them holds up to 38 colours.
    ''' </summary>
    Private Const CTaille = 38
    Public ADimension As ClsFormTaille

    ''' <summary>
    ''' ADimension is created before showing, because the Load handler's grid setup passes it to
    ''' Paramètres_Init.
    ''' </summary>
    Public Shadows Function ShowDialog(ByRef vColors As List(Of Color)) As DialogResult
        ADimension = New ClsFormTaille(Me)
        AColorOrigine = vColors

        ShowDialog = ADimension.ShowDialog(Me, V_Fond, B_Valider, B_Quitter, ModBounds.EFormatSize.Height, Nothing)

        ' The working list is assigned whatever the dialog result, so the caller must check the
        ' result before using it.
        vColors = AColorModifié
    End Function

    ''' <summary>
    ''' The copy is made element by element so that edits never touch the caller's list, and it must
    ''' exist before the refreshes, which all read it; since nothing differs yet, Valider starts
    ''' disabled.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim lI As Integer

        SP_Grille_Initialisation()
        SP_Grille_Initialisation_Terrain()

        U_TriColumn.Tag_Enum(GetType(ELTri)) = ELTri.Hexa
        U_Couleurs.Tag_Enum(GetType(ECouleurs)) = ECouleurs.Arrière_Plan

        AColorModifié = New List(Of Color)
        For lI = 0 To AColorOrigine.Count - 1
            AColorModifié.Add(AColorOrigine(lI))
        Next lI

        Call SP_Affichage_Couleur()
        Call SP_Affichage_Terrain()
        Call SP_Positionnement()

        Call ADimension.SetFlag()
    End Sub

    ''' <summary>
    ''' Serves both mouse-up and key events of the three grids; the row tag is the ClsCouleur given
    ''' to AddNewRow, and its colour replaces the entry for the role currently selected in
    ''' U_Couleurs.
    ''' </summary>
    Private Sub U_Color_CellMouseUp(vMouseButtons As Boolean, vTagRow As Object) Handles U_ColorA.CellMouseUp, U_ColorB.CellMouseUp, U_ColorC.CellMouseUp, U_ColorA.CellKeys, U_ColorB.CellKeys, U_ColorC.CellKeys
        AColorModifié(U_Couleurs.Get_Enum(Of ECouleurs)) = CType(vTagRow, ClsCouleur).AColor
        Call SP_Affichage_Couleur()
        Call SP_Affichage_Terrain()
        Call SP_Positionnement()
    End Sub

    Private Sub U_TriColumn_ChangeTexte() Handles U_TriColumn.ChangeTexte
        Call SP_Affichage_Couleur()
    End Sub

    ''' <summary>
    ''' Switching roles rebuilds the grids so that the new role's current colour is the one marked
    ''' as selected.
    ''' </summary>
    Private Sub U_Couleurs_ChangeTexte() Handles U_Couleurs.ChangeTexte
        Call SP_Affichage_Couleur()
        Call SP_Positionnement()
    End Sub

    ''' <summary>
    ''' Resets to the default model: ClsTable splits CColors on "¹" into as many names as ECouleurs
    ''' has values, and each name is looked up in CCouleurs, so the order of those names sets which
    ''' role gets which colour.
    ''' </summary>
    Private Sub B_Défault_Click(sender As Object, e As EventArgs) Handles B_Défault.Click
        AColorModifié.Clear()

        With New ClsTable(CColors, "¹", System.Enum.GetValues(GetType(ECouleurs)).Length, "", "")
            Dim lColorsModel As String
            Dim lTbl As String()

            lTbl = .ToArray
            For Each lColorsModel In lTbl
                AColorModifié.Add(CCouleurs(lColorsModel).AColor)
            Next lColorsModel
        End With

        Call SP_Affichage_Couleur()
        Call SP_Affichage_Terrain()
        Call SP_Positionnement()
    End Sub

    Private Sub SP_Grille_Initialisation()
        Dim lW As Integer
        Dim lHeight As Integer
        Dim lColumns As ClsColumn()

        ' Same value SP_Affichage_Couleur uses as a row limit, so the grid height and the number
        ' of rows given to each grid stay in step.
        lHeight = CTaille + CFormBounds.Delta_Height
        lColumns = {New ClsColumn("Nom", 170, False, True),
                    New ClsColumn("Hex", 80, False, True),
                    New ClsColumn("Color", 152, False, True)}
        ' Each grid is placed 20 pixels right of the previous one and hides column 0; only
        ' U_ColorC gets a vertical scrollbar, since it receives all colours left over from the
        ' first two.
        With U_ColorA
            Call .Paramètres_Init(ADimension, lColumns, {}, ModEcran.EGrille.Sélect, 19, SortOrder.None, False, True, True)

            .Column_Visible({0}) = False
            Call .Column_Init(New ClsTriColumns(SortOrder.None, 1), -1, lHeight, ScrollBars.None, 0, -1, -1, True, False)
            Call .Column_Ajuste(3)
            lW = .Right + 20
        End With

        lColumns = {New ClsColumn("Nom", 170, False, True),
                    New ClsColumn("Hex", 80, False, True),
                    New ClsColumn("Color", 152, False, True)}
        With U_ColorB
            .Left = lW
            Call .Paramètres_Init(ADimension, lColumns, {}, ModEcran.EGrille.Sélect, 19, SortOrder.None, False, True, True)

            .Column_Visible({0}) = False
            Call .Column_Init(New ClsTriColumns(SortOrder.None, 1), -1, lHeight, ScrollBars.None, 0, -1, -1, True, False)
            Call .Column_Ajuste(3)
            lW = .Right + 20
        End With

        lColumns = {New ClsColumn("Nom", 170, False, True),
                    New ClsColumn("Hex", 80, False, True),
                    New ClsColumn("Color", 145, False, True)}
        With U_ColorC
            .Left = lW
            Call .Paramètres_Init(ADimension, lColumns, {}, ModEcran.EGrille.Sélect, 19, SortOrder.None, False, True, True)

            .Column_Visible({0}) = False
            Call .Column_Init(New ClsTriColumns(SortOrder.None, 1), -1, lHeight, ScrollBars.Vertical, 0, -1, -1, True, False)
            Call .Column_Ajuste(3)
            lW = .Right + 20
        End With

        ' The sort selector sits just right of the last grid.
        U_TriColumn.Left = lW
    End Sub

    Private Sub SP_Grille_Initialisation_Terrain()
        With V_Terrain
            Dim lColumn As DataGridViewColumn
            Dim lFnt As Font
            Dim lRowHeight As Integer
            Dim lColumnHeader As Integer
            Dim lWidthCol0 As Integer
            Dim lWidthCol1 As Integer
            Dim lPosition As Integer

            lFnt = New Font(CArial, 12.75)
            lWidthCol0 = 35
            lWidthCol1 = .Width - lWidthCol0 - 2
            ' The height minus the 2-pixel border and a 23-pixel header is split into four equal
            ' rows, and the remainder goes to the header so that rows and header fill the height
            ' exactly; a height of 127 gives 102 / 4 = 25 per row, remainder 2, so a 25-pixel
            ' header.
            lRowHeight = Math.DivRem(.Height - 2 - 23, 4, lColumnHeader)
            .ColumnHeadersHeight = 23 + lColumnHeader
            .RowTemplate.Height = lRowHeight
            .AllowUserToAddRows = False                    'N'autorise par l'utilisateur l'ajout de lignes
            .AllowUserToDeleteRows = False                 'N'autorise par l'utilisateur la suppression de lignes
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .BorderStyle = BorderStyle.Fixed3D            'Bordure de la Grille
            .CellBorderStyle = DataGridViewCellBorderStyle.Raised   'Bordure des Cellules
            .ClipboardCopyMode = DataGridViewClipboardCopyMode.Disable
            .MultiSelect = False                          'N'autoriser qu'une seule ligne de sélection
            .ReadOnly = True
            .ScrollBars = ScrollBars.None
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .ShowCellErrors = False                       'Ne pas afficher les erreurs lors de saisie automatique
            .ShowCellToolTips = False                     'pas d'affichage d'information complémentaire
            .ShowEditingIcon = False
            .ShowRowErrors = False                        'ne pas afficher le signe d'erreur à gauche de la ligne
            .StandardTab = True
            .TabStop = False
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Font = lFnt
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .ColumnHeadersDefaultCellStyle.Font = lFnt
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
            .Columns.Clear()  'Supprime les colonnes existantes
            lColumn = New DataGridViewTextBoxColumn
            lColumn.HeaderText = "Tr"
            lColumn.Width = lWidthCol0
            lColumn.Resizable = DataGridViewTriState.False
            lColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            lColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            lColumn.Visible = True
            .Columns.Add(lColumn)
            lColumn = New DataGridViewTextBoxColumn
            lColumn.HeaderText = "Terrain A"
            lColumn.Width = lWidthCol1
            lColumn.Resizable = DataGridViewTriState.False
            lColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            lColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            lColumn.Visible = True
            .Columns.Add(lColumn)
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .ColumnHeadersVisible = True
            .EnableHeadersVisualStyles = False
            .RowHeadersVisible = False
            ' Four rows, each showing two team names: row p shows teams 2p+1 and 2p+2, so row 0
            ' shows teams 1 and 2 and row 3 shows teams 7 and 8.
            .RowCount = 4
            .Rows(0).Selected = True   'Selectionne la premiere ligne

            For lPosition = 0 To .Rows.Count - 1
                .Item(0, lPosition).Value = lPosition + 1
                .Item(1, lPosition).Value = CNomEquipes.NomEquipe(lPosition * 2 + 1) + SCRLF + CNomEquipes.NomEquipe(lPosition * 2 + 2)
            Next

            ' Disabled because this grid only previews the grid colours and must not take clicks
            ' or focus.
            .Enabled = False
            ' This shrinks the grid to the exact content plus the 2-pixel border.
            ' Mono's GetColumnsWidth always gives 0, so the visible widths are summed here.
            .Size = New Size(.Columns.Cast(Of DataGridViewColumn).Where(Function(vColonne) vColonne.Visible).Sum(Function(vColonne) vColonne.Width) + 2, .ColumnHeadersHeight + .Rows.GetRowsHeight(DataGridViewElementStates.Visible) + 2)
        End With
    End Sub

    ''' <summary>
    ''' Builds one row per known colour, flags the rows whose colour equals the current role's
    ''' colour, sorts them by the chosen key and then splits them in order across the three grids.
    ''' </summary>
    Private Sub SP_Affichage_Couleur()
        Dim lSelect As Color
        Dim lColor As ClsCouleur
        Dim lListeRowColor As ClsListeRow
        Dim lHeight As Integer
        Dim lCount As Integer
        Dim lCountA As Integer
        Dim lCountB As Integer

        lSelect = AColorModifié(U_Couleurs.Get_Enum(Of ECouleurs))

        lListeRowColor = New ClsListeRow(CCouleurs.AKnownColor.Count)
        For Each lColor In CCouleurs.AKnownColor.Values   'L'ordre des valeurs correspond à l'ordre des clefs non triées
            With lListeRowColor.AddNewRow(3, lColor, lColor.AColor = lSelect)
                .Add(lColor.AColor.Name, KnownColor.Transparent, DataGridViewContentAlignment.BottomLeft)
                ' The mask drops the alpha byte, so the hex column holds and sorts on RGB only; an
                ' opaque red FFFF0000 gives FF0000.
                .Add(lColor.AColor.ToArgb And &HFFFFFF, lColor.Hexa)
                .Add(lColor.AColor.Name, lColor)
            End With
        Next lColor

        Call lListeRowColor.Sort(0, lListeRowColor.Count, New ClsTriColumns(U_TriColumn.Get_Enum(Of ELTri) + 1))

        lHeight = CTaille + CFormBounds.Delta_Height

        ' Fills U_ColorA first, then U_ColorB, and puts the remainder in U_ColorC; with a limit of
        ' 38 and 140 colours this gives 38, 38 and 64, and a grid whose count is zero receives
        ' Nothing.
        lCount = Math.Min(lHeight, lListeRowColor.Count)
        lCountA = Math.Min(lHeight, lListeRowColor.Count - lCount)
        lCountB = lListeRowColor.Count - (lCount + lCountA)

        Call U_ColorA.Ecran_Affichage(If(lCount > 0, New ClsListeRow(lListeRowColor.GetRange(0, lCount)), Nothing), 0, 0, ModEcran.EAffichage.SélectionDébut)
        Call U_ColorB.Ecran_Affichage(If(lCountA > 0, New ClsListeRow(lListeRowColor.GetRange(lCount, lCountA)), Nothing), 0, 0, ModEcran.EAffichage.SélectionDébut)
        Call U_ColorC.Ecran_Affichage(If(lCountB > 0, New ClsListeRow(lListeRowColor.GetRange(lCount + lCountA, lCountB)), Nothing), 0, 0, ModEcran.EAffichage.SélectionDébut)
    End Sub

    ''' <summary>
    ''' Pushes the working colours onto the preview panel, the scrolling control and the preview
    ''' grid, so what is shown always follows AColorModifié.
    ''' </summary>
    Private Sub SP_Affichage_Terrain()
        Dim lI As Integer

        V_Fond_Affichage.BackColor = AColorModifié(ECouleurs.Arrière_Plan)
        With U_Défilement
            .ValeurFond = AColorModifié(ECouleurs.Défilement_Fond)
            .Ecriture = AColorModifié(ECouleurs.Défilement_Ecriture)
        End With
        With V_Terrain
            .BackgroundColor = AColorModifié(ECouleurs.Grille_Fond)
            .GridColor = AColorModifié(ECouleurs.Grille_Ecriture)
            With .DefaultCellStyle
                .BackColor = AColorModifié(ECouleurs.Grille_Fond)
                .ForeColor = AColorModifié(ECouleurs.Grille_Ecriture)
                .SelectionBackColor = AColorModifié(ECouleurs.Sélection_Fond)
                .SelectionForeColor = AColorModifié(ECouleurs.Sélection_Ecriture)
            End With
            With .ColumnHeadersDefaultCellStyle
                .BackColor = AColorModifié(ECouleurs.Grille_Cadre)
                .ForeColor = AColorModifié(ECouleurs.Grille_Ecriture)
                ' Selection colours copy the normal ones so that headers look the same whether or
                ' not they are selected.
                .SelectionBackColor = .BackColor
                .SelectionForeColor = .ForeColor
            End With
            ' The number column is painted like the header frame, setting it apart from the
            ' team-name cells.
            For lI = 0 To .Rows.Count - 1
                With .Item(0, lI).Style
                    .BackColor = AColorModifié(ECouleurs.Grille_Cadre)
                    .ForeColor = AColorModifié(ECouleurs.Grille_Ecriture)
                    .SelectionBackColor = .BackColor
                    .SelectionForeColor = .ForeColor
                End With
            Next lI
        End With
    End Sub

    ''' <summary>
    ''' Valider is enabled only while at least one role differs from the caller's list, so resetting
    ''' every role to its first value disables it again; the loop indexes the caller's list by the
    ''' working list's length, so that list must hold at least as many entries.
    ''' </summary>
    Private Sub SP_Positionnement()
        Dim lI As Integer
        Dim lModification As Boolean

        For lI = 0 To AColorModifié.Count - 1
            If AColorOrigine(lI) <> AColorModifié(lI) Then
                lModification = True
                Exit For
            End If
        Next lI

        B_Valider.Enabled = lModification
    End Sub
End Class
