<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FSaisiePréparationU7
  Inherits System.Windows.Forms.Form

  <System.Diagnostics.DebuggerNonUserCode()>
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

  'Indispensable à la designer
  Private components As System.ComponentModel.IContainer

  'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
  'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
  'Ne la modifiez pas à l'aide de l'éditeur de code.
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    B_Quitter = New System.Windows.Forms.Button()
    V_Fond = New System.Windows.Forms.Label()
    P_Commande = New System.Windows.Forms.Panel()
    U_Edition = New UButtons()
    U_Réel = New UCadre()
    U_Féminin_Réel = New UTexte()
    U_Masculin_Réel = New UTexte()
    B_Valider_Réel = New System.Windows.Forms.Button()
    U_Saisie = New UCadre()
    U_Féminin = New UTexte()
    U_Supprimer_Club = New UButtons()
    B_Ajouter_Club = New System.Windows.Forms.Button()
    U_NbGroupe = New UTexte()
    U_Abrégé = New UCombo()
    U_Club = New UTexte()
    U_Masculin = New UTexte()
    U_Catégorie = New UTexte()
    U_Date = New UDate()
    U_Site = New UTexte()
    U_Equipes = New UEcran()
    P_Commande.SuspendLayout()
    U_Réel.SuspendLayout()
    U_Saisie.SuspendLayout()
    SuspendLayout()
    '
    'B_Quitter
    '
    B_Quitter.DialogResult = System.Windows.Forms.DialogResult.Cancel
    B_Quitter.Location = New System.Drawing.Point(10, 210)
    B_Quitter.Name = "B_Quitter"
    B_Quitter.Size = New System.Drawing.Size(100, 40)
    B_Quitter.TabIndex = 1
    B_Quitter.Text = "Quitter"
    '
    'V_Fond
    '
    V_Fond.Dock = System.Windows.Forms.DockStyle.Fill
    V_Fond.Location = New System.Drawing.Point(0, 0)
    V_Fond.Name = "V_Fond"
    V_Fond.Size = New System.Drawing.Size(1045, 785)
    V_Fond.TabIndex = 7
    '
    'P_Commande
    '
    P_Commande.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    P_Commande.Controls.Add(U_Edition)
    P_Commande.Controls.Add(B_Quitter)
    P_Commande.Location = New System.Drawing.Point(915, 515)
    P_Commande.Name = "P_Commande"
    P_Commande.Size = New System.Drawing.Size(120, 260)
    P_Commande.TabIndex = 3
    '
    'U_Edition
    '
    U_Edition.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    U_Edition.Location = New System.Drawing.Point(0, 15)
    U_Edition.Name = "U_Edition"
    U_Edition.Size = New System.Drawing.Size(120, 190)
    U_Edition.TabIndex = 0
    U_Edition.ValeurCadre = "Edition"
    U_Edition.ValeurHeights = "0;0;0"
    U_Edition.ValeurTextes = "Sauvegarde Fichier;Fichier CSV;Imprimer inscription;Imprimer Présent"
    '
    'U_Réel
    '
    U_Réel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    U_Réel.Controls.Add(U_Féminin_Réel)
    U_Réel.Controls.Add(U_Masculin_Réel)
    U_Réel.Controls.Add(B_Valider_Réel)
    U_Réel.Location = New System.Drawing.Point(795, 245)
    U_Réel.Name = "U_Réel"
    U_Réel.Size = New System.Drawing.Size(240, 135)
    U_Réel.TabIndex = 2
    U_Réel.Text = "Effectif total réel"
    '
    'U_Féminin_Réel
    '
    U_Féminin_Réel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    U_Féminin_Réel.Location = New System.Drawing.Point(10, 55)
    U_Féminin_Réel.Name = "U_Féminin_Réel"
    U_Féminin_Réel.Size = New System.Drawing.Size(130, 22)
    U_Féminin_Réel.TabIndex = 1
    U_Féminin_Réel.ValeurAlign = 70
    U_Féminin_Réel.ValeurASCII = ModEnumération.EASCII.Numérique
    U_Féminin_Réel.ValeurLengthMax = 4
    U_Féminin_Réel.ValeurTitre = "Féminin"
    '
    'U_Masculin_Réel
    '
    U_Masculin_Réel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    U_Masculin_Réel.Location = New System.Drawing.Point(10, 25)
    U_Masculin_Réel.Name = "U_Masculin_Réel"
    U_Masculin_Réel.Size = New System.Drawing.Size(130, 22)
    U_Masculin_Réel.TabIndex = 0
    U_Masculin_Réel.ValeurAlign = 70
    U_Masculin_Réel.ValeurASCII = ModEnumération.EASCII.Numérique
    U_Masculin_Réel.ValeurLengthMax = 4
    U_Masculin_Réel.ValeurTitre = "Masculin"
    '
    'B_Valider_Réel
    '
    B_Valider_Réel.Location = New System.Drawing.Point(130, 85)
    B_Valider_Réel.Name = "B_Valider_Réel"
    B_Valider_Réel.Size = New System.Drawing.Size(100, 40)
    B_Valider_Réel.TabIndex = 2
    B_Valider_Réel.Text = "Valider"
    '
    'U_Saisie
    '
    U_Saisie.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    U_Saisie.Controls.Add(U_Féminin)
    U_Saisie.Controls.Add(U_Supprimer_Club)
    U_Saisie.Controls.Add(B_Ajouter_Club)
    U_Saisie.Controls.Add(U_NbGroupe)
    U_Saisie.Controls.Add(U_Abrégé)
    U_Saisie.Controls.Add(U_Club)
    U_Saisie.Controls.Add(U_Masculin)
    U_Saisie.Location = New System.Drawing.Point(795, 20)
    U_Saisie.Name = "U_Saisie"
    U_Saisie.Size = New System.Drawing.Size(240, 215)
    U_Saisie.TabIndex = 1
    U_Saisie.Text = "Saisie engagement"
    '
    'U_Féminin
    '
    U_Féminin.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    U_Féminin.Location = New System.Drawing.Point(10, 100)
    U_Féminin.Name = "U_Féminin"
    U_Féminin.Size = New System.Drawing.Size(130, 22)
    U_Féminin.TabIndex = 3
    U_Féminin.ValeurAlign = 75
    U_Féminin.ValeurASCII = ModEnumération.EASCII.Numérique
    U_Féminin.ValeurLengthMax = 4
    U_Féminin.ValeurTitre = "Féminin"
    '
    'U_Supprimer_Club
    '
    U_Supprimer_Club.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    U_Supprimer_Club.Location = New System.Drawing.Point(10, 165)
    U_Supprimer_Club.Name = "U_Supprimer_Club"
    U_Supprimer_Club.Size = New System.Drawing.Size(100, 40)
    U_Supprimer_Club.TabIndex = 5
    U_Supprimer_Club.ValeurConfirmation = True
    U_Supprimer_Club.ValeurTextes = "Supprimer"
    '
    'B_Ajouter_Club
    '
    B_Ajouter_Club.Location = New System.Drawing.Point(130, 165)
    B_Ajouter_Club.Name = "B_Ajouter_Club"
    B_Ajouter_Club.Size = New System.Drawing.Size(100, 40)
    B_Ajouter_Club.TabIndex = 6
    B_Ajouter_Club.Text = "Ajouter"
    '
    'U_NbGroupe
    '
    U_NbGroupe.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    U_NbGroupe.Location = New System.Drawing.Point(10, 135)
    U_NbGroupe.Name = "U_NbGroupe"
    U_NbGroupe.Size = New System.Drawing.Size(130, 22)
    U_NbGroupe.TabIndex = 4
    U_NbGroupe.ValeurAlign = 75
    U_NbGroupe.ValeurASCII = ModEnumération.EASCII.Numérique
    U_NbGroupe.ValeurLengthMax = 4
    U_NbGroupe.ValeurTitre = "Nb Groupe"
    '
    'U_Abrégé
    '
    U_Abrégé.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    U_Abrégé.Location = New System.Drawing.Point(140, 30)
    U_Abrégé.Name = "U_Abrégé"
    U_Abrégé.Size = New System.Drawing.Size(90, 23)
    U_Abrégé.TabIndex = 1
    '
    'U_Club
    '
    U_Club.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    U_Club.Location = New System.Drawing.Point(10, 30)
    U_Club.Name = "U_Club"
    U_Club.Size = New System.Drawing.Size(130, 22)
    U_Club.TabIndex = 0
    U_Club.ValeurAlign = 50
    U_Club.ValeurASCII = ModEnumération.EASCII.AlphaNumMaj
    U_Club.ValeurLengthMax = 20
    U_Club.ValeurTitre = "Club"
    '
    'U_Masculin
    '
    U_Masculin.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    U_Masculin.Location = New System.Drawing.Point(10, 65)
    U_Masculin.Name = "U_Masculin"
    U_Masculin.Size = New System.Drawing.Size(130, 22)
    U_Masculin.TabIndex = 2
    U_Masculin.ValeurAlign = 75
    U_Masculin.ValeurASCII = ModEnumération.EASCII.Numérique
    U_Masculin.ValeurLengthMax = 4
    U_Masculin.ValeurTitre = "Masculin"
    '
    'U_Catégorie
    '
    U_Catégorie.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    U_Catégorie.Location = New System.Drawing.Point(20, 20)
    U_Catégorie.Name = "U_Catégorie"
    U_Catégorie.Size = New System.Drawing.Size(110, 22)
    U_Catégorie.TabIndex = 4
    U_Catégorie.TabStop = False
    U_Catégorie.ValeurAlign = 65
    U_Catégorie.ValeurASCII = ModEnumération.EASCII.Fixe
    U_Catégorie.ValeurTextAlign = System.Windows.Forms.HorizontalAlignment.Center
    U_Catégorie.ValeurTitre = "Catégorie"
    '
    'U_Date
    '
    U_Date.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    U_Date.Location = New System.Drawing.Point(150, 20)
    U_Date.Name = "U_Date"
    U_Date.Size = New System.Drawing.Size(140, 22)
    U_Date.TabIndex = 5
    U_Date.ValeurAlign = 35
    U_Date.ValeurTitre = "Date"
    '
    'U_Site
    '
    U_Site.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    U_Site.Location = New System.Drawing.Point(310, 20)
    U_Site.Name = "U_Site"
    U_Site.Size = New System.Drawing.Size(220, 22)
    U_Site.TabIndex = 6
    U_Site.ValeurAlign = 30
    U_Site.ValeurASCII = ModEnumération.EASCII.Majuscule
    U_Site.ValeurLengthMax = 20
    U_Site.ValeurTitre = "Site"
    '
    'U_Equipes
    '
    U_Equipes.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    U_Equipes.Location = New System.Drawing.Point(20, 58)
    U_Equipes.Name = "U_Equipes"
    U_Equipes.Size = New System.Drawing.Size(765, 707)
    U_Equipes.TabIndex = 0
    '
    'FSaisiePréparationU7
    '
    AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    ClientSize = New System.Drawing.Size(1045, 785)
    Controls.Add(U_Réel)
    Controls.Add(U_Saisie)
    Controls.Add(U_Catégorie)
    Controls.Add(U_Date)
    Controls.Add(U_Site)
    Controls.Add(P_Commande)
    Controls.Add(U_Equipes)
    Controls.Add(V_Fond)
    Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Name = "FSaisiePréparationU7"
    Text = "Saisie des inscriptions"
    P_Commande.ResumeLayout(False)
    U_Réel.ResumeLayout(False)
    U_Réel.PerformLayout()
    U_Saisie.ResumeLayout(False)
    U_Saisie.PerformLayout()
    ResumeLayout(False)
  End Sub
  Private WithEvents B_Quitter As Button

  Private WithEvents V_Fond As Label

  Private WithEvents U_Equipes As UEcran

  Private WithEvents P_Commande As Panel

  Private WithEvents U_Supprimer_Club As UButtons

  Private WithEvents B_Ajouter_Club As Button

  Private WithEvents U_NbGroupe As UTexte

  Private WithEvents U_Féminin As UTexte

  Private WithEvents U_Masculin As UTexte

  Private WithEvents U_Club As UTexte

  Private WithEvents U_Féminin_Réel As UTexte

  Private WithEvents U_Masculin_Réel As UTexte

  Private WithEvents B_Valider_Réel As Button

  Private WithEvents U_Site As UTexte

  Private WithEvents U_Abrégé As UCombo

  Private WithEvents U_Date As UDate

  Private WithEvents U_Catégorie As UTexte

  Private WithEvents U_Saisie As UCadre

  Private WithEvents U_Réel As UCadre

  Private WithEvents U_Edition As UButtons
End Class
