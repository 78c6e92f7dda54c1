<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FSaisieNomsClub
  Inherits System.Windows.Forms.Form

  'Form remplace la méthode Dispose pour nettoyer la liste des composants.
  <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing Then
        If ADimension IsNot Nothing Then ADimension.Dispose() : ADimension = Nothing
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
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Me.B_Quitter = New System.Windows.Forms.Button()
    Me.V_Fond = New System.Windows.Forms.Label()
    Me.P_Commande = New System.Windows.Forms.Panel()
    Me.U_Saisie = New UCadre()
    Me.B_Modifier = New System.Windows.Forms.Button()
    Me.B_Supprimer = New UButtons()
    Me.U_Nom = New UTexte()
    Me.U_Edition = New UButtons()
    Me.B_Valider = New System.Windows.Forms.Button()
    Me.U_ClubsB = New UEcran()
    Me.U_ClubsA = New UEcran()
    Me.U_TriColumn = New URadios()
    Me.P_Commande.SuspendLayout()
    Me.U_Saisie.SuspendLayout()
    Me.SuspendLayout()
    '
    'B_Quitter
    '
    Me.B_Quitter.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.B_Quitter.Location = New System.Drawing.Point(120, 715)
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
    Me.V_Fond.Size = New System.Drawing.Size(1045, 785)
    Me.V_Fond.TabIndex = 4
    '
    'P_Commande
    '
    Me.P_Commande.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.P_Commande.Controls.Add(Me.U_Saisie)
    Me.P_Commande.Controls.Add(Me.U_Edition)
    Me.P_Commande.Controls.Add(Me.B_Valider)
    Me.P_Commande.Controls.Add(Me.B_Quitter)
    Me.P_Commande.Location = New System.Drawing.Point(805, 10)
    Me.P_Commande.Name = "P_Commande"
    Me.P_Commande.Size = New System.Drawing.Size(230, 765)
    Me.P_Commande.TabIndex = 2
    '
    'U_Saisie
    '
    Me.U_Saisie.Controls.Add(Me.B_Modifier)
    Me.U_Saisie.Controls.Add(Me.B_Supprimer)
    Me.U_Saisie.Controls.Add(Me.U_Nom)
    Me.U_Saisie.Location = New System.Drawing.Point(0, 465)
    Me.U_Saisie.Name = "U_Saisie"
    Me.U_Saisie.Size = New System.Drawing.Size(230, 110)
    Me.U_Saisie.TabIndex = 0
    Me.U_Saisie.Text = "Ville du club"
    '
    'B_Modifier
    '
    Me.B_Modifier.Location = New System.Drawing.Point(120, 60)
    Me.B_Modifier.Name = "B_Modifier"
    Me.B_Modifier.Size = New System.Drawing.Size(100, 40)
    Me.B_Modifier.TabIndex = 2
    Me.B_Modifier.Text = "Modifier"
    '
    'B_Supprimer
    '
    Me.B_Supprimer.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.B_Supprimer.Location = New System.Drawing.Point(10, 60)
    Me.B_Supprimer.Name = "B_Supprimer"
    Me.B_Supprimer.Size = New System.Drawing.Size(100, 40)
    Me.B_Supprimer.TabIndex = 1
    Me.B_Supprimer.ValeurConfirmation = True
    Me.B_Supprimer.ValeurTextes = "Supprimer"
    '
    'U_Nom
    '
    Me.U_Nom.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.U_Nom.Location = New System.Drawing.Point(10, 25)
    Me.U_Nom.Name = "U_Nom"
    Me.U_Nom.Size = New System.Drawing.Size(210, 22)
    Me.U_Nom.TabIndex = 0
    Me.U_Nom.ValeurAlign = 30
    Me.U_Nom.ValeurASCII = ModEnumération.EASCII.Majuscule
    Me.U_Nom.ValeurLengthMax = 40
    '
    'U_Edition
    '
    Me.U_Edition.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.U_Edition.Location = New System.Drawing.Point(120, 665)
    Me.U_Edition.Name = "U_Edition"
    Me.U_Edition.Size = New System.Drawing.Size(100, 40)
    Me.U_Edition.TabIndex = 2
    Me.U_Edition.ValeurTextes = "Imprimer"
    '
    'B_Valider
    '
    Me.B_Valider.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.B_Valider.Location = New System.Drawing.Point(120, 615)
    Me.B_Valider.Name = "B_Valider"
    Me.B_Valider.Size = New System.Drawing.Size(100, 40)
    Me.B_Valider.TabIndex = 1
    Me.B_Valider.Text = "Valider"
    '
    'U_ClubsB
    '
    Me.U_ClubsB.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.U_ClubsB.Location = New System.Drawing.Point(410, 20)
    Me.U_ClubsB.Name = "U_ClubsB"
    Me.U_ClubsB.Size = New System.Drawing.Size(385, 745)
    Me.U_ClubsB.TabIndex = 1
    '
    'U_ClubsA
    '
    Me.U_ClubsA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.U_ClubsA.Location = New System.Drawing.Point(20, 20)
    Me.U_ClubsA.Name = "U_ClubsA"
    Me.U_ClubsA.Size = New System.Drawing.Size(370, 745)
    Me.U_ClubsA.TabIndex = 0
    '
    'U_TriColumn
    '
    Me.U_TriColumn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.U_TriColumn.Location = New System.Drawing.Point(805, 20)
    Me.U_TriColumn.Name = "U_TriColumn"
    Me.U_TriColumn.Size = New System.Drawing.Size(120, 105)
    Me.U_TriColumn.TabIndex = 3
    Me.U_TriColumn.ValeurCadre = "Tri colonnes"
    Me.U_TriColumn.ValeurHeights = "1;1"
    Me.U_TriColumn.ValeurTextes = "Abrégé;Ville;Présence"
    '
    'FSaisieNomsClub
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.ClientSize = New System.Drawing.Size(1045, 785)
    Me.Controls.Add(Me.U_TriColumn)
    Me.Controls.Add(Me.U_ClubsB)
    Me.Controls.Add(Me.U_ClubsA)
    Me.Controls.Add(Me.P_Commande)
    Me.Controls.Add(Me.V_Fond)
    Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Name = "FSaisieNomsClub"
    Me.Text = "Saisie des villes des clubs"
    Me.P_Commande.ResumeLayout(False)
    Me.U_Saisie.ResumeLayout(False)
    Me.U_Saisie.PerformLayout()
    Me.ResumeLayout(False)

  End Sub

  Private WithEvents B_Quitter As System.Windows.Forms.Button
  Private WithEvents V_Fond As System.Windows.Forms.Label
  Private WithEvents P_Commande As System.Windows.Forms.Panel
  Private WithEvents B_Valider As System.Windows.Forms.Button
  Private WithEvents B_Modifier As System.Windows.Forms.Button
  Private WithEvents U_Nom As UTexte
  Private WithEvents U_ClubsA As UEcran
  Private WithEvents U_ClubsB As UEcran
  Private WithEvents U_Edition As UButtons
  Private WithEvents B_Supprimer As UButtons
  Private WithEvents U_Saisie As UCadre
  Private WithEvents U_TriColumn As URadios
End Class
