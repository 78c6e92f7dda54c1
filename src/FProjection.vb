' Shows a tournament's rounds in a full-window grid: each row is a round, the first two columns
' hold the round and another per-round value, and the remaining columns are the courts. ShowDialog
' receives a ClsSalle, sizes and opens the form through ClsFormTaille, and after the form closes
' writes the scrolling text and the selected row back into that ClsSalle. Load builds the grid,
' fills it from ClsSalle.ANomVille, and fits one shared font to every cell. Keys and the mouse
' wheel then move the selected round, change which name variant is shown, and change the font
' size.
Option Explicit On
Option Infer Off
Option Strict On

Friend Class FProjection
#Region "Variables"
    ''' <summary>
    ''' Starts True so that V_Terrain resizes raised while Load builds the grid are ignored; Load
    ''' clears it at the end, and V_Terrain_Resize also uses it as a re-entry guard.
    ''' </summary>
    Private AFlagTerrain As Boolean = True
    Private AState As Boolean
    ''' <summary>
    ''' Name variant currently offered for display; SP_Affichage_Choix cycles it, and its integer
    ''' value indexes APlanning.
    ''' </summary>
    Private AChoix As EChoixNom
    ''' <summary>
    ''' Width is the minimum column width, and the width of the first two columns before remainders
    ''' are added; height is the header height before the remainder from the row split is added.
    ''' </summary>
    Private AColRow As New Drawing.Size(40, 24)
    Private ASalle As ClsSalle
    ''' <summary>
    ''' Graphics from a throwaway label, used only by SP_emSize to measure text.
    ''' </summary>
    Private AGraphics As Drawing.Graphics
    Private AFontGrid As Drawing.Font
    Private AFormat As Drawing.StringFormat
    Public ADimension As ClsFormTaille
#End Region

#Region "Constructeur"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "Surcharge"
    ''' <summary>
    ''' Needs to be the way the form is opened, because Load and SP_Dimensionnement read ADimension,
    ''' which is only created here. vButton chooses between a full-screen size and a size that
    ''' leaves room for a button.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal vButton As Boolean, ByVal vSalle As ClsSalle) As DialogResult
        Me.ADimension = New ClsFormTaille(Me)
        AState = vButton
        ASalle = vSalle

        Dim vDialogResult As DialogResult = ADimension.ShowDialog(Me, V_Fond, Nothing, B_Quitter, If(AState, EFormatSize.MaxScreen, EFormatSize.MaxWithButton), Nothing)
        Dim vRow As Integer
        ' MultiSelect is off, so at most one row is selected; if none is, index 0 is stored.
        For Each vDataGridViewRow As DataGridViewRow In V_Terrain.SelectedRows()
            If vDataGridViewRow.Selected Then vRow = vDataGridViewRow.Index
        Next

        ' These are written back after the dialog closes, so reopening the form for the same
        ' ClsSalle restores the text and the round.
        ASalle.ADéfilement = V_Défilement.ValeurTexte
        ASalle.AIndex = vRow

        Return vDialogResult
    End Function
#End Region

#Region "Evènements"
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim vLabel As New Windows.Forms.Label

        ' Only this Graphics is used for measuring, so its rendering hints affect the sizes
        ' SP_emSize finds.
        AGraphics = vLabel.CreateGraphics()
        AGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        AGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

        ' Trailing spaces are counted, so the spaces SP_emSize puts around each value are included
        ' in the measured width.
        AFormat = New Drawing.StringFormat(Drawing.StringFormatFlags.MeasureTrailingSpaces) With
            {.Alignment = Drawing.StringAlignment.Center,
             .LineAlignment = Drawing.StringAlignment.Center}

        AFontGrid = New Drawing.Font(CArial, 10.0!)

        AChoix = EChoixNom.Nom

        Me.BackColor = CChoix.AProjection(ECouleurs.Arrière_Plan)
        Me.Text = "Rassemblement Mini-Basket du JALMELIA : " & CChoix.ACatégorie.ToString

        B_Quitter.ForeColor = CChoix.AProjection(ECouleurs.Grille_Cadre)

        ' Grid initialisation must come before SP_Affichage_Rassemblement, which relies on the
        ' columns existing and ends by fitting the font to the cells.
        Me.SP_Sommaire()
        Me.SP_Grille_Initialisation(ASalle)
        Me.SP_Affichage_Rassemblement()

        With V_Défilement
            .ValeurFond = CChoix.AProjection(ECouleurs.Défilement_Fond)
            .Ecriture = CChoix.AProjection(ECouleurs.Défilement_Ecriture)

            .ValeurTexte = ASalle.ADéfilement
        End With

        U_Logo.Valeur_Fond = CChoix.AProjection(ECouleurs.Arrière_Plan)

        ' From here on, V_Terrain resizes trigger relayout.
        AFlagTerrain = False
        ADimension.SetFlag()
    End Sub

    Private Sub Me_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        ' Scrolling the wheel toward the user (negative delta) moves to the next round; the other
        ' direction moves to the previous one.
        SP_Scroll = e.Delta < 0
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Starts False, so any key other than Ctrl+F1 hides the explanation panel, and Ctrl+F1
        ' toggles it.
        Dim vExplication As Boolean

        Select Case e.KeyCode
            Case Windows.Forms.Keys.F1
                If e.Control Then vExplication = Not V_Explication.Visible
            Case Windows.Forms.Keys.F2
                ' F2 shows the new variant only on the selected row, while F3 shows it on every
                ' row; both then refit the font to the new text.
                SP_Affichage_Choix(False)
                SP_Font = 0
            Case Windows.Forms.Keys.F3
                SP_Affichage_Choix(True)
                SP_Font = 0
            Case Windows.Forms.Keys.F4
                SP_Font = AFontGrid.Size + 0.25!
            Case Windows.Forms.Keys.F5
                SP_Font = AFontGrid.Size - 0.25!
            Case Windows.Forms.Keys.Up
                SP_Scroll = False
            Case Windows.Forms.Keys.Down
                SP_Scroll = True
        End Select

        ' Every key, including those handled above, is also passed to the scrolling-text control.
        V_Défilement.KeyDown(e.KeyCode)

        V_Explication.Visible = vExplication

        e.Handled = True
    End Sub

    Private Sub Me_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        V_Défilement.KeyPress(e.KeyChar)

        e.Handled = True
    End Sub

    Private Sub V_Terrain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles V_Terrain.Resize
        ' Setting V_Terrain.Size in SP_Dimensionnement raises Resize again, so the flag stops the
        ' handler from running recursively.
        If AFlagTerrain Then Return

        AFlagTerrain = True
        SP_Dimensionnement()
        SP_Font = 0
        AFlagTerrain = False
    End Sub
#End Region

#Region "Sous-programmes/Fonctions"
    Private Sub SP_Grille_Initialisation(ByVal vSalle As ClsSalle)
        SPC_Buffered(V_Terrain)
        With V_Terrain
            Dim vColumnStyle As Windows.Forms.DataGridViewCellStyle
            Dim vColumns As Generic.List(Of DataGridViewColumn)

            ' There are twelve columns in all; only the first ANbTerrain + 2 are shown. For
            ' example, ANbTerrain = 4 shows Tr, E. and Terrain A to Terrain D.
            Dim vHeaderText() As String = {"Tr", "E.", "Terrain A", "Terrain B", "Terrain C1", "Terrain D", "Terrain E", "Terrain F", "Terrain G", "Terrain H", "Terrain I1", "Terrain J"}
            vColumns = New Generic.List(Of DataGridViewColumn)(vHeaderText.Length)

            Dim vColumn As Windows.Forms.DataGridViewColumn
            For vRow As Integer = 0 To vHeaderText.Length - 1
                vColumn = New Windows.Forms.DataGridViewTextBoxColumn With
                    {.HeaderText = vHeaderText(vRow),
                     .MinimumWidth = Me.AColRow.Width,
                     .Resizable = Windows.Forms.DataGridViewTriState.False,
                     .SortMode = Windows.Forms.DataGridViewColumnSortMode.NotSortable,
                     .Visible = vRow < vSalle.ANbTerrain + 2}
                vColumn.HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter

                vColumns.Add(vColumn)
            Next

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False

            .BackgroundColor = CChoix.AProjection(ECouleurs.Grille_Fond)
            .GridColor = CChoix.AProjection(ECouleurs.Grille_Ecriture)

            .BorderStyle = Windows.Forms.BorderStyle.Fixed3D
            .CellBorderStyle = Windows.Forms.DataGridViewCellBorderStyle.Raised
            .ClipboardCopyMode = Windows.Forms.DataGridViewClipboardCopyMode.Disable
            .MultiSelect = False
            .ReadOnly = True
            .ScrollBars = Windows.Forms.ScrollBars.None
            .SelectionMode = Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            .ShowCellErrors = False
            .ShowCellToolTips = False
            .ShowEditingIcon = False
            .ShowRowErrors = False
            .StandardTab = True
            .TabStop = False

            With .DefaultCellStyle
                .Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                .Font = AFontGrid
                .BackColor = CChoix.AProjection(ECouleurs.Grille_Fond)
                .ForeColor = CChoix.AProjection(ECouleurs.Grille_Ecriture)
                .SelectionBackColor = CChoix.AProjection(ECouleurs.Sélection_Fond)
                .SelectionForeColor = CChoix.AProjection(ECouleurs.Sélection_Ecriture)
                .WrapMode = Windows.Forms.DataGridViewTriState.True
                .Padding = New Windows.Forms.Padding(0)
            End With

            ' Header style, where the selection colours equal the normal colours so headers never
            ' look selected.
            vColumnStyle = New Windows.Forms.DataGridViewCellStyle With
                {.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter,
                 .Font = AFontGrid,
                 .BackColor = CChoix.AProjection(ECouleurs.Grille_Cadre),
                 .ForeColor = CChoix.AProjection(ECouleurs.Grille_Ecriture)}

            With vColumnStyle
                .SelectionBackColor = .BackColor
                .SelectionForeColor = .ForeColor
                .WrapMode = Windows.Forms.DataGridViewTriState.False
                .Padding = New Windows.Forms.Padding(0)
            End With

            .Columns.Clear()
            .Columns.AddRange(vColumns.ToArray)

            .ColumnHeadersDefaultCellStyle = vColumnStyle

            .ColumnHeadersBorderStyle = Windows.Forms.DataGridViewHeaderBorderStyle.Raised
            .ColumnHeadersHeightSizeMode = Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .ColumnHeadersVisible = True
            .EnableHeadersVisualStyles = False

            .RowHeadersVisible = False

            ' Ten rows give SP_Dimensionnement its row count for the first layout;
            ' SP_Affichage_Rassemblement resets the count later.
            .RowCount = 10

            Me.SP_Dimensionnement()

            ' The grid is disabled so the user cannot click or select in it; the selection moves
            ' only through SP_Scroll.
            .Enabled = False
        End With
    End Sub

    Private Sub SP_Dimensionnement()
        With V_Terrain
            Dim vHeight As Integer
            Dim vRest As Integer
            ' This difference between ClsFormTaille's client height and the form's current client
            ' height is taken off the grid height before it is shared among rows.
            Dim vPadding As Integer = ADimension.AClientSize.Height - Me.ClientSize.Height
            Dim vLargeur As Integer
            Dim vNbColonne As Integer = .Columns.Count - 2
            Dim vWidthT As Integer

            ' The height is split so that exactly ten rows fill the grid, and the remainder goes
            ' to the header. For example, a height of 500 with no padding gives 500-2-24 = 474,
            ' which is 47 per row with 4 left over, so the header is 28 and the total is 28 + 470
            ' + 2 = 500.
            vHeight = Math.DivRem(.Height - 2 - AColRow.Height - vPadding, 10, vRest)
            .ColumnHeadersHeight = AColRow.Height + vRest
            .RowTemplate.Height = vHeight

            For Each vDataGridViewRow As DataGridViewRow In .Rows
                vDataGridViewRow.Height = vHeight
            Next

            vLargeur = Me.ClientSize.Width - 50
            ' The width share uses all ten court columns, hidden ones included, so with fewer
            ' courts the grid is narrower and centred. For example, with a usable width of 1000:
            ' (1000-2-80)/10 = 91 remainder 8, so columns 0 and 1 each get 44.
            vHeight = Math.DivRem(vLargeur - 2 - AColRow.Width * 2, vNbColonne, vRest)

            Dim vReste As Integer
            ' Half of the remainder goes to each of the first two columns, and an odd unit goes to
            ' column 1.
            vReste = Math.DivRem(vRest, 2, vRest)

            Dim vWidth As Integer
            For Each vDataGridViewColumn As Windows.Forms.DataGridViewColumn In .Columns
                Select Case vDataGridViewColumn.Index
                    Case 0
                        vWidth = AColRow.Width + vReste
                    Case 1
                        vWidth = AColRow.Width + vReste + vRest
                    Case Else
                        vWidth = vHeight
                End Select
                vDataGridViewColumn.Width = vWidth
            Next

            vHeight = .ColumnHeadersHeight + .Rows.GetRowsHeight(Windows.Forms.DataGridViewElementStates.Visible) + 2
            ' Mono's GetColumnsWidth always gives 0, so the visible widths are summed here.
            vWidthT = .Columns.Cast(Of DataGridViewColumn).Where(Function(vColonne) vColonne.Visible).Sum(Function(vColonne) vColonne.Width) + 2

            .Size = New Drawing.Size(vWidthT, vHeight)
            ' The grid is centred within vLargeur, measured from the logo's left edge.
            .Left = V_Logo_JALMELIA.Left + (vLargeur - .Width) \ 2

            V_Texte.Location = Drawing.Point.Add(.Location, New Drawing.Size(5, 5))
        End With
    End Sub

    ''' <summary>
    ''' True moves to the next round and False to the previous one. The selected row is kept one
    ''' line below the top displayed row, except at the very start, where the selection steps
    ''' between rows 0, 1 and 2 without scrolling.
    ''' </summary>
    Private WriteOnly Property SP_Scroll As Boolean
        Set(ByVal value As Boolean)
            With V_Terrain
                Dim vRow As DataGridViewRow
                Dim vFirst As Integer
                Dim vSelected As Integer
                Dim vSelectedRows As DataGridViewSelectedRowCollection

                vSelectedRows = .SelectedRows
                For Each vRow In vSelectedRows
                    If vRow.Selected Then
                        vRow.Selected = False
                        vSelected = vRow.Index
                    End If
                Next

                vFirst = .FirstDisplayedScrollingRowIndex

                If value Then
                    If vFirst <> 0 Then
                        ' The top row is capped at Count-10. With N data rows plus the 8 blank
                        ' rows, the top row stops at N-2, so the last data row (N-1) can still be
                        ' selected on the second line.
                        vFirst = Math.Min(.Rows.Count - 10, vFirst + 1)
                        vSelected = vFirst + 1
                    Else
                        If vSelected = 0 Then
                            vSelected = 1
                        Else
                            vFirst = Math.Max(0, Math.Min(.Rows.Count - 10, vFirst + 1))
                            vSelected = vFirst + 1
                        End If
                    End If
                Else
                    vFirst = Math.Max(0, vFirst - 1)
                    If vFirst <> 0 Then
                        vSelected = vFirst + 1
                    Else
                        ' When scrolling up back to the top, a selection on row 2 moves to row 1,
                        ' and any other selection moves to row 0.
                        If vSelected = 2 Then
                            vSelected = 1
                        Else
                            vSelected = 0
                        End If
                    End If
                End If

                .FirstDisplayedScrollingRowIndex = vFirst
                .Rows(vSelected).Selected = True
            End With
        End Set
    End Property

    Private Sub SP_Affichage_Rassemblement()
        With V_Terrain
            Dim vListeVille As Generic.List(Of ClsSalleClubVille)
            Dim vSalleVille As ClsSalleClubVille

            Dim vDataGridViewRow As DataGridViewRow
            Dim vDataGridViewCell As DataGridViewCell

            Dim vRow As Integer
            Dim vColumn As Integer
            Dim vColumnNumber As Integer

            .RowCount = ASalle.ANomVille.Count
            ' The column count is taken from the first round, so ANomVille must contain at least
            ' one row.
            vColumnNumber = ASalle.ANomVille(0).Count

            For vRow = 0 To .RowCount - 1
                vListeVille = ASalle.ANomVille(vRow)
                vDataGridViewRow = .Rows(vRow)

                For vColumn = 0 To vColumnNumber - 1
                    vSalleVille = vListeVille(vColumn)
                    vDataGridViewCell = vDataGridViewRow.Cells(vColumn)

                    ' The cells are first filled with variant 0; SP_Affichage_Choix replaces it
                    ' with other variants.
                    vDataGridViewCell.Value = vSalleVille.APlanning(0)

                    Select Case vColumn
                        Case 0, 1
                            With vDataGridViewCell.Style
                                .BackColor = CChoix.AProjection(ECouleurs.Grille_Cadre)
                                .ForeColor = CChoix.AProjection(ECouleurs.Grille_Ecriture)
                            End With
                    End Select
                Next
            Next

            ' Eight blank rows let the last rounds scroll up to the second line; they hold a space
            ' so SP_emSize has text to measure.
            .RowCount += 8

            ' After the loop above, vRow already equals the first blank row.
            For vRow = vRow To .RowCount - 1
                vDataGridViewRow = .Rows(vRow)

                For vColumn = 0 To vColumnNumber - 1
                    vDataGridViewRow.Cells(vColumn).Value = " "
                Next
            Next

            ' vColumn temporarily holds the saved row index. A valid index is shown with the row
            ' before it at the top, as SP_Scroll does. Out-of-range values, including blank rows,
            ' reset the view to the top. For example, AIndex 5 puts row 4 on top and selects row
            ' 5.
            vColumn = ASalle.AIndex

            Select Case vColumn
                Case Is <= 0
                    vRow = 0
                    vColumn = 0
                Case Is < .RowCount - 8
                    vRow = vColumn - 1
                Case Else
                    vRow = 0
                    vColumn = 0
            End Select

            .FirstDisplayedScrollingRowIndex = vRow
            .Rows(vColumn).Selected = True
        End With

        SP_Font = 0
    End Sub

    Private Sub SP_Affichage_Choix(ByVal vType As Boolean)
        ' The variant cycles Nom, then Abrégé, then Ville, then back to Nom.
        Select Case AChoix
            Case EChoixNom.Nom
                AChoix = EChoixNom.Abrégé
            Case EChoixNom.Abrégé
                AChoix = EChoixNom.Ville
            Case Else
                AChoix = EChoixNom.Nom
        End Select

        With V_Terrain
            Dim vListeVille As Generic.List(Of ClsSalleClubVille)
            Dim vDataGridViewRow As DataGridViewRow

            Dim vRow As Integer
            Dim vColumn As Integer

            ' Only the data rows are rewritten; the blank rows keep their space.
            For vRow = 0 To ASalle.ANomVille.Count - 1
                vListeVille = ASalle.ANomVille(vRow)
                vDataGridViewRow = .Rows(vRow)

                For vColumn = 0 To ASalle.ANomVille(vRow).Count - 1

                    ' Rows that are not targeted go back to variant 0, so with F2 only the
                    ' selected row shows the chosen variant.
                    vDataGridViewRow.Cells(vColumn).Value = vListeVille(vColumn).APlanning(If(vType OrElse vDataGridViewRow.Selected, CInt(AChoix), 0))
                Next
            Next
        End With
    End Sub

    Private WriteOnly Property SP_Font As Single
        Set(ByVal value As Single)
            With V_Terrain
                Dim vDataGridViewCell As DataGridViewCell
                Dim vDataGridViewColumn As DataGridViewColumn
                Dim vDataGridViewRow As DataGridViewRow
                Dim vEmSize As Single

                ' A value of 0 means fit the font to the cells. vEmSize is passed ByRef to every
                ' header and cell, so it only shrinks, and it ends at the largest size, starting
                ' from 36 points, at which every text fits. The font is never smaller than 5
                ' points.
                If value = 0 Then
                    vEmSize = 36.0!
                    For Each vDataGridViewColumn In .Columns
                        SP_emSize(vDataGridViewColumn.HeaderCell, vEmSize)
                    Next

                    For Each vDataGridViewRow In .Rows
                        For Each vDataGridViewCell In vDataGridViewRow.Cells
                            SP_emSize(vDataGridViewCell, vEmSize)
                        Next
                    Next
                Else
                    AFontGrid = New Drawing.Font(CArial, Math.Max(5.0!, value))
                End If

                ' The font set last, either in SP_emSize or just above, becomes the single font
                ' for both headers and cells.
                .ColumnHeadersDefaultCellStyle.Font = AFontGrid
                .DefaultCellStyle.Font = AFontGrid
            End With
        End Set
    End Property

    Private Sub SP_emSize(ByVal vCell As DataGridViewCell, ByRef vEmSize As Single)
        Dim vSizeF As Drawing.SizeF
        ' The value is padded with a space on each side so the text keeps a margin from the cell
        ' borders.
        Dim vTexte As String = " " & CStr(vCell.Value) & " "

        ' The size is reduced in 0.25-point steps. If 5 points still does not fit, AFontGrid stays
        ' at 5 and vEmSize drops below 5, so later cells skip the loop.
        Do Until vEmSize < 5.0!
            AFontGrid = New Drawing.Font(CArial, vEmSize)
            vSizeF = AGraphics.MeasureString(vTexte, AFontGrid, 0, AFormat)

            If vSizeF.Width <= vCell.Size.Width AndAlso vSizeF.Height <= vCell.Size.Height Then Exit Do

            vEmSize -= 0.25!
        Loop
    End Sub

    Private Sub SP_Sommaire()
        Dim vListe As String

        ' Help text for Ctrl+F1, held with "¹" as the separator and passed to ClsTable, whose Join
        ' with SCRLF produces the label text.
        vListe = _
            "Commande :¹" &
            "¹" &
            "CTRL F1 = Explication¹" &
            "¹" &
            "F2 = Affichage des noms ou clubs première ligne¹" &
            "F3 = Affichage des noms ou clubs¹" &
            "F4 = Augmentation des caractères¹" &
            "F5 = Diminution des caractères¹" &
            "¹" &
            "Flèche haut = Tour précédent¹" &
            "Flèche bas = Tour suivant¹" &
            "¹" &
            "¹" &
            "Texte défilant :¹" &
            "¹" &
            "Flèche droite = arrêt défilement modification du texte¹" &
            "Flèche gauche = reprise défilement¹" &
            "¹" &
            "Suppression = Supprime la totalité du texte¹" &
            "Backspace = Supprime le dernier caractère¹" &
            "Texte = Tous les caractères¹" &
            "¹" &
            "F6 = Tempo initiale¹" &
            "F7 = Augmentation de la tempo¹" &
            "F8 = Diminution de la tempo¹" &
            "¹" &
            "¹" &
            "ESC = Quitter l'affichage¹"
        With V_Explication
            .Text = New ClsTable(vListe, "¹", 0, "", "").Join(SCRLF)
            ' The panel starts hidden and is shown only by Ctrl+F1 in Me_KeyDown.
            .Visible = False
        End With
    End Sub
#End Region

End Class
