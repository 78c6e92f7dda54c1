''' <summary>
''' Draws a printable match scoresheet. Imprimer registers Affichage as the drawing callback for two
''' pages of one sheet, and each call draws a hall and court header followed by three match blocks
''' stacked to fill the page. Affichage stores the Graphics, origin and background flag in fields
''' that every SP_ helper reads, so it must run before them. Each match block holds a title line and
''' two team sections with label boxes and a 40-cell score track, laid out in millimetres converted
''' by SP_MM.
''' </summary>
Class ClsFeuillesMarque

    Private AGraphics As Graphics
    Private APoint As Point
    Private AFond As Boolean

    Private Const CFormatPage As Integer = 168

    Public Function Imprimer() As ClsImprimeCahier
        Dim NewStrucImpAff As ClsImprimeDessin
        Dim FeuillesMarque As New ClsImprimeCahier(1, CFormatPage, "Feuille rassemblement", {New ClsImprimePosition(15, 185)})
        With FeuillesMarque

            With .NewFeuille(2)

                With .NewPage(2)

                    ' The two pages differ only in the third and last ClsImprimeDessin arguments.
                    NewStrucImpAff = New ClsImprimeDessin(0, New Size(0, 0), False, -18)

                    .AddDessin(AddressOf Affichage, NewStrucImpAff)

                End With
                With .NewPage(2)

                    NewStrucImpAff = New ClsImprimeDessin(0, New Size(0, 0), True, -33)

                    .AddDessin(AddressOf Affichage, NewStrucImpAff)

                End With
            End With
        End With

        Return FeuillesMarque

    End Function

    Public Sub Affichage(ByVal vGraphics As Graphics, ByVal vPoint As Point, ByVal vFond As Boolean, ByVal vStrucImpAff As ClsImprimeDessin)
        AGraphics = vGraphics
        APoint = vPoint
        AFond = vFond

        SP_Feuille()
    End Sub

    Private Sub SP_Feuille()
        Dim Pos As Rectangle
        Dim Hauteur As Integer
        ' Header strip placed 5 mm in from the origin, 185 mm wide and one Font12 line plus 2
        ' high.
        Pos = New Rectangle(APoint.X + SP_MM(5), APoint.Y + SP_MM(5), SP_MM(185), CEFonts.FontHeight(EFonts.Font12) + 2)

        SP_Terrain(Pos)

        ' Mod applies to Pos.Y alone before the subtractions; what remains after the header, three
        ' 5 mm gaps and a 10 mm margin is split into three block heights. With page height 1100, Y
        ' 20 and header height 22: 1100-20-22-60-39 = 959, so each block is 319 high.
        Hauteur = (ModImprime.APageSize.Height - Pos.Y Mod (ModImprime.APageSize.Height + 3) - Pos.Height - 3 * SP_MM(5) - SP_MM(10)) \ 3
        For cpt As Integer = 0 To 2
            Pos.Y += Pos.Height + SP_MM(5)
            Pos.Height = Hauteur
            SP_Rencontre(Pos)
        Next cpt
    End Sub

    Private Sub SP_Terrain(vRectangle As Rectangle)
        Const CSalle As String = "Salle :"
        Const CTerrain As String = "Terrain :"

        Dim Cadre As Rectangle = vRectangle
        Cadre.X = Cadre.X + SP_MM(5)
        Cadre.Width = SP_MM(15)
        SP_Dessin(CSalle, Cadre, CFormatGauche, False)

        For cpt As Integer = 0 To 3
            Cadre.X += Cadre.Width
            ' Boxes are square because their width is set to the strip height.
            Cadre.Width = Cadre.Height
            SP_Dessin((cpt + 1).ToString, Cadre, CFormatCenter, True)
        Next cpt

        Cadre.X += Cadre.Width + SP_MM(5)
        Cadre.Width = SP_MM(22)
        SP_Dessin(CTerrain & "  ", Cadre, CFormatCenter, False)

        For cpt As Integer = 0 To 9
            Cadre.X += Cadre.Width
            Cadre.Width = Cadre.Height
            ' Ten court boxes labelled by SPC_CaractèrePlus for indices 0 to 9.
            SP_Dessin(SPC_CaractèrePlus(cpt), Cadre, CFormatCenter, True)
        Next cpt
    End Sub

    Private Sub SP_Rencontre(vRectangle As Rectangle)

        SP_Dessin(String.Empty, vRectangle, CFormatGauche, True)

        Dim Cadre As Rectangle = vRectangle
        Dim Hauteur As Integer = CEFonts.FontHeight(EFonts.Font12) + 2
        ' Nine text lines are reserved (the title and four per team section), and the remaining
        ' height divided by six gives the gap.
        Dim Ecart As Integer = (vRectangle.Height - 9 * Hauteur) \ 6
        Cadre.X += SP_MM(5)
        Cadre.Y += Ecart
        Cadre.Width -= SP_MM(5) + Ecart
        Cadre.Height = Hauteur
        SP_Rencontre_Titre(Cadre)
        Cadre.Y += Cadre.Height + Ecart
        SP_Rencontre_Marque(Cadre, 0)
        Cadre.Y += 2 * Ecart + 4 * Cadre.Height
        SP_Rencontre_Marque(Cadre, 1)
    End Sub

    Private Sub SP_Rencontre_Titre(vRectangle As Rectangle)
        Const CMatch As String = "Match N°"
        Const CResultat As String = "Résultat"
        Dim Cadre As Rectangle = vRectangle
        Cadre.Width = SP_MM(22)
        SP_Dessin(CMatch, Cadre, CFormatGauche, False)

        ' Offsets by the 22 mm label plus 15 cells, so "Résultat" sits above the small box that
        ' SP_Rencontre_Marque draws after its 12-cell box and 3-cell gap.
        Cadre.X += Cadre.Width + 15 * (Cadre.Height + 6)
        SP_Dessin(CResultat, Cadre, CFormatCenter, False)
    End Sub

    Private Sub SP_Rencontre_Marque(vRectangle As Rectangle, vIndex As Integer)
        Dim Largeur As Integer
        Dim Cadre As Rectangle = vRectangle
        Dim Libellé As Rectangle
        ' The line height sets the cell unit Largeur + 6 used for every box width here.
        Largeur = Cadre.Height
        Cadre.Width = SP_MM(22)
        SP_Dessin(String.Format("Equipe {0} :", vIndex + 1), Cadre, CFormatGauche, False)

        Libellé = Cadre
        Libellé.Y += Largeur
        SP_Dessin("Couleur :", Libellé, CFormatGauche, False)

        Cadre.X += Cadre.Width
        Cadre.Width = 12 * (Largeur + 6)
        Cadre.Height = 2 * Largeur
        SP_Dessin(String.Empty, Cadre, CFormatGauche, True)

        Cadre.X += Cadre.Width + 3 * (Largeur + 6)
        Cadre.Width = 3 * (Largeur + 6)
        SP_Dessin(String.Empty, Cadre, CFormatGauche, True)

        ' Cadre restarts from the colour label, still one line high, so the two rows of score
        ' cells match the two-line score label.
        Cadre = Libellé
        Libellé.Y += Libellé.Height + SP_MM(5)
        Libellé.Height = 2 * Largeur
        SP_Dessin("Score " & SPC_CaractèrePlus(vIndex), Libellé, CFormatCenter, True)

        Cadre.X = Libellé.X + Libellé.Width
        Cadre.Y = Libellé.Y
        Cadre.Width = Largeur + 6
        For cpt As Integer = 0 To 1
            For cpt2 As Integer = 0 To 19
                ' Two rows of 20 cells numbered 1 to 40; for example, row 2 cell 5 shows 1*20+4+1
                ' = 25.
                SP_Dessin(SPC_FormatInteger(cpt * 20 + cpt2 + 1), Cadre, CFormatCenter, True)
                Cadre.X += Cadre.Width
            Next cpt2
            Cadre.X = Libellé.X + Libellé.Width
            Cadre.Y += Cadre.Height
        Next cpt
    End Sub

    Private Sub SP_Dessin(vTexte As String, vRectangle As Rectangle, vFormat As StringFormat, Optional vCadre As Boolean = False)
        Dim BackBrush As New SolidBrush(SystemColors.Control)
        With AGraphics
            If Not String.IsNullOrEmpty(vTexte) Then
                ' The Control background is painted only under text and only when AFond is set;
                ' empty boxes get just a border.
                If AFond Then .FillRectangle(BackBrush, vRectangle)
                .DrawString(vTexte, CEFonts.Font(EFonts.Font12), Brushes.Black, vRectangle, vFormat)
            End If
            If vCadre Then
                .DrawRectangle(CPen, vRectangle)
            End If
        End With
        BackBrush.Dispose()
    End Sub

    Private Function SP_MM(ByVal valeur As Integer) As Integer
        ' Millimetres to hundredths of an inch (25.4 mm per inch); CInt rounds, so SP_MM(5) is 20
        ' and SP_MM(10) is 39.
        Return CInt(valeur / 0.254)
    End Function

End Class
