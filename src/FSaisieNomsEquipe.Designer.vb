<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FSaisieNomsEquipe
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.B_Quitter = New System.Windows.Forms.Button()
        Me.V_Fond = New System.Windows.Forms.Label()
        Me.P_Commande = New System.Windows.Forms.Panel()
        Me.U_Saisie = New LantaVo.UCadre()
        Me.B_Modifier = New System.Windows.Forms.Button()
        Me.U_Nom = New LantaVo.UTexte()
        Me.U_Choix = New LantaVo.UCadre()
        Me.U_Ville = New LantaVo.UTexte()
        Me.U_Dates = New LantaVo.UTexte()
        Me.U_Saison = New LantaVo.UCombo()
        Me.U_Site = New LantaVo.UCombo()
        Me.U_Edition = New LantaVo.UButtons()
        Me.B_Valider = New System.Windows.Forms.Button()
        Me.U_NomsB = New LantaVo.UEcran()
        Me.U_NomsC = New LantaVo.UEcran()
        Me.U_NomsA = New LantaVo.UEcran()
        Me.U_TriColumn = New LantaVo.URadios()
        Me.P_Commande.SuspendLayout()
        Me.U_Saisie.SuspendLayout()
        Me.U_Choix.SuspendLayout()
        Me.SuspendLayout()
        '
        'B_Quitter
        '
        Me.B_Quitter.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.B_Quitter.Location = New System.Drawing.Point(120, 715)
        Me.B_Quitter.Name = "B_Quitter"
        Me.B_Quitter.Size = New System.Drawing.Size(100, 40)
        Me.B_Quitter.TabIndex = 4
        Me.B_Quitter.Text = "Quitter"
        '
        'V_Fond
        '
        Me.V_Fond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.V_Fond.Location = New System.Drawing.Point(0, 0)
        Me.V_Fond.Name = "V_Fond"
        Me.V_Fond.Size = New System.Drawing.Size(1045, 785)
        Me.V_Fond.TabIndex = 5
        '
        'P_Commande
        '
        Me.P_Commande.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_Commande.Controls.Add(Me.U_Saisie)
        Me.P_Commande.Controls.Add(Me.U_Choix)
        Me.P_Commande.Controls.Add(Me.U_Edition)
        Me.P_Commande.Controls.Add(Me.B_Valider)
        Me.P_Commande.Controls.Add(Me.B_Quitter)
        Me.P_Commande.Location = New System.Drawing.Point(805, 10)
        Me.P_Commande.Name = "P_Commande"
        Me.P_Commande.Size = New System.Drawing.Size(230, 765)
        Me.P_Commande.TabIndex = 3
        '
        'U_Saisie
        '
        Me.U_Saisie.Controls.Add(Me.B_Modifier)
        Me.U_Saisie.Controls.Add(Me.U_Nom)
        Me.U_Saisie.Location = New System.Drawing.Point(0, 465)
        Me.U_Saisie.Name = "U_Saisie"
        Me.U_Saisie.Size = New System.Drawing.Size(230, 110)
        Me.U_Saisie.TabIndex = 1
        Me.U_Saisie.Text = "Nom d'équipe"
        '
        'B_Modifier
        '
        Me.B_Modifier.Location = New System.Drawing.Point(120, 60)
        Me.B_Modifier.Name = "B_Modifier"
        Me.B_Modifier.Size = New System.Drawing.Size(100, 40)
        Me.B_Modifier.TabIndex = 1
        Me.B_Modifier.Text = "Modifier"
        '
        'U_Nom
        '
        Me.U_Nom.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Nom.Location = New System.Drawing.Point(10, 25)
        Me.U_Nom.Name = "U_Nom"
        Me.U_Nom.Size = New System.Drawing.Size(210, 22)
        Me.U_Nom.TabIndex = 0
        Me.U_Nom.ValeurAlign = 30
        Me.U_Nom.ValeurASCII = LantaVo.EASCII.AlphaNum
        Me.U_Nom.ValeurLengthMax = 40
        '
        'U_Choix
        '
        Me.U_Choix.Controls.Add(Me.U_Ville)
        Me.U_Choix.Controls.Add(Me.U_Dates)
        Me.U_Choix.Controls.Add(Me.U_Saison)
        Me.U_Choix.Controls.Add(Me.U_Site)
        Me.U_Choix.Location = New System.Drawing.Point(0, 313)
        Me.U_Choix.Name = "U_Choix"
        Me.U_Choix.Size = New System.Drawing.Size(230, 148)
        Me.U_Choix.TabIndex = 0
        Me.U_Choix.Text = "Choix"
        '
        'U_Ville
        '
        Me.U_Ville.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Ville.Location = New System.Drawing.Point(10, 95)
        Me.U_Ville.Name = "U_Ville"
        Me.U_Ville.Size = New System.Drawing.Size(210, 22)
        Me.U_Ville.TabIndex = 2
        Me.U_Ville.TabStop = False
        Me.U_Ville.ValeurASCII = LantaVo.EASCII.Fixe
        Me.U_Ville.ValeurTitre = "Ville"
        '
        'U_Dates
        '
        Me.U_Dates.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Dates.Location = New System.Drawing.Point(10, 116)
        Me.U_Dates.Name = "U_Dates"
        Me.U_Dates.Size = New System.Drawing.Size(210, 22)
        Me.U_Dates.TabIndex = 3
        Me.U_Dates.TabStop = False
        Me.U_Dates.ValeurASCII = LantaVo.EASCII.Fixe
        Me.U_Dates.ValeurTitre = "Dates"
        '
        'U_Saison
        '
        Me.U_Saison.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Saison.Location = New System.Drawing.Point(10, 25)
        Me.U_Saison.Name = "U_Saison"
        Me.U_Saison.Size = New System.Drawing.Size(170, 23)
        Me.U_Saison.TabIndex = 0
        Me.U_Saison.ValeurTitre = "Saison"
        '
        'U_Site
        '
        Me.U_Site.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Site.Location = New System.Drawing.Point(10, 60)
        Me.U_Site.Name = "U_Site"
        Me.U_Site.Size = New System.Drawing.Size(170, 23)
        Me.U_Site.TabIndex = 1
        Me.U_Site.ValeurTitre = "Site"
        '
        'U_Edition
        '
        Me.U_Edition.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Edition.Location = New System.Drawing.Point(120, 665)
        Me.U_Edition.Name = "U_Edition"
        Me.U_Edition.Size = New System.Drawing.Size(100, 40)
        Me.U_Edition.TabIndex = 3
        Me.U_Edition.ValeurTextes = "Imprimer"
        '
        'B_Valider
        '
        Me.B_Valider.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.B_Valider.Location = New System.Drawing.Point(120, 615)
        Me.B_Valider.Name = "B_Valider"
        Me.B_Valider.Size = New System.Drawing.Size(100, 40)
        Me.B_Valider.TabIndex = 2
        Me.B_Valider.Text = "Valider"
        '
        'U_NomsB
        '
        Me.U_NomsB.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_NomsB.Location = New System.Drawing.Point(280, 20)
        Me.U_NomsB.Name = "U_NomsB"
        Me.U_NomsB.Size = New System.Drawing.Size(240, 745)
        Me.U_NomsB.TabIndex = 1
        '
        'U_NomsC
        '
        Me.U_NomsC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_NomsC.Location = New System.Drawing.Point(540, 20)
        Me.U_NomsC.Name = "U_NomsC"
        Me.U_NomsC.Size = New System.Drawing.Size(255, 745)
        Me.U_NomsC.TabIndex = 2
        '
        'U_NomsA
        '
        Me.U_NomsA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_NomsA.Location = New System.Drawing.Point(20, 20)
        Me.U_NomsA.Name = "U_NomsA"
        Me.U_NomsA.Size = New System.Drawing.Size(240, 745)
        Me.U_NomsA.TabIndex = 0
        '
        'U_TriColumn
        '
        Me.U_TriColumn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_TriColumn.Location = New System.Drawing.Point(805, 20)
        Me.U_TriColumn.Name = "U_TriColumn"
        Me.U_TriColumn.Size = New System.Drawing.Size(120, 100)
        Me.U_TriColumn.TabIndex = 4
        Me.U_TriColumn.ValeurCadre = "Tri colonnes"
        Me.U_TriColumn.ValeurHeights = "1;1;1"
        Me.U_TriColumn.ValeurTextes = "Rang;Nom;Utilisé"
        '
        'F_SaisieNomsEquipe
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1045, 785)
        Me.Controls.Add(Me.U_TriColumn)
        Me.Controls.Add(Me.U_NomsB)
        Me.Controls.Add(Me.U_NomsC)
        Me.Controls.Add(Me.U_NomsA)
        Me.Controls.Add(Me.P_Commande)
        Me.Controls.Add(Me.V_Fond)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "F_SaisieNomsEquipe"
        Me.Text = "Saisie des noms des équipes"
        Me.P_Commande.ResumeLayout(False)
        Me.U_Saisie.ResumeLayout(False)
        Me.U_Saisie.PerformLayout()
        Me.U_Choix.ResumeLayout(False)
        Me.U_Choix.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents B_Quitter As Button
    Private WithEvents V_Fond As Label
    Private WithEvents P_Commande As Panel
    Private WithEvents B_Valider As Button
    Private WithEvents B_Modifier As Button

    Private WithEvents U_Nom As UTexte
    Private WithEvents U_NomsA As UEcran
    Private WithEvents U_Ville As UTexte
    Private WithEvents U_Dates As UTexte
    Private WithEvents U_NomsC As UEcran
    Private WithEvents U_NomsB As UEcran
    Private WithEvents U_Edition As UButtons
    Private WithEvents U_Saison As UCombo
    Private WithEvents U_Site As UCombo
    Private WithEvents U_Choix As UCadre
    Private WithEvents U_Saisie As UCadre
    Private WithEvents U_TriColumn As URadios
End Class
