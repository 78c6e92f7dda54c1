<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPréviewImprimante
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
                If components IsNot Nothing Then
                    components.Dispose()
                End If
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
        Me.components = New System.ComponentModel.Container()
        Me.V_Fond = New System.Windows.Forms.Label()
        Me.B_Quitter = New System.Windows.Forms.Button()
        Me.B_Imprime = New System.Windows.Forms.Button()
        Me.P_Commande = New System.Windows.Forms.Panel()
        Me.U_Erreur = New LantaVo.UCadre()
        Me.V_Erreur = New System.Windows.Forms.Label()
        Me.U_Etendu = New LantaVo.UCadre()
        Me.U_Total = New LantaVo.UTexte()
        Me.U_Page_A = New LantaVo.UTexte()
        Me.V_Fléche_Haut_A = New System.Windows.Forms.Label()
        Me.V_Fléche_Bas_A = New System.Windows.Forms.Label()
        Me.U_Page_De = New LantaVo.UTexte()
        Me.V_Fléche_Haut_Du = New System.Windows.Forms.Label()
        Me.V_Fléche_Bas_Du = New System.Windows.Forms.Label()
        Me.B_Pages = New System.Windows.Forms.RadioButton()
        Me.B_Tout = New System.Windows.Forms.RadioButton()
        Me.U_Choix = New LantaVo.UCadre()
        Me.B_Heure = New System.Windows.Forms.CheckBox()
        Me.B_Date = New System.Windows.Forms.CheckBox()
        Me.B_PiedPage = New System.Windows.Forms.CheckBox()
        Me.B_Entête = New System.Windows.Forms.CheckBox()
        Me.U_NbCopie = New LantaVo.UTexte()
        Me.U_RectoVerso = New LantaVo.UCombo()
        Me.P_Commande1 = New System.Windows.Forms.Panel()
        Me.U_Imprimante = New LantaVo.UCombo()
        Me.U_Nom = New LantaVo.UTexte()
        Me.U_Image = New LantaVo.UImage()
        Me.U_ImageCheck = New LantaVo.UImageCheck()
        Me.V_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.P_Commande.SuspendLayout()
        Me.U_Erreur.SuspendLayout()
        Me.U_Etendu.SuspendLayout()
        Me.U_Choix.SuspendLayout()
        Me.P_Commande1.SuspendLayout()
        Me.SuspendLayout()
        '
        'V_Fond
        '
        Me.V_Fond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.V_Fond.Location = New System.Drawing.Point(0, 0)
        Me.V_Fond.Name = "V_Fond"
        Me.V_Fond.Size = New System.Drawing.Size(1200, 785)
        Me.V_Fond.TabIndex = 4
        '
        'B_Quitter
        '
        Me.B_Quitter.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.B_Quitter.Location = New System.Drawing.Point(10, 590)
        Me.B_Quitter.Name = "B_Quitter"
        Me.B_Quitter.Size = New System.Drawing.Size(100, 40)
        Me.B_Quitter.TabIndex = 6
        Me.B_Quitter.Text = "Quitter"
        '
        'B_Imprime
        '
        Me.B_Imprime.Location = New System.Drawing.Point(10, 540)
        Me.B_Imprime.Name = "B_Imprime"
        Me.B_Imprime.Size = New System.Drawing.Size(100, 40)
        Me.B_Imprime.TabIndex = 5
        Me.B_Imprime.Text = "Imprime"
        '
        'P_Commande
        '
        Me.P_Commande.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_Commande.Controls.Add(Me.U_Erreur)
        Me.P_Commande.Controls.Add(Me.U_Etendu)
        Me.P_Commande.Controls.Add(Me.U_Choix)
        Me.P_Commande.Controls.Add(Me.B_Quitter)
        Me.P_Commande.Controls.Add(Me.U_NbCopie)
        Me.P_Commande.Controls.Add(Me.B_Imprime)
        Me.P_Commande.Controls.Add(Me.U_RectoVerso)
        Me.P_Commande.Location = New System.Drawing.Point(1070, 135)
        Me.P_Commande.Name = "P_Commande"
        Me.P_Commande.Size = New System.Drawing.Size(125, 640)
        Me.P_Commande.TabIndex = 1
        '
        'U_Erreur
        '
        Me.U_Erreur.Controls.Add(Me.V_Erreur)
        Me.U_Erreur.Location = New System.Drawing.Point(5, 445)
        Me.U_Erreur.Name = "U_Erreur"
        Me.U_Erreur.Size = New System.Drawing.Size(110, 85)
        Me.U_Erreur.TabIndex = 7
        Me.U_Erreur.Text = "Erreur"
        '
        'V_Erreur
        '
        Me.V_Erreur.ForeColor = System.Drawing.Color.Red
        Me.V_Erreur.Location = New System.Drawing.Point(2, 18)
        Me.V_Erreur.Name = "V_Erreur"
        Me.V_Erreur.Size = New System.Drawing.Size(106, 65)
        Me.V_Erreur.TabIndex = 4
        Me.V_Erreur.Text = "Votre fichier" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "en attente" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "d’impression" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a" &
    " été supprimé"
        Me.V_Erreur.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'U_Etendu
        '
        Me.U_Etendu.Controls.Add(Me.U_Total)
        Me.U_Etendu.Controls.Add(Me.U_Page_A)
        Me.U_Etendu.Controls.Add(Me.V_Fléche_Haut_A)
        Me.U_Etendu.Controls.Add(Me.V_Fléche_Bas_A)
        Me.U_Etendu.Controls.Add(Me.U_Page_De)
        Me.U_Etendu.Controls.Add(Me.V_Fléche_Haut_Du)
        Me.U_Etendu.Controls.Add(Me.V_Fléche_Bas_Du)
        Me.U_Etendu.Controls.Add(Me.B_Pages)
        Me.U_Etendu.Controls.Add(Me.B_Tout)
        Me.U_Etendu.Location = New System.Drawing.Point(5, 5)
        Me.U_Etendu.Name = "U_Etendu"
        Me.U_Etendu.Size = New System.Drawing.Size(110, 195)
        Me.U_Etendu.TabIndex = 0
        Me.U_Etendu.Text = "Etendue"
        '
        'U_Total
        '
        Me.U_Total.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Total.Location = New System.Drawing.Point(30, 45)
        Me.U_Total.Name = "U_Total"
        Me.U_Total.Size = New System.Drawing.Size(40, 22)
        Me.U_Total.TabIndex = 1
        Me.U_Total.TabStop = False
        Me.U_Total.ValeurASCII = LantaVo.EASCII.Fixe
        Me.U_Total.ValeurTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'U_Page_A
        '
        Me.U_Page_A.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Page_A.Location = New System.Drawing.Point(5, 154)
        Me.U_Page_A.Name = "U_Page_A"
        Me.U_Page_A.Size = New System.Drawing.Size(65, 22)
        Me.U_Page_A.TabIndex = 6
        Me.U_Page_A.ValeurAlign = 25
        Me.U_Page_A.ValeurASCII = LantaVo.EASCII.Numérique
        Me.U_Page_A.ValeurTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.U_Page_A.ValeurTitre = "à"
        '
        'V_Fléche_Haut_A
        '
        Me.V_Fléche_Haut_A.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.V_Fléche_Haut_A.Image = My.Resources.Resources.B_Flêche_H
        Me.V_Fléche_Haut_A.Location = New System.Drawing.Point(80, 145)
        Me.V_Fléche_Haut_A.Name = "V_Fléche_Haut_A"
        Me.V_Fléche_Haut_A.Size = New System.Drawing.Size(25, 20)
        Me.V_Fléche_Haut_A.TabIndex = 7
        '
        'V_Fléche_Bas_A
        '
        Me.V_Fléche_Bas_A.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.V_Fléche_Bas_A.Image = My.Resources.Resources.B_Flêche_B
        Me.V_Fléche_Bas_A.Location = New System.Drawing.Point(80, 165)
        Me.V_Fléche_Bas_A.Name = "V_Fléche_Bas_A"
        Me.V_Fléche_Bas_A.Size = New System.Drawing.Size(25, 20)
        Me.V_Fléche_Bas_A.TabIndex = 8
        '
        'U_Page_De
        '
        Me.U_Page_De.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Page_De.Location = New System.Drawing.Point(5, 104)
        Me.U_Page_De.Name = "U_Page_De"
        Me.U_Page_De.Size = New System.Drawing.Size(65, 22)
        Me.U_Page_De.TabIndex = 3
        Me.U_Page_De.ValeurAlign = 25
        Me.U_Page_De.ValeurASCII = LantaVo.EASCII.Numérique
        Me.U_Page_De.ValeurTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.U_Page_De.ValeurTitre = "de"
        '
        'V_Fléche_Haut_Du
        '
        Me.V_Fléche_Haut_Du.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.V_Fléche_Haut_Du.Image = My.Resources.Resources.B_Flêche_H
        Me.V_Fléche_Haut_Du.Location = New System.Drawing.Point(80, 95)
        Me.V_Fléche_Haut_Du.Name = "V_Fléche_Haut_Du"
        Me.V_Fléche_Haut_Du.Size = New System.Drawing.Size(25, 20)
        Me.V_Fléche_Haut_Du.TabIndex = 4
        '
        'V_Fléche_Bas_Du
        '
        Me.V_Fléche_Bas_Du.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.V_Fléche_Bas_Du.Image = My.Resources.Resources.B_Flêche_B
        Me.V_Fléche_Bas_Du.Location = New System.Drawing.Point(80, 115)
        Me.V_Fléche_Bas_Du.Name = "V_Fléche_Bas_Du"
        Me.V_Fléche_Bas_Du.Size = New System.Drawing.Size(25, 20)
        Me.V_Fléche_Bas_Du.TabIndex = 5
        '
        'B_Pages
        '
        Me.B_Pages.Location = New System.Drawing.Point(10, 70)
        Me.B_Pages.Name = "B_Pages"
        Me.B_Pages.Size = New System.Drawing.Size(90, 23)
        Me.B_Pages.TabIndex = 2
        Me.B_Pages.Text = "Pages"
        '
        'B_Tout
        '
        Me.B_Tout.Checked = True
        Me.B_Tout.Location = New System.Drawing.Point(10, 20)
        Me.B_Tout.Name = "B_Tout"
        Me.B_Tout.Size = New System.Drawing.Size(90, 23)
        Me.B_Tout.TabIndex = 0
        Me.B_Tout.TabStop = True
        Me.B_Tout.Text = "Tout"
        '
        'U_Choix
        '
        Me.U_Choix.Controls.Add(Me.B_Heure)
        Me.U_Choix.Controls.Add(Me.B_Date)
        Me.U_Choix.Controls.Add(Me.B_PiedPage)
        Me.U_Choix.Controls.Add(Me.B_Entête)
        Me.U_Choix.Location = New System.Drawing.Point(5, 325)
        Me.U_Choix.Name = "U_Choix"
        Me.U_Choix.Size = New System.Drawing.Size(110, 115)
        Me.U_Choix.TabIndex = 3
        Me.U_Choix.Text = "Choix"
        '
        'B_Heure
        '
        Me.B_Heure.Location = New System.Drawing.Point(10, 90)
        Me.B_Heure.Name = "B_Heure"
        Me.B_Heure.Size = New System.Drawing.Size(90, 23)
        Me.B_Heure.TabIndex = 3
        Me.B_Heure.Text = "Heure"
        '
        'B_Date
        '
        Me.B_Date.Location = New System.Drawing.Point(10, 70)
        Me.B_Date.Name = "B_Date"
        Me.B_Date.Size = New System.Drawing.Size(90, 23)
        Me.B_Date.TabIndex = 2
        Me.B_Date.Text = "Date"
        '
        'B_PiedPage
        '
        Me.B_PiedPage.Location = New System.Drawing.Point(10, 40)
        Me.B_PiedPage.Name = "B_PiedPage"
        Me.B_PiedPage.Size = New System.Drawing.Size(90, 23)
        Me.B_PiedPage.TabIndex = 1
        Me.B_PiedPage.Text = "Pied page"
        '
        'B_Entête
        '
        Me.B_Entête.Location = New System.Drawing.Point(10, 20)
        Me.B_Entête.Name = "B_Entête"
        Me.B_Entête.Size = New System.Drawing.Size(90, 23)
        Me.B_Entête.TabIndex = 0
        Me.B_Entête.Text = "Entête"
        '
        'U_NbCopie
        '
        Me.U_NbCopie.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_NbCopie.Location = New System.Drawing.Point(5, 265)
        Me.U_NbCopie.Name = "U_NbCopie"
        Me.U_NbCopie.Size = New System.Drawing.Size(110, 55)
        Me.U_NbCopie.TabIndex = 1
        Me.U_NbCopie.ValeurASCII = LantaVo.EASCII.Numérique
        Me.U_NbCopie.ValeurCadre = "Nb de Copie"
        '
        'U_RectoVerso
        '
        Me.U_RectoVerso.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_RectoVerso.Location = New System.Drawing.Point(5, 205)
        Me.U_RectoVerso.Name = "U_RectoVerso"
        Me.U_RectoVerso.Size = New System.Drawing.Size(110, 55)
        Me.U_RectoVerso.TabIndex = 2
        Me.U_RectoVerso.ValeurCadre = "Recto Verso"
        '
        'P_Commande1
        '
        Me.P_Commande1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_Commande1.Controls.Add(Me.U_Imprimante)
        Me.P_Commande1.Controls.Add(Me.U_Nom)
        Me.P_Commande1.Location = New System.Drawing.Point(20, 740)
        Me.P_Commande1.Name = "P_Commande1"
        Me.P_Commande1.Size = New System.Drawing.Size(1011, 30)
        Me.P_Commande1.TabIndex = 2
        '
        'U_Imprimante
        '
        Me.U_Imprimante.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.U_Imprimante.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Imprimante.Location = New System.Drawing.Point(460, 0)
        Me.U_Imprimante.Name = "U_Imprimante"
        Me.U_Imprimante.Size = New System.Drawing.Size(550, 23)
        Me.U_Imprimante.TabIndex = 1
        Me.U_Imprimante.ValeurAlign = 170
        Me.U_Imprimante.ValeurTitre = "Choisissez une imprimante"
        '
        'U_Nom
        '
        Me.U_Nom.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Nom.Location = New System.Drawing.Point(5, 0)
        Me.U_Nom.Name = "U_Nom"
        Me.U_Nom.Size = New System.Drawing.Size(450, 22)
        Me.U_Nom.TabIndex = 0
        Me.U_Nom.ValeurAlign = 125
        Me.U_Nom.ValeurLengthMax = 70
        Me.U_Nom.ValeurTitre = "Nom du fichier PDF"
        '
        'U_Image
        '
        Me.U_Image.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.U_Image.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.U_Image.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Image.Location = New System.Drawing.Point(20, 20)
        Me.U_Image.Name = "U_Image"
        Me.U_Image.Size = New System.Drawing.Size(1015, 707)
        Me.U_Image.TabIndex = 0
        Me.U_Image.TabStop = False
        '
        'U_ImageCheck
        '
        Me.U_ImageCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.U_ImageCheck.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_ImageCheck.Location = New System.Drawing.Point(1080, 10)
        Me.U_ImageCheck.Name = "U_ImageCheck"
        Me.U_ImageCheck.Size = New System.Drawing.Size(110, 70)
        Me.U_ImageCheck.TabIndex = 3
        '
        'V_Timer
        '
        Me.V_Timer.Interval = 1
        '
        'FPréviewImprimante
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1200, 785)
        Me.Controls.Add(Me.U_ImageCheck)
        Me.Controls.Add(Me.U_Image)
        Me.Controls.Add(Me.P_Commande1)
        Me.Controls.Add(Me.P_Commande)
        Me.Controls.Add(Me.V_Fond)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FPréviewImprimante"
        Me.Text = "Préview & Impression de document"
        Me.P_Commande.ResumeLayout(False)
        Me.U_Erreur.ResumeLayout(False)
        Me.U_Erreur.PerformLayout()
        Me.U_Etendu.ResumeLayout(False)
        Me.U_Etendu.PerformLayout()
        Me.U_Choix.ResumeLayout(False)
        Me.U_Choix.PerformLayout()
        Me.P_Commande1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents V_Fond As Label
    Private WithEvents B_Quitter As Button
    Private WithEvents B_Imprime As Button
    Private WithEvents V_Erreur As Label
    Private WithEvents V_Fléche_Bas_Du As Label
    Private WithEvents V_Fléche_Haut_Du As Label
    Private WithEvents U_Nom As UTexte
    Private WithEvents B_Tout As RadioButton
    Private WithEvents B_Pages As RadioButton
    Private WithEvents U_Page_De As UTexte
    Private WithEvents U_Page_A As UTexte
    Private WithEvents V_Fléche_Haut_A As Label
    Private WithEvents V_Fléche_Bas_A As Label
    Private WithEvents B_Entête As CheckBox
    Private WithEvents B_PiedPage As CheckBox
    Private WithEvents P_Commande As Panel
    Private WithEvents P_Commande1 As Panel
    Private WithEvents U_Total As UTexte
    Private WithEvents B_Date As CheckBox
    Private WithEvents U_RectoVerso As UCombo
    Private WithEvents U_Imprimante As UCombo
    Private WithEvents B_Heure As CheckBox
    Private WithEvents U_NbCopie As UTexte
    Private WithEvents U_ImageCheck As UImageCheck
    Private WithEvents U_Etendu As UCadre
    Private WithEvents U_Choix As UCadre
    Private WithEvents U_Image As UImage
    Private WithEvents U_Erreur As UCadre
    Private WithEvents V_Timer As Timer
End Class
