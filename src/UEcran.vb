''' <summary>
''' The grid of every list of the program: columns (ClsColumn), bands drawn over the header or the
''' rows (ClsCache), rows (ClsRow) sorted by a header click between the fixed first and last rows,
''' the selected row. The row's object goes with every event.
''' </summary>
Friend Class UEcran
    Inherits UserControl

    ''' <summary>
    ''' Raised when a mouse button is released over a data row, True for the right button, with the
    ''' ATag of that row's ClsRow.
    ''' </summary>
    Public Event CellMouseUp(vMouseButtons As Boolean, vTagRow As Object)
    ''' <summary>
    ''' Raised after a navigation key with the row then current; the first argument is always False.
    ''' </summary>
    Public Event CellKeys(vMouseButtons As Boolean, vTagRow As Object)
    ''' <summary>
    ''' Raised just after CellMouseUp when the row has a cell in the clicked column, with that
    ''' cell's AValeur.
    ''' </summary>
    Public Event CellClick(vMouseButtons As Boolean, vTagRow As Object, vTagCell As Object)

    ''' <summary>
    ''' The user can neither edit, add, delete nor resize anything, and a click selects one whole
    ''' row. Header titles are drawn by SP_CellPainting, so visual styles are off for the headers.
    ''' </summary>
    Private ReadOnly V_Grille As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False, .AllowUserToResizeColumns = False, .RowHeadersVisible = False,
        .MultiSelect = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing,
        .EnableHeadersVisualStyles = False, .BackgroundColor = SystemColors.Control, .StandardTab = True}
    Private AColumns As ClsColumn()
    Private ACaches As ClsCache()
    Private AGrille As EGrille
    ''' <summary>
    ''' Height in pixels of each row, and also of each header band and of the title row.
    ''' </summary>
    Private AHauteur As Integer = CGridRowLig
    ''' <summary>
    ''' Number of band rows drawn above the title row in the header.
    ''' </summary>
    Private ABandes As Integer
    Private ALignes As Integer
    ''' <summary>
    ''' With -1, Column_Ajuste counts every visible column; otherwise only those with an index below
    ''' it.
    ''' </summary>
    Private AColonnesVisibles As Integer = -1
    Private ATri As ClsTriColumns
    ''' <summary>
    ''' Starts empty so that a header click or Row_Liste before the first display finds a list.
    ''' </summary>
    Private AListe As New ClsListeRow(0)
    ''' <summary>
    ''' Number of rows at the start and at the end of AListe that sorting leaves in place.
    ''' </summary>
    Private AFixeDébut, AFixeFin As Integer
    ''' <summary>
    ''' True while the rows are being rebuilt or sorted on screen; the mouse and key handlers return
    ''' at once while it is set.
    ''' </summary>
    Private ACalcul As Boolean

    Public Sub New()
        Controls.Add(V_Grille)
        AddHandler V_Grille.CellPainting, AddressOf SP_CellPainting
        AddHandler V_Grille.Paint, AddressOf SP_Paint
        AddHandler V_Grille.CellMouseUp, AddressOf SP_CellMouseUp
        AddHandler V_Grille.KeyUp, AddressOf SP_KeyUp
        AddHandler V_Grille.ColumnHeaderMouseClick, AddressOf SP_ColumnHeaderMouseClick
        ' Bands painted by SP_Paint are placed from the current display rectangles, so a scroll
        ' must repaint the whole grid to move them.
        AddHandler V_Grille.Scroll, Sub() V_Grille.Invalidate()
    End Sub

#Region "Paramètres"
    ''' <summary>
    ''' Must run before Column_Init, which uses AHauteur for the header height and freezes columns
    ''' built here. Any columns already in the grid are replaced.
    ''' </summary>
    Public Sub Paramètres_Init(vDimension As ClsFormTaille, vColumns As ClsColumn(), vCaches As ClsCache(), vGrille As EGrille, vHauteurLigne As Integer, Optional vOrdre As SortOrder = SortOrder.None, Optional vB1 As Boolean = False, Optional vB2 As Boolean = True, Optional vB3 As Boolean = True)
        AColumns = vColumns
        ACaches = vCaches
        AGrille = vGrille
        AHauteur = vHauteurLigne
        V_Grille.Columns.Clear()
        For Each lColumn In vColumns
            ' The width is kept at 2 or more to match MinimumWidth, so an ALargeur of 0 gives 2.
            ' Programmatic sorting means the grid never reorders rows itself;
            ' SP_ColumnHeaderMouseClick does it.
            Dim lColonne As New DataGridViewTextBoxColumn With {.HeaderText = lColumn.ATitre, .MinimumWidth = 2, .Width = Math.Max(2, lColumn.ALargeur),
                .Visible = lColumn.AVisible, .SortMode = DataGridViewColumnSortMode.Programmatic}
            lColonne.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            V_Grille.Columns.Add(lColonne)
        Next
        V_Grille.RowTemplate.Height = vHauteurLigne
        ' With EGrille.Normal the selection colours equal the plain ones, so the selected row
        ' looks like the others.
        If vGrille = EGrille.Normal Then
            V_Grille.DefaultCellStyle.SelectionBackColor = V_Grille.DefaultCellStyle.BackColor
            V_Grille.DefaultCellStyle.SelectionForeColor = V_Grille.DefaultCellStyle.ForeColor
        End If
    End Sub

    ''' <summary>
    ''' vTri orders the rows; the first vFigées + 1 columns stay when the grid scrolls sideways;
    ''' the grid is as high as vLignes rows under vBandes header bands, and as wide as its first
    ''' vColonnes columns (all with -1).
    ''' </summary>
    Public Sub Column_Init(vTri As ClsTriColumns, Optional vFigées As Integer = -1, Optional vLignes As Integer = 10, Optional vScroll As ScrollBars = ScrollBars.Vertical,
                           Optional vBandes As Integer = 0, Optional vColonnes As Integer = -1, Optional vX As Integer = -1, Optional vB1 As Boolean = True, Optional vB2 As Boolean = False)
        ATri = vTri
        ABandes = vBandes
        ALignes = vLignes
        AColonnesVisibles = vColonnes
        V_Grille.ScrollBars = vScroll
        ' One AHauteur for each band plus one for the title row, plus 4 pixels: 2 bands with rows
        ' of 20 give 64.
        V_Grille.ColumnHeadersHeight = (vBandes + 1) * AHauteur + 4
        ' With -1 the loop is empty and nothing is frozen; with 1, columns 0 and 1 are frozen. The
        ' end is capped at the last column.
        For lI = 0 To Math.Min(vFigées, V_Grille.Columns.Count - 1)
            V_Grille.Columns(lI).Frozen = True
        Next
    End Sub

    ''' <summary>
    ''' Fits the control to its grid, vMarge pixels wider.
    ''' </summary>
    Public Sub Column_Ajuste(vMarge As Integer)
        Dim lLargeur = 0
        For lI = 0 To V_Grille.Columns.Count - 1
            If V_Grille.Columns(lI).Visible AndAlso (AColonnesVisibles < 0 OrElse lI < AColonnesVisibles) Then lLargeur += V_Grille.Columns(lI).Width
        Next
        ' The vertical bar's width is reserved whenever that bar is allowed, even if the rows fit
        ' without it.
        If V_Grille.ScrollBars = ScrollBars.Vertical OrElse V_Grille.ScrollBars = ScrollBars.Both Then lLargeur += SystemInformation.VerticalScrollBarWidth
        Dim lHauteur = V_Grille.ColumnHeadersHeight + ALignes * AHauteur
        ' The horizontal bar's height is added only when the width is limited to the first
        ' AColonnesVisibles columns.
        If (V_Grille.ScrollBars = ScrollBars.Horizontal OrElse V_Grille.ScrollBars = ScrollBars.Both) AndAlso AColonnesVisibles >= 0 Then lHauteur += SystemInformation.HorizontalScrollBarHeight
        ' 3 pixels go to the border: visible columns of 100 and 50 with a vertical bar of 17 and
        ' vMarge 0 give a width of 170.
        Size = New Size(lLargeur + 3 + vMarge, lHauteur + 3)
    End Sub

    ''' <summary>
    ''' The width of the columns vDe to vA (vDe alone with -1); set, each of them gets it.
    ''' </summary>
    Public Property Column_Largueur(vDe As Integer, vA As Integer) As Integer
        Get
            Dim lLargeur = 0
            ' A vA of 0 or more but below vDe makes the loop empty, so the getter returns 0 and
            ' the setter changes nothing.
            For lI = vDe To If(vA < 0, vDe, vA)
                lLargeur += V_Grille.Columns(lI).Width
            Next
            Return lLargeur
        End Get
        Set(vLargeur As Integer)
            For lI = vDe To If(vA < 0, vDe, vA)
                V_Grille.Columns(lI).Width = vLargeur
            Next
        End Set
    End Property

    Public WriteOnly Property Column_HeaderAlignment(vColonnes As Integer()) As DataGridViewContentAlignment
        Set(vAlignement As DataGridViewContentAlignment)
            For Each lColonne In vColonnes
                V_Grille.Columns(lColonne).HeaderCell.Style.Alignment = vAlignement
            Next
        End Set
    End Property

    Public WriteOnly Property Column_Visible(vColonnes As Integer()) As Boolean
        Set(vVisible As Boolean)
            For Each lColonne In vColonnes
                V_Grille.Columns(lColonne).Visible = vVisible
            Next
        End Set
    End Property

    Public WriteOnly Property Cache_Texte(vIndex As Integer) As String
        Set(vTexte As String)
            ACaches(vIndex).ATexte = vTexte
            V_Grille.Invalidate()
        End Set
    End Property
#End Region

#Region "Affichage"
    ''' <summary>
    ''' Shows vListe (nothing when it is Nothing); the rows between the vFixeDébut first and the
    ''' vFixeFin last are sorted by the grid's order, and the selected row is shown.
    ''' </summary>
    Public Sub Ecran_Affichage(vListe As ClsListeRow, vFixeDébut As Integer, vFixeFin As Integer, vAffichage As EAffichage)
        ' Nothing becomes an empty list, so the grid is cleared.
        AListe = If(vListe, New ClsListeRow(0))
        AFixeDébut = vFixeDébut
        AFixeFin = vFixeFin
        ' Only ATri's order is applied here; an order chosen by a header click is not stored in
        ' ATri and is not reapplied.
        If ATri IsNot Nothing AndAlso ATri.AOrdre <> SortOrder.None AndAlso ATri.AColonnes.Length <> 0 Then SP_Tri(ATri)
        SP_Affichage(vAffichage)
    End Sub

    ''' <summary>
    ''' The objects of the rows, in the order shown; with vType, only those of type T.
    ''' </summary>
    Public Function Row_Liste(Of T)(vType As Boolean) As List(Of T)
        ' With vType False each row gives one entry, Nothing where its object is not a T, so
        ' indexes match the rows.
        Dim lListe As New List(Of T)(AListe.Count)
        For Each lRow In AListe
            If TypeOf lRow.ATag Is T Then
                lListe.Add(DirectCast(lRow.ATag, T))
            ElseIf Not vType Then
                lListe.Add(Nothing)
            End If
        Next
        Return lListe
    End Function

    Private Sub SP_Tri(vTri As ClsTriColumns)
        ' Only the rows between the fixed ones are sorted: 10 rows with 1 fixed at the start and 2
        ' at the end sort 7 rows from index 1. Fewer than two leave the list as it is.
        Dim lNombre = AListe.Count - AFixeDébut - AFixeFin
        If lNombre > 1 Then AListe.Sort(AFixeDébut, lNombre, vTri)
    End Sub

    Private Sub SP_Affichage(vAffichage As EAffichage)
        ACalcul = True
        With V_Grille
            .Rows.Clear()
            Dim lSélecté = -1
            For Each lRow In AListe
                Dim lIndex = .Rows.Add()
                Dim lLigne = .Rows(lIndex)
                ' The row keeps its ClsRow so the event handlers can get back its ATag and its
                ' cells.
                lLigne.Tag = lRow
                ' Cells beyond the grid's columns are dropped; a shorter row leaves its last cells
                ' empty.
                For lI = 0 To Math.Min(lRow.Count, .Columns.Count) - 1
                    Dim lCellule = lRow(lI)
                    With lLigne.Cells(lI)
                        .Value = lCellule.ATexte
                        .Tag = lCellule
                        .Style.Alignment = lCellule.AAlignement
                        ' A colour with alpha 0 means none, and the cell keeps the default style.
                        ' With EGrille.Normal the selection colour follows, so the cell keeps its
                        ' colour when selected.
                        If lCellule.ACouleur.A <> 0 Then
                            .Style.BackColor = lCellule.ACouleur
                            If AGrille = EGrille.Normal Then .Style.SelectionBackColor = lCellule.ACouleur
                        End If
                    End With
                Next
                ' When several rows are flagged, the last one wins.
                If lRow.ASélecté Then lSélecté = lIndex
            Next
            .ClearSelection()
            If lSélecté >= 0 Then
                ' CurrentCell must be a visible column, hence the first visible one.
                .CurrentCell = .Rows(lSélecté).Cells(SP_Première_Colonne)
                .Rows(lSélecté).Selected = True
                ' The grid scrolls to the selected row only for SélectionDébut and SélectionFin.
                If vAffichage = EAffichage.SélectionDébut OrElse vAffichage = EAffichage.SélectionFin Then SP_Montre(lSélecté)
            ElseIf .Rows.Count > 0 Then
                ' With no selected row nothing is current; Fin and SélectionFin show the last row,
                ' any other mode the first.
                .CurrentCell = Nothing
                SP_Montre(If(vAffichage = EAffichage.Fin OrElse vAffichage = EAffichage.SélectionFin, .Rows.Count - 1, 0))
            End If
        End With
        ACalcul = False
        V_Grille.Invalidate()
    End Sub

    Private Function SP_Première_Colonne() As Integer
        For Each lColonne As DataGridViewColumn In V_Grille.Columns
            If lColonne.Visible Then Return lColonne.Index
        Next
        ' 0 when no column is visible.
        Return 0
    End Function

    Private Sub SP_Montre(vLigne As Integer)
        ' Setting the first displayed row can throw InvalidOperationException; it is ignored and
        ' the grid just stays where it is.
        Try
            V_Grille.FirstDisplayedScrollingRowIndex = vLigne
        Catch ex As InvalidOperationException
        End Try
    End Sub
#End Region

#Region "Evènements"
    Private Sub SP_CellMouseUp(sender As Object, e As DataGridViewCellMouseEventArgs)
        ' A row index of -1 is the header, whose clicks go to SP_ColumnHeaderMouseClick instead.
        If ACalcul OrElse e.RowIndex < 0 OrElse e.RowIndex >= V_Grille.Rows.Count Then Return
        Dim lRow = DirectCast(V_Grille.Rows(e.RowIndex).Tag, ClsRow)
        Dim lDroit = e.Button = MouseButtons.Right
        RaiseEvent CellMouseUp(lDroit, lRow.ATag)
        If e.ColumnIndex >= 0 AndAlso e.ColumnIndex < lRow.Count Then RaiseEvent CellClick(lDroit, lRow.ATag, lRow(e.ColumnIndex).AValeur)
    End Sub

    Private Sub SP_KeyUp(sender As Object, e As KeyEventArgs)
        ' KeyUp comes after the move, so the current row is the one just reached.
        If ACalcul OrElse V_Grille.CurrentRow Is Nothing Then Return
        Select Case e.KeyCode
            Case Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                RaiseEvent CellKeys(False, DirectCast(V_Grille.CurrentRow.Tag, ClsRow).ATag)
        End Select
    End Sub

    ''' <summary>
    ''' A header click sorts the rows between the fixed ones by that column, in turn ascending and
    ''' descending.
    ''' </summary>
    Private Sub SP_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
        If AListe.Count = 0 Then Return
        Dim lColonne = V_Grille.Columns(e.ColumnIndex)
        ' Any glyph but Ascending gives Ascending, so the first click on a column sorts up and the
        ' next one down.
        Dim lOrdre = If(lColonne.HeaderCell.SortGlyphDirection = SortOrder.Ascending, SortOrder.Descending, SortOrder.Ascending)
        SP_Tri(New ClsTriColumns(lOrdre, e.ColumnIndex))
        SP_Affichage(EAffichage.SélectionDébut)
        ' Set after the rebuild; the next click on this column reads it to reverse the order.
        lColonne.HeaderCell.SortGlyphDirection = lOrdre
    End Sub

    ''' <summary>
    ''' The column titles stand in the last header row, under the bands.
    ''' </summary>
    Private Sub SP_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        ' Only header cells are drawn here, not the corner cell with column index -1.
        If e.RowIndex <> -1 OrElse e.ColumnIndex < 0 Then Return
        e.PaintBackground(e.CellBounds, False)
        ' The title takes the last AHauteur pixels, 2 above the bottom, leaving the band rows
        ' above it to SP_Paint.
        Dim lTitre = New Rectangle(e.CellBounds.Left, e.CellBounds.Bottom - AHauteur - 2, e.CellBounds.Width, AHauteur)
        ' Only MiddleCenter centres the title; every other alignment draws it on the left.
        TextRenderer.DrawText(e.Graphics, CStr(e.FormattedValue), V_Grille.ColumnHeadersDefaultCellStyle.Font, lTitre, SystemColors.ControlText,
                              If(e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter, TextFormatFlags.HorizontalCenter, TextFormatFlags.Left) Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        ' The grid then draws nothing more for the cell, so neither its own text nor the sort
        ' glyph appears.
        e.Handled = True
    End Sub

    Private Sub SP_Paint(sender As Object, e As PaintEventArgs)
        ' Bands are drawn after the grid has painted, over both the header and the rows.
        If ACaches Is Nothing Then Return
        For Each lCache In ACaches
            Dim lZone = SP_Zone(lCache)
            ' A band whose columns or rows are off screen gets an empty zone and is skipped.
            If lZone.Width <= 0 OrElse lZone.Height <= 0 Then Continue For
            Using lFond As New SolidBrush(Color.FromKnownColor(lCache.ACouleur)), lFormat As New StringFormat With {.Alignment = lCache.AAlignement, .LineAlignment = lCache.AAlignementLigne}
                e.Graphics.FillRectangle(lFond, lZone)
                ' The outline is drawn one pixel inside so its right and bottom edges stay within
                ' the zone.
                e.Graphics.DrawRectangle(SystemPens.ControlDark, lZone.X, lZone.Y, lZone.Width - 1, lZone.Height - 1)
                e.Graphics.DrawString(lCache.ATexte, V_Grille.Font, SystemBrushes.ControlText, lZone, lFormat)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Where a band stands now: in the header, over data rows, or over the last row.
    ''' </summary>
    Private Function SP_Zone(vCache As ClsCache) As Rectangle
        Dim lColonnes = Rectangle.Empty
        ' The span is capped at the last column; hidden or scrolled-off columns have width 0 and
        ' are left out of the union.
        For lI = vCache.AColonneDébut To Math.Min(vCache.AColonneFin, V_Grille.Columns.Count - 1)
            Dim lColonne = V_Grille.GetColumnDisplayRectangle(lI, True)
            If lColonne.Width > 0 Then lColonnes = If(lColonnes.IsEmpty, lColonne, Rectangle.Union(lColonnes, lColonne))
        Next
        If lColonnes.IsEmpty Then Return Rectangle.Empty
        Dim lX1 = lColonnes.Left
        Dim lX2 = lColonnes.Right
        Dim lLigne = If(vCache.ALigne < 0, ABandes + V_Grille.Rows.Count, vCache.ALigne)
        ' A header band is cut at the end of the title row: with 2 bands, AHauteur 20, ALigne 1
        ' and a band 3 high, Min(4, 3) gives y from 20 to 60.
        If lLigne <= ABandes Then Return Rectangle.FromLTRB(lX1, lLigne * AHauteur, lX2, Math.Min(lLigne + vCache.AHauteur, ABandes + 1) * AHauteur)
        Dim lPremière = lLigne - ABandes - 1
        If lPremière >= V_Grille.Rows.Count Then Return Rectangle.Empty
        Dim lHaut = V_Grille.GetRowDisplayRectangle(lPremière, False)
        ' The band's last row is capped at the grid's last row; if that row is not displayed, the
        ' band stops at the bottom of its first row.
        Dim lBas = V_Grille.GetRowDisplayRectangle(Math.Min(lPremière + vCache.AHauteur - 1, V_Grille.Rows.Count - 1), False)
        ' When the band's first row is scrolled out of view, the band is not drawn at all, even if
        ' later rows are visible.
        If lHaut.Height = 0 Then Return Rectangle.Empty
        Return Rectangle.FromLTRB(lX1, lHaut.Top, lX2, If(lBas.Height = 0, lHaut.Bottom, lBas.Bottom))
    End Function
#End Region

End Class
