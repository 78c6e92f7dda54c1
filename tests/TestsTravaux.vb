<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test a job of shared/JOBS.md, each played from the main window as its user does.
''' </summary>
Public Class TestsTravaux

#Region "Etapes communes"
    ''' <summary>
    ''' Adds a step on the main window that clicks the menu entry vTravail of U_Travaux; each helper
    ''' returns the scenario so steps chain in the order the user plays them, and the form the click
    ''' opens is handled by the next Etape chained on.
    ''' </summary>
    Private Shared Function SP_Travail(vScénario As ClsScénario, vTravail As String) As ClsScénario
        Return vScénario.Etape(Of FPrincipale)(Sub(vForm) ClsScénario.SPC_Clic(vForm, "U_Travaux", vTravail))
    End Function

    ''' <summary>
    ''' Opens "Nouveau rassemblement", then on the sites form picks the category, types the town and
    ''' validates. Later asserts expect the typed name back upper-cased and the gathering keyed as
    ''' Ouest²1²U11 when only the category is chosen.
    ''' </summary>
    Private Shared Function SP_Nouveau(vScénario As ClsScénario, vVille As String, Optional vCatégorie As String = "U11") As ClsScénario
        Return SP_Travail(vScénario, "Nouveau rassemblement").
            Etape(Of FSaisieSites)(Sub(vForm)
                                       ClsScénario.SPC_Choix(vForm, "U_Catégorie", vCatégorie)
                                       ClsScénario.SPC_Frappe(vForm, "U_Club", vVille)
                                       ClsScénario.SPC_Clic(vForm, "B_Valider")
                                   End Sub)
    End Function

    ''' <summary>
    ''' Adds a team of vClub: from the "add" row of the club grid for a new club, else from the
    ''' "add" row of the club's own list.
    ''' </summary>
    Private Shared Sub SPC_Equipe(vForm As Form, vClub As String, vMasculin As Integer, vFéminin As Integer)
        ' FindIndex returns -1 when no row text starts with the club name followed by "|", and
        ' Math.Max turns that into row 0, the add row of the club grid.
        Dim lLigne = ClsScénario.SPC_Lignes(vForm, "U_Equipes").FindIndex(Function(vTexte) vTexte.StartsWith(vClub & "|"))
        ClsScénario.SPC_Cellule(vForm, "U_Equipes", Math.Max(0, lLigne))
        ' Row 0 is the add row, so only a match past it is an existing club; for that club its own
        ' list is opened at its add row instead of typing the name again.
        If lLigne > 0 Then
            ClsScénario.SPC_Cellule(vForm, "U_ListeClub", 0)
        Else
            ClsScénario.SPC_Saisie(vForm, "U_Club", vClub)
        End If
        ClsScénario.SPC_Saisie(vForm, "U_Masculin", vMasculin.ToString)
        ClsScénario.SPC_Saisie(vForm, "U_Féminin", vFéminin.ToString)
        ClsScénario.SPC_Clic(vForm, "B_Ajouter_Club")
    End Sub

    ''' <summary>
    ''' A U11 gathering at Versailles with two teams of PLAISIR (real counts 4 and 2) and one of
    ''' ELANCOURT, sent to the registrations.
    ''' </summary>
    Private Shared Function SP_Préparé(vScénario As ClsScénario) As ClsScénario
        ' Planned counts here are PLAISIR 5+3 and 6+0 and ELANCOURT 0+7, so the preparation totals
        ' 11 boys, 10 girls, 21 players; only the real counts 4 and 2 are entered, which give the
        ' "present" totals the bilan tests expect.
        Return SP_Travail(SP_Nouveau(vScénario, "versailles"), "Préparation").
            Etape(Of FSaisiePréparation)(Sub(vForm)
                                             SPC_Equipe(vForm, "PLAISIR", 5, 3)
                                             ' The second call finds PLAISIR's row, so this adds a
                                             ' second team to the same club rather than a new
                                             ' club.
                                             SPC_Equipe(vForm, "PLAISIR", 6, 0)
                                             ClsScénario.SPC_Saisie(vForm, "U_Masculin_Réel", "4")
                                             ClsScénario.SPC_Saisie(vForm, "U_Féminin_Réel", "2")
                                             ClsScénario.SPC_Clic(vForm, "B_Valider_Réel")
                                             SPC_Equipe(vForm, "ELANCOURT", 0, 7)
                                             ' After the transfer the tests read the registrations
                                             ' as CChoix(1) and the preparation as CChoix(0).
                                             ClsScénario.SPC_Clic(vForm, "U_Fichier", "Transfert Inscriptions")
                                             ClsScénario.SPC_Clic(vForm, "B_Quitter")
                                         End Sub)
    End Function

    ''' <summary>
    ''' Last step of every test: back on the main window it runs the optional checks while the
    ''' program's data is still loaded, then closes the window, which ends what Joue plays; the
    ''' tests read saved files only after Joue returns.
    ''' </summary>
    Private Shared Function SP_Fin(vScénario As ClsScénario, Optional vTest As Action = Nothing) As ClsScénario
        Return vScénario.Etape(Of FPrincipale)(Sub(vForm)
                                                   vTest?.Invoke()
                                                   vForm.Close()
                                               End Sub)
    End Function

    ''' <summary>
    ''' Single throws when no file or several files match, so each test that calls this must export
    ''' exactly one CSV whose name starts with vDébut.
    ''' </summary>
    Private Shared Function SP_CSV(vDébut As String) As String
        Return IO.File.ReadAllText(IO.Directory.GetFiles(Répertoire_Image, vDébut & "*.csv").Single)
    End Function
#End Region

    <Fact>
    Public Sub Démarrer_Et_Arrêter()
        Dim lScénario = SP_Fin(SP_Préparé(New ClsScénario))
        lScénario.Joue()
        ' A run that only prepared and transferred must already have written each section of the
        ' parameters file, the season line and PLAISIR under [CLUBS].
        Dim lParamètres = IO.File.ReadAllText(IO.Path.Combine(lScénario.ADossier, "LantaVo.par"))
        For Each lSection In {"[PARAMETRES]", "SAISON=0¹0²1²0", "[RENCONTRES]", "[CROISEMENTS]", "[NOMS]", "[CLUBS]", "PLAISIR=PLAISIR"}
            Assert.Contains(lSection, lParamètres)
        Next
        ' The autumn season file holds the team section keyed conference²1²category, the same key
        ' used for the gathering in CListeSaison.
        Assert.Contains("[EQUIPES Ouest²1²U11]", IO.File.ReadAllText(IO.Path.Combine(lScénario.ADossier, "LantaVo Saison Automne.par")))

        ' A second scenario on the same folder restarts the program from what the first run saved:
        ' PLAISIR's two teams must be back in the registrations and nothing is flagged as changed.
        SP_Fin(New ClsScénario(lScénario.ADossier), Sub()
                                                        Assert.Equal(2, CChoix(1)("PLAISIR").Count)
                                                        Assert.False(CChangement)
                                                    End Sub).Joue()
        ' The .sav file is checked only after the second run has closed.
        Assert.True(IO.File.Exists(IO.Path.Combine(lScénario.ADossier, "LantaVo.sav")))
    End Sub

    <Fact>
    Public Sub Choisir_Saison_Et_Rassemblement()
        ' The season is chosen on the main window before the gathering is created; the restart
        ' below checks that both the season and the town are reloaded.
        Dim lScénario = New ClsScénario().Etape(Of FPrincipale)(Sub(vForm) ClsScénario.SPC_Choix(vForm, "U_Saison", "Hiver"))
        SP_Fin(SP_Travail(SP_Nouveau(lScénario, "trappes"), "Préparation").
            Etape(Of FSaisiePréparation)(Sub(vForm)
                                             SPC_Equipe(vForm, "TRAPPES", 4, 4)
                                             ClsScénario.SPC_Clic(vForm, "B_Quitter")
                                         End Sub)).Joue()

        SP_Fin(New ClsScénario(lScénario.ADossier), Sub()
                                                        Assert.Equal(ESaison.Hiver, CChoix.ASaison)
                                                        Assert.Equal("TRAPPES", CChoix.ANomVille)
                                                    End Sub).Joue()
    End Sub

    <Fact>
    Public Sub Créer_Un_Rassemblement()
        ' The typed "versailles 2" is expected back as "VERSAILLES", and the current gathering
        ' must be the very same object stored under its key in the autumn list, not a copy.
        SP_Fin(SP_Nouveau(New ClsScénario, "versailles 2"), Sub()
                                                                Assert.Equal("VERSAILLES", CChoix.ANomVille)
                                                                Assert.Same(CChoix, CListeSaison(ESaison.Automne)("Ouest²1²U11"))
                                                            End Sub).Joue()
    End Sub

    <Fact>
    Public Sub Modifier_Un_Rassemblement()
        SP_Fin(SP_Travail(SP_Nouveau(New ClsScénario, "versailles"), "Modifier le rassemblement").
            Etape(Of FSaisieSites)(Sub(vForm)
                                       ClsScénario.SPC_Choix(vForm, "U_Conférence", "Nord")
                                       ClsScénario.SPC_Saisie(vForm, "U_Club", "PARIS")
                                       ClsScénario.SPC_Clic(vForm, "B_Valider")
                                   End Sub), Sub()
                                                 Assert.Equal("PARIS", CChoix.ANomVille)
                                                 ' Changing the conference changes the key, so the
                                                 ' autumn list must hold only Nord²1²U11 and not the
                                                 ' old Ouest key beside it.
                                                 Assert.Equal({"Nord²1²U11"}, CListeSaison(ESaison.Automne).Keys.ToArray)
                                             End Sub).Joue()
    End Sub

    <Fact>
    Public Sub Supprimer_Un_Rassemblement()
        SP_Fin(SP_Travail(SP_Nouveau(New ClsScénario, "versailles"), "Modifier le rassemblement").
            Etape(Of FSaisieSites)(Sub(vForm) ClsScénario.SPC_Clic(vForm, "B_Supprimer")).
            Etape(Of FQuestion)(Sub(vForm) ClsScénario.SPC_Clic(vForm, "U_Valider", "Valider")),
            Sub()
                ' Deleting goes through the FQuestion confirmation; afterwards the autumn list is
                ' empty and the current choice index falls to -1.
                Assert.Empty(CListeSaison(ESaison.Automne))
                Assert.Equal(-1, CChoix.AIndex)
            End Sub).Joue()
    End Sub

    <Fact>
    Public Sub Réinitialiser_Les_Inscriptions()
        SP_Fin(SP_Travail(SP_Préparé(New ClsScénario), "Modifier le rassemblement").
            Etape(Of FSaisieSites)(Sub(vForm) ClsScénario.SPC_Clic(vForm, "B_Réinitialiser")).
            Etape(Of FQuestion)(Sub(vForm) ClsScénario.SPC_Clic(vForm, "U_Valider", "Valider")),
            Sub()
                ' Resetting empties the registrations but keeps the two clubs of the preparation,
                ' PLAISIR and ELANCOURT.
                Assert.Empty(CChoix(1))
                Assert.Equal(2, CChoix(0).Count)
            End Sub).Joue()
    End Sub

    <Fact>
    Public Sub Préparer_U11()
        ' The scenario is kept so its folder can be reopened below to check what was saved.
        Dim lScénario = SP_Fin(SP_Travail(SP_Nouveau(New ClsScénario, "versailles"), "Préparation").
            Etape(Of FSaisiePréparation)(Sub(vForm)
                                             SPC_Equipe(vForm, "PLAISIR", 5, 3)
                                             ClsScénario.SPC_Saisie(vForm, "U_Masculin_Réel", "4")
                                             ClsScénario.SPC_Saisie(vForm, "U_Féminin_Réel", "2")
                                             ClsScénario.SPC_Clic(vForm, "B_Valider_Réel")
                                             ClsScénario.SPC_Clic(vForm, "U_Fichier", "Sauvegarde Fichier")
                                             ClsScénario.SPC_Clic(vForm, "U_Edition", "Fichier CSV")
                                             ' One PLAISIR team planned 5 boys and 3 girls (8) and
                                             ' present 4 and 2 (6), so the total row ends
                                             ' 5;3;8;4;2;6.
                                             Assert.Contains("Total;0;0;0;0;1;0;0;0;0;1;5;3;8;4;2;6" & SCRLF, SP_CSV("Préparation"))
                                             ClsScénario.SPC_Clic(vForm, "B_Quitter")
                                         End Sub))
        lScénario.Joue()
        SP_Fin(New ClsScénario(lScénario.ADossier), Sub()
                                                        ' Reopened from the saved folder, PLAISIR's real
                                                        ' counts 4 and 2 must survive.
                                                        Assert.Equal(4, CChoix(0)("PLAISIR").ARéelMasculin)
                                                        Assert.Equal(2, CChoix(0)("PLAISIR").ARéelFéminin)
                                                    End Sub).Joue()
    End Sub

    <Fact>
    Public Sub Préparer_U7()
        ' A U7 gathering opens its own preparation form, FSaisiePréparationU7, instead of the U11
        ' one.
        SP_Fin(SP_Travail(SP_Nouveau(New ClsScénario, "rambouillet", "U7"), "Préparation").
            Etape(Of FSaisiePréparationU7)(Sub(vForm)
                                               ' Selecting row 0, the add row, is why the club name
                                               ' is typed here.
                                               ClsScénario.SPC_Cellule(vForm, "U_Equipes", 0)
                                               ClsScénario.SPC_Saisie(vForm, "U_Club", "PLAISIR")
                                               ClsScénario.SPC_Saisie(vForm, "U_Masculin", "6")
                                               ClsScénario.SPC_Saisie(vForm, "U_Féminin", "4")
                                               ClsScénario.SPC_Saisie(vForm, "U_NbGroupe", "2")
                                               ClsScénario.SPC_Clic(vForm, "B_Ajouter_Club")
                                               ClsScénario.SPC_Clic(vForm, "U_Edition", "Fichier CSV")
                                               ' Expected row: club, 2 groups, 6 boys, 4 girls, 10
                                               ' in total.
                                               Assert.Contains("PLAISIR;2;6;4;10", SP_CSV("Effectif"))
                                               ClsScénario.SPC_Clic(vForm, "B_Quitter")
                                           End Sub),
            Sub() Assert.Equal(2, CChoix(0)("PLAISIR").Single.AGroupe)).Joue()
    End Sub

    <Fact>
    Public Sub Inscrire_Et_Répartir()
        ' Inscriptions is opened twice so the second visit can check that the tab of G_Salle
        ' chosen in the first visit is kept.
        SP_Fin(SP_Travail(SP_Travail(SP_Préparé(New ClsScénario), "Inscriptions").
            Etape(Of FSaisieInscriptions)(Sub(vForm)
                                              Dim lSalle = CChoix.ASalles(ESalle._1)
                                              ' Entries with no player are left out of the count;
                                              ' the prepared data has three teams with players,
                                              ' PLAISIR's two and ELANCOURT's one.
                                              Assert.Equal(3, lSalle.AAffichages.Where(Function(vEquipe) vEquipe.AMasculin + vEquipe.AFéminin <> 0).Count)
                                              ' PLAISIR's second team is expected to show as
                                              ' "PLAISIR 2" in the room grid.
                                              Assert.Contains(ClsScénario.SPC_Lignes(vForm, "Salle"), Function(vLigne) vLigne.Contains("PLAISIR 2"))
                                              ClsScénario.SPC_Clic(vForm, "U_Edition", "Sauvegarde Fichier")
                                              ClsScénario.SPC_Clic(vForm, "U_Edition", "Fichier CSV")
                                              Assert.Contains("PLAISIR;", SP_CSV("Clubs"))
                                              ' Two rooms are needed before tab index 1 of G_Salle
                                              ' can be selected.
                                              ClsScénario.SPC_Choix(vForm, "U_NbSalle", "2")
                                              ClsScénario.SPC_Controle(Of TabControl)(vForm, "G_Salle").SelectedIndex = 1
                                              ClsScénario.SPC_Clic(vForm, "B_Quitter")
                                          End Sub), "Inscriptions").
            Etape(Of FSaisieInscriptions)(Sub(vForm)
                                              Assert.Equal(1, ClsScénario.SPC_Controle(Of TabControl)(vForm, "G_Salle").SelectedIndex)
                                              ClsScénario.SPC_Clic(vForm, "B_Quitter")
                                          End Sub)).Joue()
    End Sub

    <Fact>
    Public Sub Projeter_Le_Planning()
        SP_Fin(SP_Travail(SP_Préparé(New ClsScénario), "Inscriptions").
            Etape(Of FSaisieInscriptions)(Sub(vForm) ClsScénario.SPC_Clic(vForm, "U_Affichage", "Salle 1")).
            Etape(Of FProjection)(Sub(vForm)
                                      Dim lTerrain = ClsScénario.SPC_Controle(Of DataGridView)(vForm, "V_Terrain")
                                      Assert.NotEmpty(lTerrain.Rows)
                                      ' A width above 100 shows that the terrain grid was actually
                                      ' laid out, not left empty.
                                      Assert.True(lTerrain.Width > 100)
                                      ClsScénario.SPC_Clic(vForm, "B_Quitter")
                                  End Sub).
            Quitte(Of FSaisieInscriptions)(),
            Sub() Assert.Equal("Bienvenue à la Fête Nationale du Mini Basket", CChoix.ASalles(ESalle._1).ADéfilement)).Joue()
    End Sub

    <Fact>
    Public Sub Choisir_Les_Couleurs()
        SP_Fin(SP_Travail(SP_Préparé(New ClsScénario), "Inscriptions").
            Etape(Of FSaisieInscriptions)(Sub(vForm) ClsScénario.SPC_Clic(vForm, "U_Affichage", "Couleur")).
            Etape(Of FSaisieCouleurs)(Sub(vForm)
                                          ClsScénario.SPC_Cellule(vForm, "U_ColorA", 0)
                                          ClsScénario.SPC_Clic(vForm, "B_Valider")
                                      End Sub).
            Quitte(Of FSaisieInscriptions)(),
            Sub() Assert.NotEqual(Color.FromArgb(SPC_ConvARGB("000000")), CChoix.AProjection(ECouleurs.Arrière_Plan))).Joue()
    End Sub

    <Fact>
    Public Sub Nommer_Les_Clubs()
        Dim lScénario = SP_Fin(SP_Travail(SP_Préparé(New ClsScénario), "Noms des clubs").
            Etape(Of FSaisieNomsClub)(Sub(vForm)
                                          ClsScénario.SPC_Cellule(vForm, "U_ClubsA", 0)
                                          ClsScénario.SPC_Saisie(vForm, "U_Nom", "ELANCOURT VILLE")
                                          ClsScénario.SPC_Clic(vForm, "B_Modifier")
                                          ClsScénario.SPC_Clic(vForm, "B_Valider")
                                      End Sub), Sub() Assert.Equal("ELANCOURT VILLE", CNomClubs("ELANCOURT").AVille))
        lScénario.Joue()
        ' Read after the run has closed, the parameters file must map ELANCOURT to its new name.
        Assert.Contains("ELANCOURT=ELANCOURT VILLE", IO.File.ReadAllText(IO.Path.Combine(lScénario.ADossier, "LantaVo.par")))
    End Sub

    <Fact>
    Public Sub Nommer_Les_Equipes()
        SP_Fin(SP_Travail(SP_Préparé(New ClsScénario), "Noms des équipes").
            Etape(Of FSaisieNomsEquipe)(Sub(vForm)
                                            ' Counts the rows ending in "|Oui" across the three
                                            ' name grids; it is a function so each call recounts
                                            ' after the grids have changed.
                                            Dim lUtilisés = Function() {"U_NomsA", "U_NomsB", "U_NomsC"}.Sum(Function(vGrille) ClsScénario.SPC_Lignes(vForm, vGrille).FindAll(Function(vLigne) vLigne.EndsWith("|Oui")).Count)
                                            Dim lVille = ClsScénario.SPC_Controle(Of UTexte)(vForm, "U_Ville")
                                            Assert.Equal("VERSAILLES", lVille.Get_Texte)
                                            ' Three names are in use, one for each of the three
                                            ' autumn teams.
                                            Assert.Equal(3, lUtilisés())
                                            ' Winter has no gathering, so switching to it clears
                                            ' the town and leaves no name in use.
                                            ClsScénario.SPC_Choix(vForm, "U_Saison", "Hiver")
                                            Assert.Equal(String.Empty, lVille.Get_Texte)
                                            Assert.Equal(0, lUtilisés())
                                            ClsScénario.SPC_Cellule(vForm, "U_NomsA", 0)
                                            ClsScénario.SPC_Saisie(vForm, "U_Nom", "Castors Juniors")
                                            ClsScénario.SPC_Clic(vForm, "B_Modifier")
                                            ClsScénario.SPC_Clic(vForm, "B_Valider")
                                        End Sub), Sub() Assert.Equal("Castors Juniors", CNomEquipes(0).ANom)).Joue()
    End Sub

    <Fact>
    Public Sub Bilan_Par_Catégorie()
        SP_Fin(SP_Travail(SP_Préparé(New ClsScénario), "Bilan par catégorie").
            Etape(Of FBilan_Catégorie)(Sub(vForm)
                                           ClsScénario.SPC_Clic(vForm, "U_Joueurs", "Présents")
                                           ' Present counts are the entered real counts only: 4
                                           ' boys, 2 girls, 6 in total.
                                           Assert.Contains("Total||4|2|6", ClsScénario.SPC_Lignes(vForm, "U_Equipes_U11").Last)
                                           ClsScénario.SPC_Clic(vForm, "U_Edition", "Fichier CSV")
                                           Assert.Contains("Total;4;2;6", IO.File.ReadAllText(IO.Directory.GetFiles(Répertoire_Image, "*.csv").Single))
                                           ClsScénario.SPC_Clic(vForm, "U_Joueurs", "Préparation")
                                           ' Preparation counts add the planned teams: boys 5+6+0
                                           ' = 11, girls 3+0+7 = 10, 21 in total.
                                           Assert.Contains("Total||11|10|21", ClsScénario.SPC_Lignes(vForm, "U_Equipes_U11").Last)
                                           ClsScénario.SPC_Clic(vForm, "B_Quitter")
                                       End Sub)).Joue()
    End Sub

    <Fact>
    Public Sub Bilan_Général()
        SP_Fin(SP_Travail(SP_Préparé(New ClsScénario), "Bilan général").
            Etape(Of FBilan_Général)(Sub(vForm)
                                         ClsScénario.SPC_Clic(vForm, "U_Edition", "Fichier CSV")
                                         Dim lCSV = IO.File.ReadAllText(IO.Directory.GetFiles(Répertoire_Image, "*.csv").Single)
                                         ' The planned totals 11, 10 and 21 are expected both on
                                         ' the conference row and on the season row.
                                         Assert.Contains("Ouest;11;10;21;2", lCSV)
                                         Assert.Contains("Automne;11;10;21;2", lCSV)
                                         ClsScénario.SPC_Clic(vForm, "B_Quitter")
                                     End Sub)).Joue()
    End Sub

    <Fact>
    Public Sub Bilan_De_La_Saison()
        SP_Fin(SP_Travail(SP_Préparé(New ClsScénario), "Bilan de la saison").
            Etape(Of FBilan_Saison)(Sub(vForm)
                                        ClsScénario.SPC_Clic(vForm, "U_Edition", "Fichier CSV")
                                        ' ELANCOURT's single team planned 0 boys and 7 girls, 7 in
                                        ' total.
                                        Assert.Contains("ELANCOURT;0;7;7", IO.File.ReadAllText(IO.Directory.GetFiles(Répertoire_Image, "*.csv").Single))
                                        ClsScénario.SPC_Clic(vForm, "B_Quitter")
                                    End Sub)).Joue()
    End Sub

    <Fact>
    Public Sub Feuilles_De_Marque()
        ' No gathering is prepared here; the preview is opened from a fresh scenario and U_Total
        ' is expected to read 2.
        SP_Fin(SP_Travail(New ClsScénario, "Feuilles de marque").
            Etape(Of FPréviewImprimante)(Sub(vForm)
                                             Assert.Equal(2, ClsScénario.SPC_Controle(Of UTexte)(vForm, "U_Total").Get_Nombre)
                                             ClsScénario.SPC_Clic(vForm, "B_Quitter")
                                         End Sub)).Joue()
    End Sub

    ''' <summary>
    ''' Prints the second page only on the machine's printer (CUPS-PDF), whose PDF then holds one page.
    ''' </summary>
    <Fact>
    Public Sub Aperçu_Et_Impression()
        Dim lDossierPDF = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Files already in the PDF folder are noted first, so that only a file created by this
        ' print counts.
        Dim lAvant = If(IO.Directory.Exists(lDossierPDF), IO.Directory.GetFiles(lDossierPDF), {})
        SP_Fin(SP_Travail(New ClsScénario, "Feuilles de marque").
            Etape(Of FPréviewImprimante)(Sub(vForm)
                                             Assert.True(ClsScénario.SPC_Controle(Of Button)(vForm, "B_Imprime").Enabled, "Aucune imprimante")
                                             ClsScénario.SPC_Saisie(vForm, "U_Page_De", "2")
                                             ' Typing a start page is expected to switch the page
                                             ' range to B_Pages by itself.
                                             Assert.True(ClsScénario.SPC_Controle(Of RadioButton)(vForm, "B_Pages").Checked)
                                             ClsScénario.SPC_Clic(vForm, "B_Imprime")
                                         End Sub)).Joue()
        Dim lPDF As String = Nothing
        ' Polls for the new file up to 60 times, 500 ms apart, so the printer has 30 seconds to
        ' write it.
        For lAttente = 1 To 60
            lPDF = If(IO.Directory.Exists(lDossierPDF), IO.Directory.GetFiles(lDossierPDF).Except(lAvant).FirstOrDefault, Nothing)
            If lPDF IsNot Nothing Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.NotNull(lPDF)
        ' A further pause gives the printer time to finish writing the file before it is read.
        Threading.Thread.Sleep(500)
        ' Code page 28591 (Latin-1) maps each byte to one character, so the PDF bytes can be
        ' searched as text; "/Count 1" is the page count of the PDF page tree, which shows that
        ' only the one chosen page was printed.
        Assert.Contains("/Count 1", IO.File.ReadAllText(lPDF, Text.Encoding.GetEncoding(28591)))
    End Sub

End Class
