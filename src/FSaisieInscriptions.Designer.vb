Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FSaisieInscriptions
    Inherits Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If ADimension IsNot Nothing Then
                    ADimension.Dispose()
                    ADimension = Nothing
                End If
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.B_Quitter = New System.Windows.Forms.Button()
        Me.V_Fond = New System.Windows.Forms.Label()
        Me.P_Commande = New System.Windows.Forms.Panel()
        Me.U_Affichage = New LantaVo.UButtons()
        Me.U_Editions = New LantaVo.UCadre()
        Me.U_Edition = New LantaVo.UButtons()
        Me.U_Radios = New LantaVo.URadios()
        Me.U_Choix_Nom = New LantaVo.UCombo()
        Me.B_Répartition = New System.Windows.Forms.CheckBox()
        Me.B_Fixe_Mobile = New System.Windows.Forms.Button()
        Me.G_Salle = New System.Windows.Forms.TabControl()
        Me.L_Exempt = New System.Windows.Forms.Label()
        Me.B_Croisement = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.U_Couleur = New LantaVo.UEcran()
        Me.U_NbSalle = New LantaVo.UCombo()
        Me.U_NbTerrain = New LantaVo.UCombo()
        Me.U_NbPoules = New LantaVo.UCombo()
        Me.U_Saisie = New LantaVo.UCadre()
        Me.U_Abrégé = New LantaVo.UCombo()
        Me.U_Salle = New LantaVo.UCombo()
        Me.B_RAZ_Terrain = New System.Windows.Forms.Button()
        Me.U_NomEquipe = New LantaVo.UTexte()
        Me.U_Niveau = New LantaVo.UCombo()
        Me.U_Rang = New LantaVo.UCombo()
        Me.U_Terrain = New LantaVo.UCombo()
        Me.U_Féminin = New LantaVo.UTexte()
        Me.U_Masculin = New LantaVo.UTexte()
        Me.U_Supprimer_Club = New LantaVo.UButtons()
        Me.B_Ajouter_Club = New System.Windows.Forms.Button()
        Me.U_Index = New LantaVo.UTexte()
        Me.U_Club = New LantaVo.UTexte()
        Me.U_Catégorie = New LantaVo.UTexte()
        Me.U_Date = New LantaVo.UDate()
        Me.U_Site = New LantaVo.UTexte()
        Me.U_ListeClub = New LantaVo.UEcran()
        Me.U_Equipes = New LantaVo.UEcran()
        Me.P_Commande.SuspendLayout()
        Me.U_Editions.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.U_Saisie.SuspendLayout()
        Me.SuspendLayout()
        '
        'B_Quitter
        '
        Me.B_Quitter.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.B_Quitter.Location = New System.Drawing.Point(10, 715)
        Me.B_Quitter.Name = "B_Quitter"
        Me.B_Quitter.Size = New System.Drawing.Size(100, 40)
        Me.B_Quitter.TabIndex = 3
        Me.B_Quitter.Text = "Quitter"
        '
        'V_Fond
        '
        Me.V_Fond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.V_Fond.Location = New System.Drawing.Point(0, 0)
        Me.V_Fond.Name = "V_Fond"
        Me.V_Fond.Size = New System.Drawing.Size(1200, 785)
        Me.V_Fond.TabIndex = 10
        '
        'P_Commande
        '
        Me.P_Commande.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_Commande.Controls.Add(Me.U_Affichage)
        Me.P_Commande.Controls.Add(Me.U_Editions)
        Me.P_Commande.Controls.Add(Me.B_Quitter)
        Me.P_Commande.Location = New System.Drawing.Point(1070, 10)
        Me.P_Commande.Name = "P_Commande"
        Me.P_Commande.Size = New System.Drawing.Size(120, 765)
        Me.P_Commande.TabIndex = 4
        '
        'U_Affichage
        '
        Me.U_Affichage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Affichage.Location = New System.Drawing.Point(0, 265)
        Me.U_Affichage.Name = "U_Affichage"
        Me.U_Affichage.Size = New System.Drawing.Size(120, 110)
        Me.U_Affichage.TabIndex = 4
        Me.U_Affichage.ValeurCadre = "Affichage"
        Me.U_Affichage.ValeurHeights = "0;0"
        Me.U_Affichage.ValeurTextes = "Couleur;Affichage"
        '
        'U_Editions
        '
        Me.U_Editions.Controls.Add(Me.U_Edition)
        Me.U_Editions.Controls.Add(Me.U_Radios)
        Me.U_Editions.Controls.Add(Me.U_Choix_Nom)
        Me.U_Editions.Location = New System.Drawing.Point(0, 380)
        Me.U_Editions.Name = "U_Editions"
        Me.U_Editions.Size = New System.Drawing.Size(120, 330)
        Me.U_Editions.TabIndex = 2
        Me.U_Editions.Text = "Editions"
        '
        'U_Edition
        '
        Me.U_Edition.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Edition.Location = New System.Drawing.Point(10, 200)
        Me.U_Edition.Name = "U_Edition"
        Me.U_Edition.Size = New System.Drawing.Size(100, 120)
        Me.U_Edition.TabIndex = 2
        Me.U_Edition.ValeurHeights = "0;0;0"
        Me.U_Edition.ValeurTextes = "Sauvegarde Fichier;Fichier CSV;Imprimer"
        '
        'U_Radios
        '
        Me.U_Radios.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Radios.Location = New System.Drawing.Point(10, 20)
        Me.U_Radios.Name = "U_Radios"
        Me.U_Radios.Size = New System.Drawing.Size(100, 135)
        Me.U_Radios.TabIndex = 0
        Me.U_Radios.ValeurHeights = "1;1;1;2;2"
        Me.U_Radios.ValeurTextes = "Effectifs;Clubs;Terrain;Planning Salle 1;Annonce Salle 1"
        '
        'U_Choix_Nom
        '
        Me.U_Choix_Nom.Enabled = False
        Me.U_Choix_Nom.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Choix_Nom.Location = New System.Drawing.Point(10, 165)
        Me.U_Choix_Nom.Name = "U_Choix_Nom"
        Me.U_Choix_Nom.Size = New System.Drawing.Size(100, 23)
        Me.U_Choix_Nom.TabIndex = 1
        Me.U_Choix_Nom.ValeurAlign = 50
        '
        'B_Répartition
        '
        Me.B_Répartition.Location = New System.Drawing.Point(290, 155)
        Me.B_Répartition.Name = "B_Répartition"
        Me.B_Répartition.Size = New System.Drawing.Size(125, 23)
        Me.B_Répartition.TabIndex = 6
        Me.B_Répartition.Text = "Sans répartition"
        '
        'B_Fixe_Mobile
        '
        Me.B_Fixe_Mobile.Location = New System.Drawing.Point(290, 100)
        Me.B_Fixe_Mobile.Name = "B_Fixe_Mobile"
        Me.B_Fixe_Mobile.Size = New System.Drawing.Size(120, 40)
        Me.B_Fixe_Mobile.TabIndex = 4
        Me.B_Fixe_Mobile.Text = "Tous les terrains" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fixes / Mobiles"
        '
        'G_Salle
        '
        Me.G_Salle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.G_Salle.Location = New System.Drawing.Point(15, 530)
        Me.G_Salle.Name = "G_Salle"
        Me.G_Salle.SelectedIndex = 0
        Me.G_Salle.Size = New System.Drawing.Size(1043, 242)
        Me.G_Salle.TabIndex = 5
        '
        'L_Exempt
        '
        Me.L_Exempt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.L_Exempt.BackColor = System.Drawing.Color.OrangeRed
        Me.L_Exempt.Location = New System.Drawing.Point(230, 533)
        Me.L_Exempt.Name = "L_Exempt"
        Me.L_Exempt.Size = New System.Drawing.Size(160, 20)
        Me.L_Exempt.TabIndex = 6
        Me.L_Exempt.Text = "Un exempt par poule"
        Me.L_Exempt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'B_Croisement
        '
        Me.B_Croisement.Location = New System.Drawing.Point(155, 155)
        Me.B_Croisement.Name = "B_Croisement"
        Me.B_Croisement.Size = New System.Drawing.Size(125, 23)
        Me.B_Croisement.TabIndex = 5
        Me.B_Croisement.Text = "Sans croisement"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.U_Couleur)
        Me.Panel1.Controls.Add(Me.B_Croisement)
        Me.Panel1.Controls.Add(Me.B_Répartition)
        Me.Panel1.Controls.Add(Me.U_NbSalle)
        Me.Panel1.Controls.Add(Me.U_NbTerrain)
        Me.Panel1.Controls.Add(Me.U_NbPoules)
        Me.Panel1.Controls.Add(Me.B_Fixe_Mobile)
        Me.Panel1.Location = New System.Drawing.Point(400, 370)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(430, 180)
        Me.Panel1.TabIndex = 2
        '
        'U_Couleur
        '
        Me.U_Couleur.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Couleur.Location = New System.Drawing.Point(5, 5)
        Me.U_Couleur.Name = "U_Couleur"
        Me.U_Couleur.Size = New System.Drawing.Size(420, 80)
        Me.U_Couleur.TabIndex = 0
        '
        'U_NbSalle
        '
        Me.U_NbSalle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_NbSalle.Location = New System.Drawing.Point(5, 90)
        Me.U_NbSalle.Name = "U_NbSalle"
        Me.U_NbSalle.Size = New System.Drawing.Size(75, 55)
        Me.U_NbSalle.TabIndex = 1
        Me.U_NbSalle.TabStop = False
        Me.U_NbSalle.ValeurAlign = 50
        Me.U_NbSalle.ValeurCadre = "Salle"
        '
        'U_NbTerrain
        '
        Me.U_NbTerrain.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_NbTerrain.Location = New System.Drawing.Point(100, 90)
        Me.U_NbTerrain.Name = "U_NbTerrain"
        Me.U_NbTerrain.Size = New System.Drawing.Size(75, 55)
        Me.U_NbTerrain.TabIndex = 2
        Me.U_NbTerrain.ValeurAlign = 50
        Me.U_NbTerrain.ValeurCadre = "Terrain"
        '
        'U_NbPoules
        '
        Me.U_NbPoules.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_NbPoules.Location = New System.Drawing.Point(195, 90)
        Me.U_NbPoules.Name = "U_NbPoules"
        Me.U_NbPoules.Size = New System.Drawing.Size(75, 55)
        Me.U_NbPoules.TabIndex = 3
        Me.U_NbPoules.ValeurAlign = 50
        Me.U_NbPoules.ValeurCadre = "Poule"
        '
        'U_Saisie
        '
        Me.U_Saisie.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.U_Saisie.Controls.Add(Me.U_Abrégé)
        Me.U_Saisie.Controls.Add(Me.U_Salle)
        Me.U_Saisie.Controls.Add(Me.B_RAZ_Terrain)
        Me.U_Saisie.Controls.Add(Me.U_NomEquipe)
        Me.U_Saisie.Controls.Add(Me.U_Niveau)
        Me.U_Saisie.Controls.Add(Me.U_Rang)
        Me.U_Saisie.Controls.Add(Me.U_Terrain)
        Me.U_Saisie.Controls.Add(Me.U_Féminin)
        Me.U_Saisie.Controls.Add(Me.U_Masculin)
        Me.U_Saisie.Controls.Add(Me.U_Supprimer_Club)
        Me.U_Saisie.Controls.Add(Me.B_Ajouter_Club)
        Me.U_Saisie.Controls.Add(Me.U_Index)
        Me.U_Saisie.Controls.Add(Me.U_Club)
        Me.U_Saisie.Location = New System.Drawing.Point(835, 10)
        Me.U_Saisie.Name = "U_Saisie"
        Me.U_Saisie.Size = New System.Drawing.Size(225, 400)
        Me.U_Saisie.TabIndex = 3
        Me.U_Saisie.Text = "Saisie engagement"
        '
        'U_Abrégé
        '
        Me.U_Abrégé.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Abrégé.Location = New System.Drawing.Point(120, 30)
        Me.U_Abrégé.Name = "U_Abrégé"
        Me.U_Abrégé.Size = New System.Drawing.Size(90, 23)
        Me.U_Abrégé.TabIndex = 1
        '
        'U_Salle
        '
        Me.U_Salle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Salle.Location = New System.Drawing.Point(10, 240)
        Me.U_Salle.Name = "U_Salle"
        Me.U_Salle.Size = New System.Drawing.Size(155, 23)
        Me.U_Salle.TabIndex = 7
        Me.U_Salle.ValeurAlign = 70
        Me.U_Salle.ValeurTitre = "Salle"
        '
        'B_RAZ_Terrain
        '
        Me.B_RAZ_Terrain.Image = My.Resources.Resources.B_Raz
        Me.B_RAZ_Terrain.Location = New System.Drawing.Point(175, 288)
        Me.B_RAZ_Terrain.Name = "B_RAZ_Terrain"
        Me.B_RAZ_Terrain.Size = New System.Drawing.Size(24, 24)
        Me.B_RAZ_Terrain.TabIndex = 10
        '
        'U_NomEquipe
        '
        Me.U_NomEquipe.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_NomEquipe.Location = New System.Drawing.Point(10, 205)
        Me.U_NomEquipe.Name = "U_NomEquipe"
        Me.U_NomEquipe.Size = New System.Drawing.Size(200, 22)
        Me.U_NomEquipe.TabIndex = 6
        Me.U_NomEquipe.ValeurAlign = 70
        Me.U_NomEquipe.ValeurLengthMax = 4
        Me.U_NomEquipe.ValeurTitre = "Equipe"
        '
        'U_Niveau
        '
        Me.U_Niveau.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Niveau.Location = New System.Drawing.Point(10, 170)
        Me.U_Niveau.Name = "U_Niveau"
        Me.U_Niveau.Size = New System.Drawing.Size(160, 23)
        Me.U_Niveau.TabIndex = 5
        Me.U_Niveau.ValeurAlign = 70
        Me.U_Niveau.ValeurTitre = "Niveau"
        '
        'U_Rang
        '
        Me.U_Rang.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Rang.Location = New System.Drawing.Point(10, 310)
        Me.U_Rang.Name = "U_Rang"
        Me.U_Rang.Size = New System.Drawing.Size(155, 23)
        Me.U_Rang.TabIndex = 9
        Me.U_Rang.ValeurAlign = 70
        Me.U_Rang.ValeurTitre = "Rang"
        '
        'U_Terrain
        '
        Me.U_Terrain.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Terrain.Location = New System.Drawing.Point(10, 275)
        Me.U_Terrain.Name = "U_Terrain"
        Me.U_Terrain.Size = New System.Drawing.Size(155, 23)
        Me.U_Terrain.TabIndex = 8
        Me.U_Terrain.ValeurAlign = 70
        Me.U_Terrain.ValeurTitre = "Terrain"
        '
        'U_Féminin
        '
        Me.U_Féminin.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Féminin.Location = New System.Drawing.Point(10, 135)
        Me.U_Féminin.Name = "U_Féminin"
        Me.U_Féminin.Size = New System.Drawing.Size(130, 22)
        Me.U_Féminin.TabIndex = 4
        Me.U_Féminin.ValeurAlign = 70
        Me.U_Féminin.ValeurLengthMax = 4
        Me.U_Féminin.ValeurTitre = "Féminin"
        '
        'U_Masculin
        '
        Me.U_Masculin.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Masculin.Location = New System.Drawing.Point(10, 100)
        Me.U_Masculin.Name = "U_Masculin"
        Me.U_Masculin.Size = New System.Drawing.Size(130, 22)
        Me.U_Masculin.TabIndex = 3
        Me.U_Masculin.ValeurAlign = 70
        Me.U_Masculin.ValeurLengthMax = 4
        Me.U_Masculin.ValeurTitre = "Masculin"
        '
        'U_Supprimer_Club
        '
        Me.U_Supprimer_Club.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Supprimer_Club.Location = New System.Drawing.Point(15, 350)
        Me.U_Supprimer_Club.Name = "U_Supprimer_Club"
        Me.U_Supprimer_Club.Size = New System.Drawing.Size(100, 40)
        Me.U_Supprimer_Club.TabIndex = 11
        Me.U_Supprimer_Club.ValeurConfirmation = True
        Me.U_Supprimer_Club.ValeurTextes = "Supprimer"
        '
        'B_Ajouter_Club
        '
        Me.B_Ajouter_Club.Location = New System.Drawing.Point(120, 350)
        Me.B_Ajouter_Club.Name = "B_Ajouter_Club"
        Me.B_Ajouter_Club.Size = New System.Drawing.Size(90, 40)
        Me.B_Ajouter_Club.TabIndex = 12
        Me.B_Ajouter_Club.Text = "Ajouter"
        '
        'U_Index
        '
        Me.U_Index.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Index.Location = New System.Drawing.Point(10, 65)
        Me.U_Index.Name = "U_Index"
        Me.U_Index.Size = New System.Drawing.Size(130, 22)
        Me.U_Index.TabIndex = 2
        Me.U_Index.ValeurAlign = 70
        Me.U_Index.ValeurLengthMax = 4
        Me.U_Index.ValeurTitre = "Index"
        '
        'U_Club
        '
        Me.U_Club.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Club.Location = New System.Drawing.Point(10, 30)
        Me.U_Club.Name = "U_Club"
        Me.U_Club.Size = New System.Drawing.Size(110, 22)
        Me.U_Club.TabIndex = 0
        Me.U_Club.ValeurAlign = 40
        Me.U_Club.ValeurASCII = LantaVo.EASCII.AlphaNumMaj
        Me.U_Club.ValeurLengthMax = 20
        Me.U_Club.ValeurTitre = "Club"
        '
        'U_Catégorie
        '
        Me.U_Catégorie.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Catégorie.Location = New System.Drawing.Point(20, 20)
        Me.U_Catégorie.Name = "U_Catégorie"
        Me.U_Catégorie.Size = New System.Drawing.Size(110, 22)
        Me.U_Catégorie.TabIndex = 7
        Me.U_Catégorie.TabStop = False
        Me.U_Catégorie.ValeurAlign = 65
        Me.U_Catégorie.ValeurASCII = LantaVo.EASCII.Fixe
        Me.U_Catégorie.ValeurTitre = "Catégorie"
        '
        'U_Date
        '
        Me.U_Date.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Date.Location = New System.Drawing.Point(150, 20)
        Me.U_Date.Name = "U_Date"
        Me.U_Date.Size = New System.Drawing.Size(140, 22)
        Me.U_Date.TabIndex = 8
        Me.U_Date.ValeurAlign = 35
        Me.U_Date.ValeurTitre = "Date"
        '
        'U_Site
        '
        Me.U_Site.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Site.Location = New System.Drawing.Point(310, 20)
        Me.U_Site.Name = "U_Site"
        Me.U_Site.Size = New System.Drawing.Size(220, 22)
        Me.U_Site.TabIndex = 9
        Me.U_Site.ValeurAlign = 30
        Me.U_Site.ValeurASCII = LantaVo.EASCII.Majuscule
        Me.U_Site.ValeurLengthMax = 20
        Me.U_Site.ValeurTitre = "Site"
        '
        'U_ListeClub
        '
        Me.U_ListeClub.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_ListeClub.Location = New System.Drawing.Point(405, 58)
        Me.U_ListeClub.Name = "U_ListeClub"
        Me.U_ListeClub.Size = New System.Drawing.Size(420, 308)
        Me.U_ListeClub.TabIndex = 1
        '
        'U_Equipes
        '
        Me.U_Equipes.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Equipes.Location = New System.Drawing.Point(20, 58)
        Me.U_Equipes.Name = "U_Equipes"
        Me.U_Equipes.Size = New System.Drawing.Size(370, 460)
        Me.U_Equipes.TabIndex = 0
        '
        'FSaisieInscriptions
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1200, 785)
        Me.Controls.Add(Me.L_Exempt)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.U_Saisie)
        Me.Controls.Add(Me.U_Catégorie)
        Me.Controls.Add(Me.U_Date)
        Me.Controls.Add(Me.U_Site)
        Me.Controls.Add(Me.U_ListeClub)
        Me.Controls.Add(Me.P_Commande)
        Me.Controls.Add(Me.U_Equipes)
        Me.Controls.Add(Me.G_Salle)
        Me.Controls.Add(Me.V_Fond)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FSaisieInscriptions"
        Me.Text = "Saisie des inscriptions"
        Me.P_Commande.ResumeLayout(False)
        Me.U_Editions.ResumeLayout(False)
        Me.U_Editions.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.U_Saisie.ResumeLayout(False)
        Me.U_Saisie.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents B_Quitter As Button
    Private WithEvents V_Fond As Label

    Private WithEvents U_Equipes As UEcran
    Private WithEvents P_Commande As Panel
    Private WithEvents U_Supprimer_Club As UButtons
    Private WithEvents B_Ajouter_Club As Button
    Private WithEvents U_Index As UTexte
    Private WithEvents U_Féminin As UTexte
    Private WithEvents U_Masculin As UTexte
    Private WithEvents U_Club As UTexte
    Private WithEvents U_ListeClub As UEcran
    Private WithEvents U_Rang As UCombo
    Private WithEvents U_Terrain As UCombo
    Private WithEvents U_NbPoules As UCombo
    Private WithEvents U_NbTerrain As UCombo
    Private WithEvents U_Couleur As UEcran
    Private WithEvents U_Niveau As UCombo
    Private WithEvents U_NomEquipe As UTexte
    Private WithEvents B_RAZ_Terrain As Button
    Private WithEvents B_Fixe_Mobile As Button
    Private WithEvents G_Salle As TabControl
    Private WithEvents U_Salle As UCombo
    Private WithEvents U_NbSalle As UCombo
    Private WithEvents L_Exempt As Label
    Private WithEvents U_Abrégé As UCombo
    Private WithEvents B_Répartition As CheckBox
    Private WithEvents U_Choix_Nom As UCombo
    Private WithEvents U_Catégorie As UTexte
    Private WithEvents U_Date As UDate
    Private WithEvents U_Site As UTexte
    Private WithEvents B_Croisement As CheckBox
    Private WithEvents U_Saisie As UCadre
    Private WithEvents U_Editions As UCadre
    Private WithEvents Panel1 As Panel
    Private WithEvents U_Radios As URadios
    Private WithEvents U_Edition As UButtons
    Private WithEvents U_Affichage As UButtons
End Class
