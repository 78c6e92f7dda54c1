''' <summary>
''' The rules that the jobs rest on, run inside the program once its main window is open.
''' </summary>
Public Class TestsRègles

    ''' <summary>
    ''' vTest runs as the only step, on the main window, and closing that window ends Joue. If an
    ''' assertion fails inside vTest, the close is skipped, the scenario's timer closes the windows
    ''' and Joue throws the failure.
    ''' </summary>
    Private Shared Sub SP_Dans_Le_Programme(vTest As Action(Of FPrincipale))
        Call New ClsScénario().Etape(Of FPrincipale)(Sub(vForm)
                                                          vTest(vForm)
                                                          vForm.Close()
                                                      End Sub).Joue()
    End Sub

    Private Shared Function SP_Club(vFenêtre As EFenêtre, vClub As String, vNombre As Integer) As ClsListeEquipeClub
        Dim lClub As New ClsListeEquipeClub(vFenêtre, vClub)
        For lI = 1 To vNombre
            ' Every team gets 4 in AMasculin and an alternating AFéminin: team 1 gets 1, team 2
            ' gets 0, team 3 gets 1, and so on.
            lClub.Add(New ClsEquipe(vFenêtre) With {.AMasculin = 4, .AFéminin = lI Mod 2, .AIndexNom = lI})
        Next
        Return lClub
    End Function

    <Fact>
    Public Sub Conversions()
        ' Leading spaces are ignored, and text that is not a number gives 0.
        Assert.Equal(12, SPC_ConvInteger(" 12"))
        Assert.Equal(0, SPC_ConvInteger("douze"))
        ' A hyphen is accepted as the separator in day-month-year order. An impossible date such
        ' as 29 February 2023 gives the default with its time of day dropped.
        Assert.Equal(New Date(2024, 3, 5), SPC_ConvDate("5-3-2024", Date.MinValue))
        Assert.Equal(New Date(2000, 1, 1), SPC_ConvDate("29/02/2023", New Date(2000, 1, 1, 9, 0, 0)))
        ' Six hex digits get a full alpha byte added, and unreadable text gives opaque black.
        Assert.Equal(&HFFFF0000, SPC_ConvARGB("FF0000"))
        Assert.Equal(&HFF000000, SPC_ConvARGB("zz"))
        Assert.Equal(String.Empty, SPC_FormatInteger(0))
    End Sub

    <Fact>
    Public Sub Filtres_De_Saisie()
        ' A bare Panel is enough as a parent, because SPC_Frappe finds each field by its name,
        ' which here is the filter's name.
        Dim lCadre As New Panel
        For Each lFiltre In {EASCII.Numérique, EASCII.Hexa, EASCII.Fixe, EASCII.AlphaNumMaj}
            lCadre.Controls.Add(New UTexte With {.Name = lFiltre.ToString, .ValeurASCII = lFiltre})
            ' The same keys go through each filter, and the expected texts follow from SPC_Filtre:
            ' Numérique keeps only '1', Hexa keeps a, 1 and f and upper-cases them, Fixe refuses
            ' everything, and AlphaNumMaj keeps everything upper-cased.
            ClsScénario.SPC_Frappe(lCadre, lFiltre.ToString, "aé1-f g")
        Next
        Assert.Equal("1", DirectCast(lCadre.Controls("Numérique"), UTexte).Get_Texte)
        Assert.Equal("A1F", DirectCast(lCadre.Controls("Hexa"), UTexte).Get_Texte)
        Assert.Equal(String.Empty, DirectCast(lCadre.Controls("Fixe"), UTexte).Get_Texte)
        Assert.Equal("AÉ1-F G", DirectCast(lCadre.Controls("AlphaNumMaj"), UTexte).Get_Texte)
    End Sub

    ''' <summary>
    ''' An imposed court and rank are kept; a second team imposed on the same place is left out and
    ''' the place marked taken; the other teams of a club go to other courts and ranks; 66 match
    ''' rows follow the pairings, and two free ranks on a court mean byes.
    ''' </summary>
    <Fact>
    Public Sub Répartition_Des_Terrains()
        SP_Dans_Le_Programme(Sub(vForm)
                                 CChoix = New ClsSite(ESaison.Automne)
                                 CNomClubs("PLAISIR") = New ClsNomClub("PLAISIR", "PLAISIR")
                                 Dim lClub = SP_Club(EFenêtre.Inscription, "PLAISIR", 5)
                                 ' The first two teams get the same imposed court and rank, so one
                                 ' of them must lose the place.
                                 For Each lImposée In lClub.GetRange(0, 2)
                                     lImposée.ATerrain = ETerrain.B
                                     lImposée.ARang = ERang._3
                                 Next
                                 CChoix(1).Ajouter_Equipe(lClub)
                                 Dim lSalle = CChoix.ASalles(ESalle._1)
                                 ' The flag starts True so that the final assertion shows that
                                 ' Répartition_Terrain turned it False.
                                 Dim lExempts = True
                                 lSalle.Répartition_Terrain(False, False, lExempts)

                                 ' Places are indexed by a tens digit and a units digit, which
                                 ' lines below read as court and rank. Index 12 must hold one of
                                 ' the two imposed teams and be marked taken.
                                 Dim lPlace = lSalle.AAffichages(1 * 10 + 2)
                                 Assert.True(lPlace Is lClub(0) OrElse lPlace Is lClub(1))
                                 Assert.True(lPlace.AOccupé)
                                 ' Places whose team has no men count as empty, so only 4 of the 5
                                 ' teams are placed and the second imposed team is left out.
                                 Dim lPlacées = lSalle.AAffichages.Where(Function(vEquipe) vEquipe.AMasculin <> 0).ToList
                                 Assert.Equal(4, lPlacées.Count)
                                 ' The three teams without an imposed court must each be on a
                                 ' different court and at a different rank.
                                 Dim lLibres = lPlacées.Where(Function(vEquipe) vEquipe.ATerrain = ETerrain.Sans).Select(Function(vEquipe) lSalle.AAffichages.IndexOf(vEquipe)).ToList
                                 Assert.Equal(3, lLibres.Select(Function(vPlace) vPlace \ 10).Distinct.Count)
                                 Assert.Equal(3, lLibres.Select(Function(vPlace) vPlace Mod 10).Distinct.Count)
                                 Assert.Equal(66, lSalle.ANomVille.Count)
                                 Assert.Equal("3 c 4", lSalle.ANomVille(1)(1).AEquipes)
                                 Assert.False(lExempts)
                             End Sub)
    End Sub

    ''' <summary>
    ''' A season file written with its gatherings reads back the same clubs, teams, places and
    ''' real counts; a gathering without teams is left out.
    ''' </summary>
    <Fact>
    Public Sub Fichier_De_Saison()
        SP_Dans_Le_Programme(Sub(vForm)
                                 Dim lListe = CListeSaison(ESaison.Printemps)
                                 ' The site name is also its key in the list, so it must come back
                                 ' as the same string after the list is read again.
                                 Dim lSite As New ClsSite(ESaison.Printemps) With {.AIndex = 2, .ANomVille = "TRAPPES", .AName = "Ouest²2²U11", .AFichier = lListe.AFichier}
                                 Dim lPréparation = SP_Club(EFenêtre.Préparation, "PLAISIR", 2)
                                 lPréparation.ARéelMasculin = 7
                                 lPréparation.ARéelFéminin = 1
                                 lSite(0).Ajouter_Equipe(lPréparation)
                                 Dim lInscription = SP_Club(EFenêtre.Inscription, "PLAISIR", 1)
                                 lInscription(0).ATerrain = ETerrain.C
                                 lInscription(0).ARang = ERang._2
                                 lSite(1).Ajouter_Equipe(lInscription)
                                 lListe(lSite.AName) = lSite
                                 ' This site has no teams, and the assertion on the keys after the
                                 ' rereading shows that it is not saved.
                                 lListe("Nord²1²U9") = New ClsSite(ESaison.Printemps) With {.AName = "Nord²1²U9"}
                                 lListe.Sauvegarde_Fichier()

                                 ' A new list is built for the season, and the assertions below
                                 ' run on it rather than on lSite.
                                 Dim lRelue = New ClsListeSites(ESaison.Printemps)
                                 Assert.Equal({lSite.AName}, lRelue.Keys.ToArray)
                                 Dim lSiteRelu = lRelue(lSite.AName)
                                 Assert.Equal("TRAPPES", lSiteRelu.ANomVille)
                                 Assert.Equal(7, lSiteRelu(0)("PLAISIR").ARéelMasculin)
                                 Assert.Equal(1, lSiteRelu(0)("PLAISIR").ARéelFéminin)
                                 ' Both préparation teams keep their 4 in AMasculin, while the
                                 ' real counts of 7 and 1 are stored on the club.
                                 Assert.Equal({4, 4}, lSiteRelu(0)("PLAISIR").Select(Function(vEquipe) vEquipe.AMasculin).ToArray)
                                 With lSiteRelu(1)("PLAISIR").Single
                                     Assert.Equal(ETerrain.C, .ATerrain)
                                     Assert.Equal(ERang._2, .ARang)
                                     ' The value 1 comes from SP_Club, where team 1 gets 1 Mod 2.
                                     Assert.Equal(1, .AFéminin)
                                 End With
                             End Sub)
    End Sub

    <Fact>
    Public Sub Tri_Par_Colonne()
        Dim lScénario = New ClsScénario
        For Each lClub In {"ACHERES", "BOIS", "CERGY"}
            ' Each club is added in its own step on the main window, and the scenario plays its
            ' steps one at a time as that window comes to the front.
            lScénario.Etape(Of FPrincipale)(Sub(vForm) CNomClubs(lClub) = New ClsNomClub(lClub, "VILLE " & lClub))
        Next
        lScénario.Etape(Of FPrincipale)(Sub(vForm) ClsScénario.SPC_Clic(vForm, "U_Travaux", "Noms des clubs")).
            Etape(Of FSaisieNomsClub)(Sub(vForm)
                                          ' Before any click, the grid lists ACHERES first and its
                                          ' third cell is empty.
                                          Assert.Equal("ACHERES|VILLE ACHERES|", ClsScénario.SPC_Lignes(vForm, "U_ClubsA")(0))
                                          ClsScénario.SPC_Entête(vForm, "U_ClubsA", 0)
                                          ' Two clicks on the first column's header must give
                                          ' descending order, so the first click sorts ascending.
                                          ClsScénario.SPC_Entête(vForm, "U_ClubsA", 0)
                                          Assert.Equal({"CERGY", "BOIS", "ACHERES"}, ClsScénario.SPC_Lignes(vForm, "U_ClubsA").Select(Function(vLigne) vLigne.Split("|"c)(0)).ToArray)
                                          ' A left click on row 0, which now holds CERGY, must
                                          ' load that club's town into U_Nom.
                                          ClsScénario.SPC_Cellule(vForm, "U_ClubsA", 0)
                                          Assert.Equal("VILLE CERGY", ClsScénario.SPC_Controle(Of UTexte)(vForm, "U_Nom").Get_Texte)
                                          ' Quitting returns to the main window, which the last
                                          ' step closes to end Joue.
                                          ClsScénario.SPC_Clic(vForm, "B_Quitter")
                                      End Sub).
            Etape(Of FPrincipale)(Sub(vForm) vForm.Close()).Joue()
    End Sub

    ''' <summary>
    ''' The rows of the counts go on a second page once the first is full, and the footer goes
    ''' with its switch.
    ''' </summary>
    <Fact>
    Public Sub Mise_En_Page()
        SP_Dans_Le_Programme(Sub(vForm)
                                 CChoix = New ClsSite(ESaison.Automne)
                                 ' 45 clubs of one team each still fit on one page, and the 46th
                                 ' pushes the rows onto a second page.
                                 For lI = 1 To 45
                                     CChoix(0).Ajouter_Equipe(SP_Club(EFenêtre.Préparation, $"CLUB{lI:00}", 1))
                                 Next
                                 Assert.Single(CChoix.Imprime_Effectifs(False, EFenêtre.Préparation, False).APages)
                                 CChoix(0).Ajouter_Equipe(SP_Club(EFenêtre.Préparation, "CLUB46", 1))
                                 Dim lCahier = CChoix.Imprime_Effectifs(True, EFenêtre.Préparation, False)
                                 Assert.Equal(2, lCahier.APages.Count)

                                 ' The strip is 400 wide and 30 high, starting 5 below ABas, where
                                 ' the footer is expected.
                                 Dim lPied = New Rectangle(200, lCahier.ADéfinitions.ABas + 5, 400, 30)
                                 Assert.True(SP_Encre(lCahier.BitMap(1, 1, False, False)(0), lPied))
                                 lCahier.AFormat(EFormatPage.Pied) = False
                                 ' This is called after the switch changes so that the next image
                                 ' reflects the new setting.
                                 ADelegateImprimer(lCahier)
                                 Assert.False(SP_Encre(lCahier.BitMap(1, 1, False, False)(0), New Rectangle(200, lCahier.ADéfinitions.ABas + 5, 400, 30)))
                             End Sub)
    End Sub

    Private Shared Function SP_Encre(vImage As Bitmap, vZone As Rectangle) As Boolean
        For lX = vZone.Left To vZone.Right - 1
            For lY = vZone.Top To vZone.Bottom - 1
                ' A pixel with brightness under 0.5 counts as ink, and the first one found ends
                ' the search.
                If vImage.GetPixel(lX, lY).GetBrightness < 0.5 Then Return True
            Next
        Next
        Return False
    End Function

End Class
