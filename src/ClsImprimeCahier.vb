Imports System.Collections.Specialized
Imports System.Drawing.Printing

''' <summary>
''' One document to print: its feuilles of pages, its EFormatPage switches (AFormat), the positions
''' of its lines and its PrintDocument. It draws its pages for the preview and for the printer.
''' </summary>
Friend Class ClsImprimeCahier
    Inherits List(Of ClsImprimeFeuille)

    Public ReadOnly ADocument As New PrintDocument
    Public AFormat As BitVector32
    Public ReadOnly APositions As ClsImprimePosition()
    Public ReadOnly ADéfinitions As New ClsImprimeDéfinitions
    Private AImprimées As List(Of ClsImprimePage)
    Private APage, ADernière As Integer

    ''' <summary>
    ''' vFormat holds EFormatPage bits; vPositions(0) places the titles and the next ones the lines.
    ''' </summary>
    Public Sub New(vCopies As Integer, vFormat As Integer, vNom As String, ParamArray vPositions As ClsImprimePosition())
        ADocument.DocumentName = vNom
        ADocument.PrinterSettings.Copies = CShort(vCopies)
        AFormat = New BitVector32(vFormat)
        APositions = vPositions
        AddHandler ADocument.PrintPage, AddressOf SP_PrintPage
        ADelegateImprimer(Me)
    End Sub

    Public Function NewFeuille(vNombre As Integer) As ClsImprimeFeuille
        Dim lFeuille As New ClsImprimeFeuille(vNombre)
        Add(lFeuille)
        Return lFeuille
    End Function

    ''' <summary>
    ''' Every page of every feuille, in order.
    ''' </summary>
    Public ReadOnly Property APages As List(Of ClsImprimePage)
        Get
            Dim lPages As New List(Of ClsImprimePage)
            For Each lFeuille In Me
                lPages.AddRange(lFeuille)
            Next
            Return lPages
        End Get
    End Property

    ''' <summary>
    ''' Pages vDe to vA (from 1) as images, a pixel to a hundredth of an inch, with a millimetre
    ''' grid when vGrille is set.
    ''' </summary>
    Public Function BitMap(vDe As Integer, vA As Integer, vGrille As Boolean, vFond As Boolean) As List(Of Bitmap)
        Dim lPages = APages
        Dim lImages As New List(Of Bitmap)
        For lI = Math.Max(1, vDe) To Math.Min(vA, lPages.Count)
            Dim lImage As New Bitmap(ADéfinitions.ASizePage.Width, ADéfinitions.ASizePage.Height)
            lImage.SetResolution(100, 100)
            Using lGraphics = Graphics.FromImage(lImage)
                lGraphics.Clear(Color.White)
                If vGrille Then SPC_Grille(lGraphics, Point.Empty, ADéfinitions.ASizePage, CSng(100 / 25.4), ADéfinitions.ASizePage)
                SP_Page(lGraphics, lPages, lI - 1, vFond)
            End Using
            lImages.Add(lImage)
        Next
        Return lImages
    End Function

    ''' <summary>
    ''' The installed printers as choices, and the default one; False when there is none.
    ''' </summary>
    Public Function ListeCombos(ByRef vCombos As ClsCombos, ByRef vValeurs As String) As Boolean
        vCombos = New ClsCombos(PrinterSettings.InstalledPrinters.Count)
        For Each lImprimante As String In PrinterSettings.InstalledPrinters
            vCombos.Add(New ClsCombo(lImprimante, lImprimante, vCombos.Count, lImprimante))
        Next
        Dim lDéfaut = ADocument.PrinterSettings.PrinterName
        If vCombos.Count > 0 AndAlso Not vCombos.Exists(Function(vCombo) vCombo.AClef = lDéfaut) Then lDéfaut = vCombos(0).AClef
        vValeurs = lDéfaut
        Return vCombos.Count > 0
    End Function

    ''' <summary>
    ''' Prints on vNom the pages vPages (0 and the count for all, else the first and last from 1).
    ''' 0: printed; 1: nothing to print; 2: the printer refused the job; 3: it failed otherwise.
    ''' </summary>
    Public Function Imprimer(vForm As Form, vNom As String, vDuplex As Duplex, vCopies As Integer, vPages As Integer()) As Integer
        AImprimées = APages
        APage = Math.Max(1, vPages(0)) - 1
        ADernière = Math.Min(vPages(1), AImprimées.Count) - 1
        If APage > ADernière Then Return 1
        Try
            With ADocument.PrinterSettings
                If Not String.IsNullOrEmpty(vNom) Then .PrinterName = vNom
                .Copies = CShort(Math.Max(1, vCopies))
                If .CanDuplex AndAlso Not AFormat(EFormatPage.Simplex) Then .Duplex = vDuplex
            End With
            vForm.Cursor = Cursors.WaitCursor
            ADocument.Print()
            Return 0
        Catch ex As InvalidPrinterException
            Return 2
        Catch ex As Exception
            SPC_Debugger = $"Impression de {ADocument.DocumentName} : {ex.Message}{SCRLF}"
            Return 3
        Finally
            vForm.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Each page goes to the printer as the image that the preview shows, twice as fine, placed in
    ''' points: Mono's printer graphics do not keep GDI+'s display unit.
    ''' </summary>
    Private Sub SP_PrintPage(sender As Object, e As PrintPageEventArgs)
        Dim lTaille = ADéfinitions.ASizePage
        Using lImage As New Bitmap(lTaille.Width * 2, lTaille.Height * 2)
            lImage.SetResolution(100, 100)
            Using lGraphics = Graphics.FromImage(lImage)
                lGraphics.Clear(Color.White)
                lGraphics.ScaleTransform(2, 2)
                SP_Page(lGraphics, AImprimées, APage, False)
            End Using
            e.Graphics.PageUnit = GraphicsUnit.Point
            e.Graphics.DrawImage(lImage, New RectangleF(0, 0, lTaille.Width * 0.72F, lTaille.Height * 0.72F))
        End Using
        APage += 1
        e.HasMorePages = APage <= ADernière
    End Sub

    ''' <summary>
    ''' Draws page vIndex with the header, the footer, its number, the date and the time that
    ''' AFormat switches on.
    ''' </summary>
    Private Sub SP_Page(vGraphics As Graphics, vPages As List(Of ClsImprimePage), vIndex As Integer, vFond As Boolean)
        Dim lTaille = ADéfinitions.ASizePage
        Dim lMarge = SPC_Pouce(10)
        Dim lFont = CEFonts.Font(EFonts.Font08)
        If AFormat(EFormatPage.Entête) Then
            Dim lHaut = New Rectangle(lMarge, lMarge, lTaille.Width - 2 * lMarge, SPC_Pouce(15))
            If CLogos IsNot Nothing AndAlso CLogos.Count > 0 Then vGraphics.DrawImage(CLogos(0), lHaut.Left, lHaut.Top, lHaut.Height, lHaut.Height)
            vGraphics.DrawString(CTitreComité, CEFonts.Font(EFonts.Font14B), Brushes.Black, lHaut, CFormatCenter)
            vGraphics.DrawLine(CPen, lHaut.Left, lHaut.Bottom, lHaut.Right, lHaut.Bottom)
        End If
        Dim lBas = New Rectangle(lMarge, ADéfinitions.ABas, lTaille.Width - 2 * lMarge, lTaille.Height - lMarge - ADéfinitions.ABas)
        If AFormat(EFormatPage.Pied) Then
            vGraphics.DrawLine(CPen, lBas.Left, lBas.Top, lBas.Right, lBas.Top)
            vGraphics.DrawString(CAdresseComité.Replace(SEP1, SCRLF), CEFonts.Font(EFonts.Font07), Brushes.Black, lBas, CFormatCenter)
        End If
        Dim lLigne = New Rectangle(lMarge, lTaille.Height - lMarge, lTaille.Width - 2 * lMarge, CEFonts.FontHeight(EFonts.Font08))
        If AFormat(EFormatPage.Numéro) Then vGraphics.DrawString($"Page {vIndex + 1} / {vPages.Count}", lFont, Brushes.Black, lLigne, CFormatDroite)
        Dim lMoment = String.Join(" ", If(AFormat(EFormatPage.Jour), Date.Now.ToString(CDateJour), String.Empty), If(AFormat(EFormatPage.Heure), Date.Now.ToString(CDateHeure), String.Empty)).Trim
        vGraphics.DrawString(lMoment, lFont, Brushes.Black, lLigne, CFormatGauche)
        If vIndex < vPages.Count Then vPages(vIndex).Dessine(vGraphics, APositions, ADéfinitions.AHaut, vFond)
    End Sub

End Class

''' <summary>
''' The page of a cahier in hundredths of an inch, and where its lines start and must end.
''' </summary>
Friend Class ClsImprimeDéfinitions
    Public ASizePage As Size
    Public AHaut As Integer
    Public ABas As Integer
End Class

''' <summary>
''' The pages of one part of a cahier.
''' </summary>
Friend Class ClsImprimeFeuille
    Inherits List(Of ClsImprimePage)

    Public Sub New(vNombre As Integer)
        MyBase.New(Math.Max(0, vNombre))
    End Sub

    ''' <summary>
    ''' Starts a new page with vPage (its header) and returns it to go on with.
    ''' </summary>
    Public Function AddPage(vPage As ClsImprimePage) As ClsImprimePage
        Add(vPage)
        Return vPage
    End Function

    Public Function NewPage(vCapacité As Integer) As ClsImprimePage
        Return AddPage(New ClsImprimePage(vCapacité))
    End Function

End Class
