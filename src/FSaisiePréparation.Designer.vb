<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSaisiePréparation
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If ADimension IsNot Nothing Then
                    ADimension.Dispose()
                    ADimension = Nothing
                End If
                If components IsNot Nothing Then components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.B_Quitter = New System.Windows.Forms.Button()
        Me.V_Fond = New System.Windows.Forms.Label()
        Me.P_Commande = New System.Windows.Forms.Panel()
        Me.U_Fichier = New UButtons()
        Me.U_Edition = New UButtons()
        Me.B_Ajouter_Club = New System.Windows.Forms.Button()
        Me.B_Valider_Réel = New System.Windows.Forms.Button()
        Me.U_Date = New UDate()
        Me.U_Catégorie = New UTexte()
        Me.U_ListeClub = New UEcran()
        Me.U_Site = New UTexte()
        Me.U_Féminin_Réel = New UTexte()
        Me.U_Masculin_Réel = New UTexte()
        Me.U_Abrégé = New UCombo()
        Me.U_Niveau = New UCombo()
        Me.U_Féminin = New UTexte()
        Me.U_Masculin = New UTexte()
        Me.U_Supprimer_Club = New UButtons()
        Me.U_Index = New UTexte()
        Me.U_Club = New UTexte()
        Me.U_Equipes = New UEcran()
        Me.U_Saisie = New UCadre()
        Me.U_Réel = New UCadre()
        Me.P_Commande.SuspendLayout()
        Me.U_Saisie.SuspendLayout()
        Me.U_Réel.SuspendLayout()
        Me.SuspendLayout()
        '
        'B_Quitter
        '
        Me.B_Quitter.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.B_Quitter.Location = New System.Drawing.Point(130, 200)
        Me.B_Quitter.Name = "B_Quitter"
        Me.B_Quitter.Size = New System.Drawing.Size(100, 40)
        Me.B_Quitter.TabIndex = 2
        Me.B_Quitter.Text = "Quitter"
        '
        'V_Fond
        '
        Me.V_Fond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.V_Fond.Location = New System.Drawing.Point(0, 0)
        Me.V_Fond.Name = "V_Fond"
        Me.V_Fond.Size = New System.Drawing.Size(1200, 785)
        Me.V_Fond.TabIndex = 8
        '
        'P_Commande
        '
        Me.P_Commande.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_Commande.Controls.Add(Me.U_Fichier)
        Me.P_Commande.Controls.Add(Me.U_Edition)
        Me.P_Commande.Controls.Add(Me.B_Quitter)
        Me.P_Commande.Location = New System.Drawing.Point(950, 525)
        Me.P_Commande.Name = "P_Commande"
        Me.P_Commande.Size = New System.Drawing.Size(240, 250)
        Me.P_Commande.TabIndex = 4
        '
        'U_Fichier
        '
        Me.U_Fichier.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Fichier.Location = New System.Drawing.Point(2, 80)
        Me.U_Fichier.Name = "U_Fichier"
        Me.U_Fichier.Size = New System.Drawing.Size(120, 110)
        Me.U_Fichier.TabIndex = 4
        Me.U_Fichier.ValeurCadre = "Fichier"
        Me.U_Fichier.ValeurHeights = "0;0"
        Me.U_Fichier.ValeurTextes = "Transfert Inscriptions;Sauvegarde Fichier"
        '
        'U_Edition
        '
        Me.U_Edition.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Edition.Location = New System.Drawing.Point(120, 40)
        Me.U_Edition.Name = "U_Edition"
        Me.U_Edition.Size = New System.Drawing.Size(120, 150)
        Me.U_Edition.TabIndex = 3
        Me.U_Edition.ValeurCadre = "Edition"
        Me.U_Edition.ValeurHeights = "0;0;0"
        Me.U_Edition.ValeurTextes = "Fichier CSV;Imprimer inscription;Imprimer Présent"
        '
        'B_Ajouter_Club
        '
        Me.B_Ajouter_Club.Location = New System.Drawing.Point(130, 180)
        Me.B_Ajouter_Club.Name = "B_Ajouter_Club"
        Me.B_Ajouter_Club.Size = New System.Drawing.Size(100, 40)
        Me.B_Ajouter_Club.TabIndex = 7
        Me.B_Ajouter_Club.Text = "Ajouter"
        '
        'B_Valider_Réel
        '
        Me.B_Valider_Réel.Location = New System.Drawing.Point(130, 85)
        Me.B_Valider_Réel.Name = "B_Valider_Réel"
        Me.B_Valider_Réel.Size = New System.Drawing.Size(100, 40)
        Me.B_Valider_Réel.TabIndex = 2
        Me.B_Valider_Réel.Text = "Valider"
        '
        'U_Date
        '
        Me.U_Date.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Date.Location = New System.Drawing.Point(150, 20)
        Me.U_Date.Name = "U_Date"
        Me.U_Date.Size = New System.Drawing.Size(140, 22)
        Me.U_Date.TabIndex = 6
        Me.U_Date.ValeurAlign = 35
        Me.U_Date.ValeurTitre = "Date"
        '
        'U_Catégorie
        '
        Me.U_Catégorie.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Catégorie.Location = New System.Drawing.Point(20, 20)
        Me.U_Catégorie.Name = "U_Catégorie"
        Me.U_Catégorie.Size = New System.Drawing.Size(110, 22)
        Me.U_Catégorie.TabIndex = 5
        Me.U_Catégorie.ValeurAlign = 65
        Me.U_Catégorie.ValeurTitre = "Catégorie"
        '
        'U_ListeClub
        '
        Me.U_ListeClub.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_ListeClub.Location = New System.Drawing.Point(720, 20)
        Me.U_ListeClub.Name = "U_ListeClub"
        Me.U_ListeClub.Size = New System.Drawing.Size(220, 441)
        Me.U_ListeClub.TabIndex = 1
        '
        'U_Site
        '
        Me.U_Site.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Site.Location = New System.Drawing.Point(310, 20)
        Me.U_Site.Name = "U_Site"
        Me.U_Site.Size = New System.Drawing.Size(220, 22)
        Me.U_Site.TabIndex = 7
        Me.U_Site.ValeurAlign = 30
        Me.U_Site.ValeurLengthMax = 20
        Me.U_Site.ValeurTitre = "Site"
        '
        'U_Féminin_Réel
        '
        Me.U_Féminin_Réel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Féminin_Réel.Location = New System.Drawing.Point(10, 55)
        Me.U_Féminin_Réel.Name = "U_Féminin_Réel"
        Me.U_Féminin_Réel.Size = New System.Drawing.Size(130, 22)
        Me.U_Féminin_Réel.TabIndex = 1
        Me.U_Féminin_Réel.ValeurAlign = 70
        Me.U_Féminin_Réel.ValeurLengthMax = 4
        Me.U_Féminin_Réel.ValeurTitre = "Féminin"
        '
        'U_Masculin_Réel
        '
        Me.U_Masculin_Réel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Masculin_Réel.Location = New System.Drawing.Point(10, 25)
        Me.U_Masculin_Réel.Name = "U_Masculin_Réel"
        Me.U_Masculin_Réel.Size = New System.Drawing.Size(130, 22)
        Me.U_Masculin_Réel.TabIndex = 0
        Me.U_Masculin_Réel.ValeurAlign = 70
        Me.U_Masculin_Réel.ValeurLengthMax = 4
        Me.U_Masculin_Réel.ValeurTitre = "Masculin"
        '
        'U_Abrégé
        '
        Me.U_Abrégé.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Abrégé.Location = New System.Drawing.Point(140, 25)
        Me.U_Abrégé.Name = "U_Abrégé"
        Me.U_Abrégé.Size = New System.Drawing.Size(90, 23)
        Me.U_Abrégé.TabIndex = 1
        '
        'U_Niveau
        '
        Me.U_Niveau.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Niveau.Location = New System.Drawing.Point(10, 150)
        Me.U_Niveau.Name = "U_Niveau"
        Me.U_Niveau.Size = New System.Drawing.Size(160, 23)
        Me.U_Niveau.TabIndex = 5
        Me.U_Niveau.ValeurAlign = 70
        Me.U_Niveau.ValeurTitre = "Niveau"
        '
        'U_Féminin
        '
        Me.U_Féminin.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Féminin.Location = New System.Drawing.Point(10, 120)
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
        Me.U_Masculin.Location = New System.Drawing.Point(10, 90)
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
        Me.U_Supprimer_Club.Location = New System.Drawing.Point(10, 180)
        Me.U_Supprimer_Club.Name = "U_Supprimer_Club"
        Me.U_Supprimer_Club.Size = New System.Drawing.Size(100, 40)
        Me.U_Supprimer_Club.TabIndex = 6
        Me.U_Supprimer_Club.ValeurConfirmation = True
        Me.U_Supprimer_Club.ValeurTextes = "Supprimer"
        '
        'U_Index
        '
        Me.U_Index.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Index.Location = New System.Drawing.Point(10, 60)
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
        Me.U_Club.Location = New System.Drawing.Point(10, 25)
        Me.U_Club.Name = "U_Club"
        Me.U_Club.Size = New System.Drawing.Size(130, 22)
        Me.U_Club.TabIndex = 0
        Me.U_Club.ValeurAlign = 50
        Me.U_Club.ValeurLengthMax = 20
        Me.U_Club.ValeurTitre = "Club"
        '
        'U_Equipes
        '
        Me.U_Equipes.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Equipes.Location = New System.Drawing.Point(20, 58)
        Me.U_Equipes.Name = "U_Equipes"
        Me.U_Equipes.Size = New System.Drawing.Size(680, 705)
        Me.U_Equipes.TabIndex = 0
        '
        'U_Saisie
        '
        Me.U_Saisie.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.U_Saisie.Controls.Add(Me.U_Abrégé)
        Me.U_Saisie.Controls.Add(Me.U_Niveau)
        Me.U_Saisie.Controls.Add(Me.U_Féminin)
        Me.U_Saisie.Controls.Add(Me.U_Masculin)
        Me.U_Saisie.Controls.Add(Me.U_Supprimer_Club)
        Me.U_Saisie.Controls.Add(Me.B_Ajouter_Club)
        Me.U_Saisie.Controls.Add(Me.U_Index)
        Me.U_Saisie.Controls.Add(Me.U_Club)
        Me.U_Saisie.Location = New System.Drawing.Point(950, 20)
        Me.U_Saisie.Name = "U_Saisie"
        Me.U_Saisie.Size = New System.Drawing.Size(240, 230)
        Me.U_Saisie.TabIndex = 2
        Me.U_Saisie.Text = "Saisie engagement"
        '
        'U_Réel
        '
        Me.U_Réel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.U_Réel.Controls.Add(Me.U_Féminin_Réel)
        Me.U_Réel.Controls.Add(Me.U_Masculin_Réel)
        Me.U_Réel.Controls.Add(Me.B_Valider_Réel)
        Me.U_Réel.Location = New System.Drawing.Point(950, 255)
        Me.U_Réel.Name = "U_Réel"
        Me.U_Réel.Size = New System.Drawing.Size(240, 135)
        Me.U_Réel.TabIndex = 3
        Me.U_Réel.Text = "Effectif total réel"
        '
        'FSaisiePréparation
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1200, 785)
        Me.Controls.Add(Me.U_Réel)
        Me.Controls.Add(Me.U_Saisie)
        Me.Controls.Add(Me.U_Date)
        Me.Controls.Add(Me.U_Catégorie)
        Me.Controls.Add(Me.U_ListeClub)
        Me.Controls.Add(Me.U_Site)
        Me.Controls.Add(Me.U_Equipes)
        Me.Controls.Add(Me.P_Commande)
        Me.Controls.Add(Me.V_Fond)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FSaisiePréparation"
        Me.Text = "Préparation de la saisie des inscriptions"
        Me.P_Commande.ResumeLayout(False)
        Me.U_Saisie.ResumeLayout(False)
        Me.U_Saisie.PerformLayout()
        Me.U_Réel.ResumeLayout(False)
        Me.U_Réel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents B_Quitter As System.Windows.Forms.Button
    Private WithEvents V_Fond As System.Windows.Forms.Label
    Private WithEvents U_Equipes As UEcran
    Private WithEvents P_Commande As System.Windows.Forms.Panel
    Private WithEvents U_Supprimer_Club As UButtons
    Private WithEvents B_Ajouter_Club As System.Windows.Forms.Button
    Private WithEvents U_Index As UTexte
    Private WithEvents U_Féminin As UTexte
    Private WithEvents U_Masculin As UTexte
    Private WithEvents U_Club As UTexte
    Private WithEvents U_ListeClub As UEcran
    Private WithEvents U_Niveau As UCombo
    Private WithEvents U_Féminin_Réel As UTexte
    Private WithEvents U_Masculin_Réel As UTexte
    Private WithEvents B_Valider_Réel As System.Windows.Forms.Button
    Private WithEvents U_Site As UTexte
    Private WithEvents U_Abrégé As UCombo
    Private WithEvents U_Catégorie As UTexte
    Private WithEvents U_Date As UDate
    Private WithEvents U_Saisie As UCadre
    Private WithEvents U_Réel As UCadre
    Private WithEvents U_Edition As UButtons
    Private WithEvents U_Fichier As UButtons
End Class
