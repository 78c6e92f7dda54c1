<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBilan_Général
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
        Me.B_Quitter = New System.Windows.Forms.Button()
        Me.V_Fond = New System.Windows.Forms.Label()
        Me.P_Commande = New System.Windows.Forms.Panel()
        Me.U_Edition = New LantaVo.UButtons()
        Me.U_Joueurs = New LantaVo.URadios()
        Me.U_Equipes = New LantaVo.UEcran()
        Me.P_Commande.SuspendLayout()
        Me.SuspendLayout()
        '
        'B_Quitter
        '
        Me.B_Quitter.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.B_Quitter.Location = New System.Drawing.Point(10, 715)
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
        Me.V_Fond.TabIndex = 2
        '
        'P_Commande
        '
        Me.P_Commande.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_Commande.Controls.Add(Me.U_Edition)
        Me.P_Commande.Controls.Add(Me.U_Joueurs)
        Me.P_Commande.Controls.Add(Me.B_Quitter)
        Me.P_Commande.Location = New System.Drawing.Point(1070, 10)
        Me.P_Commande.Name = "P_Commande"
        Me.P_Commande.Size = New System.Drawing.Size(120, 765)
        Me.P_Commande.TabIndex = 1
        '
        'U_Edition
        '
        Me.U_Edition.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Edition.Location = New System.Drawing.Point(0, 595)
        Me.U_Edition.Name = "U_Edition"
        Me.U_Edition.Size = New System.Drawing.Size(120, 110)
        Me.U_Edition.TabIndex = 1
        Me.U_Edition.ValeurCadre = "Edition"
        Me.U_Edition.ValeurHeights = "0;0"
        Me.U_Edition.ValeurTextes = "Fichier CSV;Imprimer"
        '
        'U_Joueurs
        '
        Me.U_Joueurs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Joueurs.Location = New System.Drawing.Point(0, 515)
        Me.U_Joueurs.Name = "U_Joueurs"
        Me.U_Joueurs.Size = New System.Drawing.Size(120, 75)
        Me.U_Joueurs.TabIndex = 0
        Me.U_Joueurs.ValeurCadre = "Joueurs"
        Me.U_Joueurs.ValeurHeights = "1;1"
        Me.U_Joueurs.ValeurTextes = "Préparation;Présents"
        '
        'U_Equipes
        '
        Me.U_Equipes.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Equipes.Location = New System.Drawing.Point(20, 20)
        Me.U_Equipes.Name = "U_Equipes"
        Me.U_Equipes.Size = New System.Drawing.Size(1040, 745)
        Me.U_Equipes.TabIndex = 0
        '
        'FBilan_Général
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1200, 785)
        Me.Controls.Add(Me.P_Commande)
        Me.Controls.Add(Me.U_Equipes)
        Me.Controls.Add(Me.V_Fond)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FBilan_Général"
        Me.Text = "Bilan des rassemblements"
        Me.P_Commande.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents B_Quitter As Button
    Private WithEvents V_Fond As Label
    Private WithEvents P_Commande As Panel
    Private WithEvents U_Joueurs As URadios
    Private WithEvents U_Equipes As UEcran
    Private WithEvents U_Edition As UButtons
End Class
