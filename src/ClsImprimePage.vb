''' <summary>
''' One printed page: its titles, lines, separators, spaces and drawings, from the top down. A title
''' chooses the position (ClsImprimePosition) of the lines after it.
''' </summary>
Friend Class ClsImprimePage
    Inherits List(Of ClsImprimeLigne)

    Private APosition As Integer = 1

    Public Sub New(vCapacité As Integer)
        MyBase.New(Math.Max(0, vCapacité))
    End Sub

    ''' <summary>
    ''' The title, marked "(suite)" from its second page on, then the lines in position vPosition.
    ''' </summary>
    Public Sub AddTitre(vTitre As String, ByRef vPage As Boolean, vPosition As Integer)
        AddTitre(0, SPC_Pages(vTitre, vPage), String.Empty, False, 6, 0, vPosition)
    End Sub

    ''' <summary>
    ''' A title (smaller from vNiveau 1) and a subtitle, each followed by its space in millimetres,
    ''' then the lines in position vPosition.
    ''' </summary>
    Public Sub AddTitre(vNiveau As Integer, vTitre As String, vSousTitre As String, vSuite As Boolean, vEspaceTitre As Integer, vEspaceSousTitre As Integer, vPosition As Integer)
        If Not String.IsNullOrEmpty(vTitre) Then
            SP_Titre(If(vSuite, vTitre & " (suite)", vTitre), If(vNiveau = 0, EFonts.Font16B, EFonts.Font14B))
            AddInterligne(vEspaceTitre)
        End If
        If Not String.IsNullOrEmpty(vSousTitre) Then
            SP_Titre(vSousTitre, EFonts.Font12B)
            AddInterligne(vEspaceSousTitre)
        End If
        APosition = vPosition
    End Sub

    ''' <summary>
    ''' A line of cells. vAvance False draws it over the next lines: -n lines high, or n hundredths
    ''' of an inch. A line that goes on is as high as its tallest text, less -vHauteur.
    ''' </summary>
    Public Function NewLigne(vCapacité As Integer, Optional vAvance As Boolean = True, Optional vHauteur As Integer = 0, Optional vFont As EFonts = EFonts.Font10) As ClsImprimeLigne
        Dim lLigne As New ClsImprimeLigne(EImprime.Ligne, APosition, vCapacité) With {.AAvance = vAvance, .AHauteur = vHauteur, .AFont = vFont}
        Add(lLigne)
        Return lLigne
    End Function

    ''' <summary>
    ''' A rule across the lines; with an index, the odd ones shade the line below, and the index
    ''' vMilieu draws a thick rule.
    ''' </summary>
    Public Sub AddSéparateur(Optional vIndex As Integer = -1, Optional vMilieu As Integer = -1)
        Add(New ClsImprimeLigne(EImprime.LineHorizontale, APosition, 0) With {.AIndex = vIndex, .AMilieu = vMilieu})
    End Sub

    Public Sub AddInterligne(vMillimètres As Integer)
        Add(New ClsImprimeLigne(EImprime.Interligne, APosition, 0) With {.AHauteur = SPC_Pouce(vMillimètres)})
    End Sub

    Public Sub AddDessin(vDessin As Action(Of Graphics, Point, Boolean, ClsImprimeDessin), vParamètres As ClsImprimeDessin)
        Add(New ClsImprimeLigne(EImprime.Dessin, APosition, 0) With {.ADessin = vDessin, .AParamètres = vParamètres})
    End Sub

    Private Sub SP_Titre(vTexte As String, vFont As EFonts)
        Dim lLigne As New ClsImprimeLigne(EImprime.Ligne, 0, 1) With {.AFont = vFont}
        lLigne.Add(vTexte, 1, StringAlignment.Center, ECadre.Sans)
        Add(lLigne)
    End Sub

    ''' <summary>
    ''' Draws the page from vHaut down.
    ''' </summary>
    Public Sub Dessine(vGraphics As Graphics, vPositions As ClsImprimePosition(), vHaut As Integer, vFond As Boolean)
        Dim lY = vHaut
        Dim lOmbre = False
        For Each lLigne In Me
            Dim lBords = vPositions(Math.Min(lLigne.APosition, vPositions.Length - 1)).Bords
            Select Case lLigne.AType
                Case EImprime.Interligne
                    lY += lLigne.AHauteur
                Case EImprime.LineHorizontale
                    lOmbre = lLigne.AIndex Mod 2 = 1
                    Using lPen As New Pen(Color.Black, If(lLigne.AIndex < 0 OrElse lLigne.AIndex = lLigne.AMilieu, 2, 0.5F))
                        vGraphics.DrawLine(lPen, lBords(0), lY, lBords(lBords.Length - 1), lY)
                    End Using
                Case EImprime.Dessin
                    lLigne.ADessin(vGraphics, New Point(0, lY + lLigne.AParamètres.ADécalage), vFond OrElse lLigne.AParamètres.AFond, lLigne.AParamètres)
                Case Else
                    Dim lHauteur = lLigne.Dessine(vGraphics, lBords, lY, lOmbre)
                    If lLigne.AAvance Then
                        lY += lHauteur
                        lOmbre = False
                    End If
            End Select
        Next
    End Sub

End Class

''' <summary>
''' A line of a page (or a rule, a space, a drawing after AType): cells that span columns of its
''' position, each aligned and framed (ECadre).
''' </summary>
Friend Class ClsImprimeLigne
    Public ReadOnly AType As EImprime
    Public ReadOnly APosition As Integer
    Public AAvance As Boolean = True
    Public AHauteur As Integer
    Public AFont As EFonts = EFonts.Font10
    Public AIndex As Integer = -1
    Public AMilieu As Integer = -1
    Public ADessin As Action(Of Graphics, Point, Boolean, ClsImprimeDessin)
    Public AParamètres As ClsImprimeDessin
    Private ReadOnly ACases As List(Of ClsImprimeCase)

    Public Sub New(vType As EImprime, vPosition As Integer, vCapacité As Integer)
        AType = vType
        APosition = vPosition
        ACases = New List(Of ClsImprimeCase)(Math.Max(0, vCapacité))
    End Sub

    Public Sub Add(vTexte As String, Optional vColonnes As Integer = 1)
        Add(vTexte, vColonnes, StringAlignment.Center, ECadre.Tout)
    End Sub

    ''' <summary>
    ''' A number, left empty when it is 0.
    ''' </summary>
    Public Sub Add(vNombre As Integer)
        Add(SPC_FormatInteger(vNombre))
    End Sub

    Public Sub Add(vTexte As String, vAlignement As StringAlignment, vCadre As ECadre)
        Add(vTexte, 1, vAlignement, vCadre)
    End Sub

    Public Sub Add(vTexte As String, vColonnes As Integer, vAlignement As StringAlignment, vCadre As ECadre)
        ACases.Add(New ClsImprimeCase With {.ATexte = If(vTexte, String.Empty), .AColonnes = Math.Max(1, vColonnes), .AAlignement = vAlignement, .ACadre = vCadre})
    End Sub

    ''' <summary>
    ''' Draws the cells between the edges vBords from vY, shaded when vOmbre; returns the height.
    ''' SNULL cells stay blank.
    ''' </summary>
    Public Function Dessine(vGraphics As Graphics, vBords As Integer(), vY As Integer, vOmbre As Boolean) As Integer
        Dim lFont = CEFonts.Font(AFont)
        Dim lLigne = CEFonts.FontHeight(AFont)
        Dim lTextes = 1
        For Each lCellule In ACases
            lTextes = Math.Max(lTextes, lCellule.ATexte.Split(New String() {SCRLF}, StringSplitOptions.None).Length)
        Next
        Dim lHauteur As Integer
        If AHauteur > 0 Then
            lHauteur = AHauteur
        ElseIf AHauteur < 0 AndAlso Not AAvance Then
            lHauteur = lLigne * -AHauteur
        Else
            lHauteur = Math.Max(lLigne, lLigne * lTextes + AHauteur)
        End If
        Dim lColonne = 0
        For Each lCellule In ACases
            If lColonne >= vBords.Length - 1 Then Exit For
            Dim lFin = Math.Min(lColonne + lCellule.AColonnes, vBords.Length - 1)
            Dim lZone = New Rectangle(vBords(lColonne), vY, vBords(lFin) - vBords(lColonne), lHauteur)
            lColonne = lFin
            If lCellule.ATexte = SNULL OrElse lZone.Width <= 0 Then Continue For
            If vOmbre Then vGraphics.FillRectangle(Brushes.Gainsboro, lZone)
            Using lPen As New Pen(Color.Black, If(lCellule.ACadre = ECadre.Tout05 OrElse lCellule.ACadre = ECadre.Vertical05, 0.5F, 1))
                Select Case lCellule.ACadre
                    Case ECadre.Tout, ECadre.Tout05
                        vGraphics.DrawRectangle(lPen, lZone)
                    Case ECadre.Vertical, ECadre.Vertical05
                        vGraphics.DrawLine(lPen, lZone.Left, lZone.Top, lZone.Left, lZone.Bottom)
                        vGraphics.DrawLine(lPen, lZone.Right, lZone.Top, lZone.Right, lZone.Bottom)
                End Select
            End Using
            Using lFormat As New StringFormat(CFormatCenter) With {.Alignment = lCellule.AAlignement}
                vGraphics.DrawString(lCellule.ATexte, lFont, Brushes.Black, lZone, lFormat)
            End Using
        Next
        Return lHauteur
    End Function

    Private Class ClsImprimeCase
        Public ATexte As String
        Public AColonnes As Integer
        Public AAlignement As StringAlignment
        Public ACadre As ECadre
    End Class

End Class
