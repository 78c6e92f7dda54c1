''' <summary>
''' Holds one site (rassemblement) as a two-entry list indexed by window, with the preparation list
''' before the inscription list. It also carries the site's identity, date, town, rooms and colours,
''' read from and written to sections of a shared ClsFichier named after AName. The normal
''' constructor parses AName and the PARAMETRES, PREPARATIONS and EQUIPES sections, then renumbers
''' team names. The save methods write the same formats back. Imprime_Effectifs and CSV_Effectif
''' count teams and players per club the same way, print or CSV, and end with a Total row.
''' </summary>
Friend Class ClsSite
            Inherits List(Of ClsEquipeListe)

#Region "Variables Globales"

    ''' <summary>
    ''' In the normal constructor this is the file object passed in by the owning list, so every
    ''' site writes into the same file.
    ''' </summary>
    Public AFichier As ClsFichier

#Region "Identifiants"

    Public ASaison As ESaison
    ''' <summary>
    ''' Holds three ²-separated fields, conference, index and category, which the normal constructor
    ''' reads back.
    ''' </summary>
    Public AName As String
    Public AConférence As EConférence
    Public AIndex As Integer
    Public ACatégorie As ECatégorie

#End Region

#Region "Paramétrage"

    Public ANomDate As Date
    Public ANomVille As String
    Public AProjection As ClsProjection
    ''' <summary>
    ''' Rooms keyed by their position, starting at 1, in the order they appear in the SALLES line.
    ''' </summary>
    Public ASalles As SortedList(Of ESalle, ClsSalle)
    Public ASalle As ESalle
    Public AIndexSalle As Integer
    Public ACroisement As Boolean
    Public ARépartition As Boolean

#End Region

#End Region

#Region "New"

#Region "Création Constructor"

    ''' <summary>
    ''' Builds a default site without reading any section: conference, index and category are fixed
    ''' values, the date is today and the rooms come from the built-in SALLES default string.
    ''' </summary>
    Public Sub New(vSaison As ESaison)

        AFichier = New ClsFichier(Répertoire_Path, "Saison", "par")
        ASaison = vSaison
        AConférence = EConférence.Ouest
        AIndex = -1
        ACatégorie = ECatégorie.U11
        ' Produces the same conference²index²category form that the normal constructor parses.
        AName = AConférence.ToString & "²" & AIndex & "²" & ACatégorie.ToString

        'Paramétrage

        ANomDate = Today
        ANomVille = String.Empty

        ' The Add order sets the indexes, so Me(vFenêtre) is the list of that window: the preparation
        ' list first, then the inscription list.
        Me.Add(New ClsEquipeListe(EFenêtre.Préparation))
        Me.Add(New ClsEquipeListe(EFenêtre.Inscription))

        AProjection = New ClsProjection(String.Empty)

        ASalles = New SortedList(Of ESalle, ClsSalle)
        ' Parsed exactly like a saved SALLES line, using the same default the normal constructor
        ' falls back to.
        Dim T2 As New ClsTable("1¹6³6²6³6²6³6²6³6¹0", "¹", 5, "", "")

        ASalle = CENbSalle.EEnum(T2.ItemInt(0))
        For Each val As String In New ClsTable(T2.ItemTrim(1), "²", 4, "", "").ToArray
            ' Each room key comes from the room count before the Add, so keys run 1, 2, 3… in line
            ' order.
            Dim Salle As ESalle = CENbSalle.EEnum(ASalles.Count + 1)
            ASalles.Add(Salle, New ClsSalle(Salle, val))
        Next
        AIndexSalle = T2.ItemInt(2)
        ACroisement = T2.ItemBool(3)
        ARépartition = T2.ItemBool(4)
        T2 = Nothing

    End Sub

#End Region

#Region "Normal Constructor"

    ''' <summary>
    ''' Reads one site from the shared file. AName must contain the three ²-separated identity
    ''' fields, and every section name is built as a fixed prefix plus AName.
    ''' </summary>
    Public Sub New(vSaison As ESaison, vName As String, vFichier As ClsFichier)
        ' Reserves room for the two window lists added at the end.
        MyBase.New(2)

        AFichier = vFichier
        ASaison = vSaison
        AName = vName

        Dim Ttemp As String
        Dim T1 As New ClsTable(AName, "²", 3, "", "")
        AConférence = T1.ItemEnum(Of EConférence)(0)
        AIndex = T1.ItemInt(1)
        ACatégorie = T1.ItemEnum(Of ECatégorie)(2)
        T1 = Nothing

        'Paramétrage

        Ttemp = vFichier.Lecture_Ligne("PARAMETRES " & AName, "LIEUX", ASaison.ToString & "¹" & AConférence)
        Dim T2 As New ClsTable(Ttemp, "¹", 2, "", "")

        ' Today is used as the date when the first LIEUX field does not yield one.
        ANomDate = T2.ItemDate(0, Today)
        ANomVille = T2.ItemTrim(1)
        T2 = Nothing

        AProjection = New ClsProjection(vFichier.Lecture_Ligne("PARAMETRES " & AName, "COULEURS", String.Empty))

        ASalles = New SortedList(Of ESalle, ClsSalle)
        ' SALLES holds five ¹-separated fields: the selected room, the room specs (² between
        ' rooms, ³ inside one), AIndexSalle, ACroisement and ARépartition. Sauvegarde_Paramètres
        ' writes the same layout.
        Dim T3 As New ClsTable(vFichier.Lecture_Ligne("PARAMETRES " & AName, "SALLES", "1¹6³6²6³6²6³6²6³6¹0"), "¹", 5, "", "")

        ASalle = CENbSalle.EEnum(T3.ItemInt(0))
        For Each val As String In New ClsTable(T3.ItemTrim(1), "²", 4, "", "").ToArray
            Dim Salle As ESalle = CENbSalle.EEnum(ASalles.Count + 1)
            ASalles.Add(Salle, New ClsSalle(Salle, val))
        Next
        AIndexSalle = T3.ItemInt(2)
        ACroisement = T3.ItemBool(3)
        ARépartition = T3.ItemBool(4)
        T3 = Nothing

        ' This Add order makes Me(EFenêtre.Préparation) and Me(EFenêtre.Inscription) index the
        ' right lists. Each list is loaded from its own section.
        Me.Add(New ClsEquipeListe(EFenêtre.Préparation, ACatégorie, vFichier.Lecture_Section("PREPARATIONS " & AName)))
        Me.Add(New ClsEquipeListe(EFenêtre.Inscription, ACatégorie, vFichier.Lecture_Section("EQUIPES " & AName)))

        ' Runs after the inscription list is loaded, because it reads and may change that list's
        ' team name indexes.
        NomEquipes_MAJ()

    End Sub

#End Region

#End Region

    Public Function Sauvegarde_Choix() As String

        ' The enum values are joined with & here, so they appear in their numeric form.
        Return "SAISON=" & ASaison & "¹" & AConférence & "²" & AIndex & "²" & ACatégorie

    End Function

    ''' <summary>
    ''' Builds the key=value lines of the site's PARAMETRES section. U7 sites get only LIEUX. The
    ''' other categories also get SALLES in the layout the normal constructor parses, and COULEURS.
    ''' </summary>
    Public Function Sauvegarde_Paramètres() As String

        Dim T1 As New ClsTable(4)

        T1.Add("LIEUX=" & ANomDate & "¹" & ANomVille)

        If ACatégorie <> ECatégorie.U7 Then
            Dim T2 As New ClsTable(3)
            T2.Add(CInt(ASalle))

            Dim T3 As New ClsTable(ASalles.Count)
            For Each salle As ClsSalle In ASalles.Values
                T3.Add((New ClsTable(4) From {CInt(salle.ANbTerrain), CInt(salle.ANbPoule), salle.ADéfilement, salle.AIndex}).Join("³"))
            Next salle
            T2.Add(T3.Join("²"))
            T3 = Nothing
            T2.Add(AIndexSalle)
            T2.Add(ACroisement)
            T2.Add(ARépartition)
            T1.Add("SALLES=" & T2.Join("¹"))
            T2 = Nothing

            Dim T6 As New ClsTable(AProjection.Count)

            For Each couleur As Color In AProjection
                ' The And &HFFFFFF mask keeps only the RGB bits of ToArgb and drops alpha. For
                ' example, opaque red gives &HFF0000.
                T6.Add_Hex(couleur.ToArgb And &HFFFFFF)
            Next
            T1.Add("COULEURS=" & T6.Join("¹"))
            T6 = Nothing
        End If

        ' The trailing empty item makes the joined text end with a line break.
        T1.Add(String.Empty)

        Sauvegarde_Paramètres = T1.Join(SCRLF)
        T1 = Nothing

    End Function

    ''' <summary>
    ''' Writes only the sections of the given window, plus the parameters. It returns False and
    ''' writes nothing when both lists serialize to empty.
    ''' </summary>
    Public Function Sauvegarde_Données(vFenêtre As EFenêtre) As Boolean

        Dim Ret_PREP As String = Me(EFenêtre.Préparation).Sauvegardes(ACatégorie)
        Dim Ret_INSC As String = Me(EFenêtre.Inscription).Sauvegardes(ACatégorie)

        If Not (String.IsNullOrEmpty(Ret_PREP) AndAlso String.IsNullOrEmpty(Ret_INSC)) Then

            AFichier.Ecriture_Section("PARAMETRES " & AName, Sauvegarde_Paramètres)

            If vFenêtre = EFenêtre.Préparation AndAlso Not String.IsNullOrEmpty(Ret_PREP) Then
                AFichier.Ecriture_Section("PREPARATIONS " & AName, Ret_PREP)
            End If

            ' EQUIPES is never written for U7, matching what ClsListeSites.Sauvegarde_Fichier
            ' does.
            If ACatégorie <> ECatégorie.U7 AndAlso vFenêtre = EFenêtre.Inscription AndAlso Not String.IsNullOrEmpty(Ret_INSC) Then
                AFichier.Ecriture_Section("EQUIPES " & AName, Ret_INSC)
            End If

            Sauvegarde_Données = True
        Else
            Sauvegarde_Données = False
        End If
    End Function

    Public Function Titre_Texte() As String

        Return " " & ACatégorie.ToString & " : " & ANomDate

    End Function

    Public Function Titre_Fichier() As String

        ' The date is formatted as dd-MM-yyyy with spaces around it, so no / separator enters the
        ' file name built from this title.
        Return " " & ACatégorie.ToString & ANomDate.ToString(" dd-MM-yyyy ") & ANomVille

    End Function

    ''' <summary>
    ''' Gives every inscribed team a distinct entry of CNomEquipes, using AIndexNom as a 1-based
    ''' index where 0 means none. The first pass keeps the first claim on each index and clears
    ''' later ones. The second pass fills cleared or unset indexes.
    ''' </summary>
    Public Sub NomEquipes_MAJ()

        ' The used flags are global to CNomEquipes and are rebuilt from scratch on each call.
        For Each nom As ClsNomEquipe In CNomEquipes
            nom.AUtilisé = False
        Next

        With Me(EFenêtre.Inscription)
            For Each Club As ClsListeEquipeClub In .Values
                For Each Equipe As ClsEquipe In Club

                    If Equipe.AIndexNom Then

                        ' Extends the list so that index AIndexNom - 1 exists. For example, with 1
                        ' entry and AIndexNom 3, entries are added with rank 2 and then rank 3,
                        ' named CNomInconnus plus that number.
                        While CNomEquipes.Count < Equipe.AIndexNom
                            CNomEquipes.Add(New ClsNomEquipe(CNomInconnus & CNomEquipes.Count + 1, CNomEquipes.Count + 1))
                        End While

                        With CNomEquipes(Equipe.AIndexNom - 1)
                            ' A second team holding the same index loses it here and is given a
                            ' name in the next pass. If two teams both hold 3, the first keeps 3
                            ' and the second gets 0.
                            If .AUtilisé Then
                                Equipe.AIndexNom = 0
                            Else
                                .AUtilisé = True
                            End If
                        End With

                    End If

                Next Equipe
            Next Club

            For Each Club As ClsListeEquipeClub In .Values
                For Each Equipe As ClsEquipe In Club

                    ' Teams left at 0 take the rank returned by CNomEquipes.Libre, which is marked
                    ' used on the next line before the next team asks.
                    If Equipe.AIndexNom = 0 Then Equipe.AIndexNom = CNomEquipes.Libre.ARang
                    CNomEquipes(Equipe.AIndexNom - 1).AUtilisé = True

                Next Equipe
            Next Club
        End With

    End Sub

    ''' <summary>
    ''' Builds a printable headcount table with one row per club of the window, plus a Total row.
    ''' vButton selects the smaller page layout (pb, Nb_Row, Format_Page). The inscription window,
    ''' and U7 with or without vPrésent, each choose a different set of column widths.
    ''' </summary>
    Public Function Imprime_Effectifs(vButton As Boolean, vFenêtre As EFenêtre, vPrésent As Boolean) As ClsImprimeCahier

        Dim Alea As Boolean
        Dim Inscription As Boolean = (vFenêtre = EFenêtre.Inscription)
        Dim ModeU7 As Boolean = (ACatégorie = ECatégorie.U7)
        Dim Compte(20) As Integer

        Dim pb As Integer
        Dim Nb_Row As Integer
        Dim Format_Page As Integer
        Dim NbSPC As Integer
        Dim Nb_Equipe As Integer

        If vButton Then
            pb = 40
            Nb_Row = 42
            Format_Page = 84
        Else
            pb = 46
            Nb_Row = 46
            Format_Page = 104
        End If

        Dim DimColonne As New List(Of ClsImprimePosition)(2) From {
                New ClsImprimePosition(20, 180)
            }

        Dim Titre As String
        If Inscription Then
            Titre = "Effectif"
            DimColonne.Add(New ClsImprimePosition(28, 20, 1, 20, 20, 20, 20, 1, 20, 20, 20))
        Else
            If ACatégorie = ECatégorie.U7 Then
                If vPrésent Then
                    Titre = "Préparation"
                    DimColonne.Add(New ClsImprimePosition(60, 20, 1, 20, 1, 15, 15, 15))
                Else
                    Titre = "Effectif"
                    DimColonne.Add(New ClsImprimePosition(40, 20, 1, 20, 1, 15, 15, 15, 1, 15, 15, 15))
                End If
            Else
                If vPrésent Then
                    Titre = "Préparation"
                    DimColonne.Add(New ClsImprimePosition(30, 19, 1, 10, 10, 10, 1, 10, 10, 10, 1, 10, 10, 10, 1, 10, 1, 10, 10, 10))
                Else
                    Titre = "Effectif"
                    DimColonne.Add(New ClsImprimePosition(15, 19, 1, 10, 10, 10, 1, 10, 10, 10, 1, 10, 10, 10, 1, 10, 1, 10, 10, 10, 1, 10, 10, 10))
                End If
            End If
        End If

        Dim Entete As String = Titre & " du rassemblement" & Titre_Texte()
        Dim Nom_fichier As String = Titre & Titre_Fichier()

        Dim Club_Tot As New ClsListeEquipeClub(vFenêtre, "Total")
        ' Club_Tot is added after the real clubs. When its turn comes it already holds their teams
        ' and summed real counts, so its row gives the totals.
        Dim SourceClub As List(Of ClsListeEquipeClub) = New List(Of ClsListeEquipeClub)(Me(vFenêtre).Values) From {
            Club_Tot
        }

        NbSPC = Nb_Row + SPC_Nombre_Page(Nb_Row, 10)

        Nb_Equipe = SourceClub.Count
        Dim Cahier As New ClsImprimeCahier(1, Format_Page, Nom_fichier, DimColonne.ToArray)
        Dim Feuille As ClsImprimeFeuille = Cahier.NewFeuille(SPC_Nombre_Page(Nb_Equipe, pb))
        Dim Page As New ClsImprimePage(NbSPC)
        Dim ptr As Integer = 0
        Dim Lign As ClsImprimeLigne
        Dim KEsp As Integer

        For Each Club As ClsListeEquipeClub In SourceClub
            ' ptr counts how many club rows still fit on the current page; at zero a new page with
            ' its header is started.
            If ptr <= 0 Then
                ptr = If(Alea, Nb_Row, pb)
                Page = Feuille.AddPage(SP_Imprime_Effectif_Entête(NbSPC, vFenêtre, Entete, Alea, vPrésent))
            End If
            ' Every row but the last gets an indexed separator. The Total row gets a plain one
            ' and, below, a centred label.
            If KEsp < Nb_Equipe - 1 Then
                Page.AddSéparateur(KEsp)
            Else
                Page.AddSéparateur()
            End If

            ' Compte layout: for each level, slots KCat..KCat+2 count masculine, mixed and
            ' feminine teams, with 3, 7 and 11 as spacers. Slot 12 counts teams, 14-16 registered
            ' players and 18-20 present players; 13 and 17 are spacers.
            Array.Clear(Compte, 0, Compte.Length)

            For Each Equipe As ClsEquipe In Club
                ' The guard also stops Club_Tot from being changed while it is the collection
                ' being enumerated.
                If Club IsNot Club_Tot Then Club_Tot.Add(Equipe)
                ' Inscription lists use only level slot 0. Otherwise ANiveau selects block 0, 4 or
                ' 8. For example, level 2 with a mixed team increments Compte(9).
                Dim KCat As Integer = If(Club.AFenêtre = EFenêtre.Inscription, 0, CInt(Equipe.ANiveau) * 4)
                If Equipe.AMasculin AndAlso Equipe.AFéminin Then
                    Compte(KCat + 1) += 1
                ElseIf Equipe.AMasculin Then
                    Compte(KCat + 0) += 1
                ElseIf Equipe.AFéminin Then
                    Compte(KCat + 2) += 1
                Else
                    Compte(KCat + 0) += 100
                End If
                If CChoix.ACatégorie = ECatégorie.U7 Then
                    If Club IsNot Club_Tot Then
                        Compte(12) = Equipe.AGroupe
                    Else
                        Compte(12) += Equipe.AGroupe
                    End If
                Else
                    Compte(12) += 1
                End If
                Compte(14) += Equipe.AMasculin
                Compte(15) += Equipe.AFéminin
                Compte(16) += (Equipe.AMasculin + Equipe.AFéminin)
            Next Equipe
            Compte(18) += Club.ARéelMasculin
            Compte(19) += Club.ARéelFéminin
            Compte(20) += (Club.ARéelMasculin + Club.ARéelFéminin)
            If Club IsNot Club_Tot Then
                Club_Tot.ARéelMasculin += Club.ARéelMasculin
                Club_Tot.ARéelFéminin += Club.ARéelFéminin
            End If
            Lign = Page.NewLigne(10)
            Lign.Add(Club.AClub, If(KEsp < Nb_Equipe - 1, StringAlignment.Near, StringAlignment.Center), ECadre.Tout)
            Lign.Add(SNULL)

            ' Keeps the columns that the header shows. U7 drops the team-type slots 0-11,
            ' inscription drops levels 4-11 and present counts 17-20, and the spacers that remain
            ' become empty cells.
            For KCat As Integer = 0 To Compte.Length - 1
                Select Case KCat
                    Case 0 To 2
                        If ModeU7 Then Continue For
                        Lign.Add(Compte(KCat))
                    Case 3, 7, 11
                        If Inscription OrElse ModeU7 Then Continue For
                        Lign.Add(SNULL)
                    Case 4 To 6, 8 To 10
                        If Inscription OrElse ModeU7 Then Continue For
                        Lign.Add(Compte(KCat))
                    Case 13
                        Lign.Add(SNULL)
                    Case 17
                        If Inscription Then Continue For
                        Lign.Add(SNULL)
                    Case 18 To 20
                        If Inscription Then Continue For
                        Lign.Add(Compte(KCat))
                    Case Else
                        Lign.Add(Compte(KCat))
                End Select
            Next

            ptr -= 1
            KEsp += 1

        Next Club

        Imprime_Effectifs = Cahier

    End Function

    ''' <summary>
    ''' Builds a page holding the title and the multi-row column headings. The layout is chosen by
    ''' window and category to match the cells that Imprime_Effectifs adds per row.
    ''' </summary>
    Private Function SP_Imprime_Effectif_Entête(vNombre As Integer, vFenêtre As EFenêtre, vTitre As String, ByRef vPage As Boolean, vPrésent As Boolean) As ClsImprimePage

        ' The 11 extra lines above vNombre are room for this header.
        Dim Page As New ClsImprimePage(11 + vNombre)

        Page.AddTitre(vTitre, vPage, 1)

        Dim Lign As ClsImprimeLigne

        If vFenêtre = EFenêtre.Inscription Then
            Page.NewLigne(1, False, -2).Add("Club")
            Lign = Page.NewLigne(4)
            Lign.Add(SNULL, 2)
            Lign.Add("Equipes", 4)
            Lign.Add(SNULL)
            Lign.Add("Joueurs", 3)
            Lign = Page.NewLigne(9)
            Lign.Add(SNULL, 2)
            Lign.Add("Masculin")
            Lign.Add("Mixte")
            Lign.Add("Féminin")
            Lign.Add("Total")
            Lign.Add(SNULL)
            Lign.Add("Masculin")
            Lign.Add("Féminin")
            Lign.Add("Total")
        Else
            If ACatégorie <> ECatégorie.U7 Then
                Page.NewLigne(1, False, -3).Add("Club")
                Lign = Page.NewLigne(4)
                Lign.Add(SNULL, 2)
                Lign.Add("Inscription des Equipes", 13)
                Lign.Add(SNULL)
                ' Without vPrésent the Joueurs heading spans both the Inscrits and Présents groups
                ' (7 cells); with it, only 3 cells.
                Lign.Add("Joueurs", If(vPrésent, 3, 7))
                Lign = Page.NewLigne(2, False, -2)
                Lign.Add(SNULL, 14)
                Lign.Add("Total")
                Lign = Page.NewLigne(10)
                Lign.Add(SNULL, 2)
                Lign.Add("Confirmés", 3)
                Lign.Add(SNULL)
                Lign.Add("Moyens", 3)
                Lign.Add(SNULL)
                Lign.Add("Débutants", 3)
                Lign.Add(SNULL, 3)
                Lign.Add("Inscrits", 3)
                Lign.Add(SNULL)
                Lign.Add("Présents", 3)
                Lign = Page.NewLigne(20)
                Lign.Add(SNULL, 2)
                Lign.Add("Mas.")
                Lign.Add("Mixte")
                Lign.Add("Fém.")
                Lign.Add(SNULL)
                Lign.Add("Mas.")
                Lign.Add("Mixte")
                Lign.Add("Fém.")
                Lign.Add(SNULL)
                Lign.Add("Mas.")
                Lign.Add("Mixte")
                Lign.Add("Fém.")
                Lign.Add(SNULL, 3)
                Lign.Add("Mas.")
                Lign.Add("Fém.")
                Lign.Add("Total")
                Lign.Add(SNULL)
                Lign.Add("Mas.")
                Lign.Add("Fém.")
                Lign.Add("Total")
            Else
                Lign = Page.NewLigne(3, False, -3)
                Lign.Add("Club")
                Lign.Add(SNULL)
                Lign.Add("Groupe")
                Lign = Page.NewLigne(2)
                Lign.Add(SNULL, 4)
                Lign.Add("Joueurs", If(vPrésent, 3, 7))
                Lign = Page.NewLigne(4)
                Lign.Add(SNULL, 4)
                Lign.Add("Inscrits", 3)
                Lign.Add(SNULL)
                Lign.Add("Présents", 3)
                Lign = Page.NewLigne(8)
                Lign.Add(SNULL, 4)
                Lign.Add("Mas.")
                Lign.Add("Fém.")
                Lign.Add("Total")
                Lign.Add(SNULL)
                Lign.Add("Mas.")
                Lign.Add("Fém.")
                Lign.Add("Total")
            End If
        End If

        Page.AddSéparateur()

        Return Page

    End Function



    ''' <summary>
    ''' Returns the same headcounts as Imprime_Effectifs as ;-separated text, with header lines
    ''' followed by one line per club and a final Total line. Unlike the print version, spacer slots
    ''' are left out entirely rather than written as empty cells.
    ''' </summary>
    Public Function CSV_Effectif(vFenêtre As EFenêtre) As String

        Dim ModeU7 As Boolean
        Dim Inscription As Boolean
        Dim Compte(20) As Integer

        ModeU7 = (CChoix.ACatégorie = ECatégorie.U7)
        Inscription = (vFenêtre = EFenêtre.Inscription)

        Dim Table As New ClsTable(Me(vFenêtre).Count + 4)
        Dim Ligne As String
        Dim KCat As Integer

        If Inscription Then
            Table.Add(";Equipes;;;;Joueurs;;")
            Table.Add("Club;Masculin;Mixte;Féminin;Total;Masculin;Féminin;Total")
        Else
            If ACatégorie <> ECatégorie.U7 Then
                Table.Add("Club;Equipes;;;;;;;;;;Joueurs;;;;;")
                Table.Add(";Confirmés;;;Moyens;;;Débutants;;;Total;Inscrits;;;Présents;;")
                Table.Add(";Masculin;Mixte;Féminin;Masculin;Mixte;Féminin;Masculin;Mixte;Féminin;;Masculin;Féminin;Total;Masculin;Féminin;Total")
            Else
                Table.Add("Club;Groupe;Joueurs;;;;;")
                Table.Add(";;Inscrits;;;Présents;;")
                Table.Add(";;Masculin;Féminin;Total;Masculin;Féminin;Total")
            End If
        End If

        Dim Club_Tot As New ClsListeEquipeClub(vFenêtre, "Total")

        ' As in the print version, the Total club is enumerated last and collects the teams and
        ' real counts of the clubs before it.
        Dim SourceClub As List(Of ClsListeEquipeClub) = New List(Of ClsListeEquipeClub)(Me(vFenêtre).Values) From {
            Club_Tot
        }

        For Each Club As ClsListeEquipeClub In SourceClub

            Array.Clear(Compte, 0, Compte.Length)

            For Each Equipe As ClsEquipe In Club
                If Club.AFenêtre = EFenêtre.Inscription Then
                    KCat = 0
                Else
                    KCat = CInt(Equipe.ANiveau) * 4
                End If
                If Equipe.AMasculin AndAlso Equipe.AFéminin Then
                    Compte(KCat + 1) += 1
                ElseIf Equipe.AMasculin Then
                    Compte(KCat + 0) += 1
                ElseIf Equipe.AFéminin Then
                    Compte(KCat + 2) += 1
                Else
                    Compte(KCat + 0) += 100
                End If
                If CChoix.ACatégorie = ECatégorie.U7 Then
                    If Club IsNot Club_Tot Then
                        Compte(12) = Equipe.AGroupe
                    Else
                        Compte(12) += Equipe.AGroupe
                    End If
                Else
                    Compte(12) += 1
                End If
                Compte(14) += Equipe.AMasculin
                Compte(15) += Equipe.AFéminin
                Compte(16) += (Equipe.AMasculin + Equipe.AFéminin)

                ' Adding teams to Club_Tot while it is being enumerated would fail, hence the
                ' guard.
                If Club IsNot Club_Tot Then
                    Club_Tot.Add(Equipe)
                End If
            Next Equipe
            Compte(18) += Club.ARéelMasculin
            Compte(19) += Club.ARéelFéminin
            Compte(20) += (Club.ARéelMasculin + Club.ARéelFéminin)

            If Club IsNot Club_Tot Then
                Club_Tot.ARéelMasculin += Club.ARéelMasculin
                Club_Tot.ARéelFéminin += Club.ARéelFéminin
            End If

            Dim T2 As New ClsTable(Compte.Length)
            T2.Add(Club.AClub)

            For KCat = 0 To Compte.Length - 1
                Select Case KCat
                    ' Spacer slots get no cell. For an inscription list that is not U7, a row
                    ' holds the club, slots 0-2, 12 and 14-16: 8 fields, matching the 8 header
                    ' columns.
                    Case 3, 7, 11, 13, 17
                        Continue For
                    Case 0 To 2
                        If ModeU7 Then Continue For
                        T2.Add(Compte(KCat))
                    Case 4 To 6, 8 To 10
                        If Inscription OrElse ModeU7 Then Continue For
                        T2.Add(Compte(KCat))
                    Case 18 To 20
                        If Inscription Then Continue For
                        T2.Add(Compte(KCat))
                    Case Else
                        T2.Add(Compte(KCat))
                End Select
            Next

            Ligne = T2.JoinCSV(";")
            T2 = Nothing

            Table.Add(Ligne)
        Next Club

        ' The final empty item ends the text with a line break.
        Table.Add(String.Empty)
        Ligne = Table.Join(SCRLF)
        Table = Nothing
        CSV_Effectif = Ligne

    End Function

End Class
