<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSaisieCouleurs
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
        Me.U_Couleurs = New LantaVo.URadios()
        Me.B_Défault = New System.Windows.Forms.Button()
        Me.B_Valider = New System.Windows.Forms.Button()
        Me.V_Fond_Affichage = New System.Windows.Forms.Panel()
        Me.U_Défilement = New LantaVo.UDéfilement()
        Me.V_Terrain = New System.Windows.Forms.DataGridView()
        Me.U_ColorB = New LantaVo.UEcran()
        Me.U_ColorC = New LantaVo.UEcran()
        Me.U_ColorA = New LantaVo.UEcran()
        Me.U_TriColumn = New LantaVo.URadios()
        Me.P_Commande.SuspendLayout()
        Me.V_Fond_Affichage.SuspendLayout()
        CType(Me.V_Terrain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'B_Quitter
        '
        Me.B_Quitter.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.B_Quitter.Location = New System.Drawing.Point(170, 715)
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
        Me.V_Fond.Size = New System.Drawing.Size(1075, 785)
        Me.V_Fond.TabIndex = 4
        '
        'P_Commande
        '
        Me.P_Commande.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_Commande.Controls.Add(Me.U_Couleurs)
        Me.P_Commande.Controls.Add(Me.B_Défault)
        Me.P_Commande.Controls.Add(Me.B_Valider)
        Me.P_Commande.Controls.Add(Me.B_Quitter)
        Me.P_Commande.Controls.Add(Me.V_Fond_Affichage)
        Me.P_Commande.Location = New System.Drawing.Point(785, 10)
        Me.P_Commande.Name = "P_Commande"
        Me.P_Commande.Size = New System.Drawing.Size(280, 765)
        Me.P_Commande.TabIndex = 3
        '
        'U_Couleurs
        '
        Me.U_Couleurs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Couleurs.Location = New System.Drawing.Point(0, 490)
        Me.U_Couleurs.Name = "U_Couleurs"
        Me.U_Couleurs.Size = New System.Drawing.Size(160, 225)
        Me.U_Couleurs.TabIndex = 1
        Me.U_Couleurs.ValeurCadre = "Couleurs"
        Me.U_Couleurs.ValeurHeights = "1;1;1;1;1;1;1;1"
        Me.U_Couleurs.ValeurTextes = "Arrière Plan;Défilement Fond;Défilement Ecriture;Grille Cadre;Sélection Fond;Sé" &
    "lection Ecriture;Grille Fond;Grille Ecriture"
        '
        'B_Défault
        '
        Me.B_Défault.Location = New System.Drawing.Point(170, 615)
        Me.B_Défault.Name = "B_Défault"
        Me.B_Défault.Size = New System.Drawing.Size(100, 40)
        Me.B_Défault.TabIndex = 2
        Me.B_Défault.Text = "Défaut"
        '
        'B_Valider
        '
        Me.B_Valider.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.B_Valider.Location = New System.Drawing.Point(170, 665)
        Me.B_Valider.Name = "B_Valider"
        Me.B_Valider.Size = New System.Drawing.Size(100, 40)
        Me.B_Valider.TabIndex = 3
        Me.B_Valider.Text = "Valider"
        '
        'V_Fond_Affichage
        '
        Me.V_Fond_Affichage.Controls.Add(Me.U_Défilement)
        Me.V_Fond_Affichage.Controls.Add(Me.V_Terrain)
        Me.V_Fond_Affichage.Location = New System.Drawing.Point(0, 225)
        Me.V_Fond_Affichage.Name = "V_Fond_Affichage"
        Me.V_Fond_Affichage.Size = New System.Drawing.Size(280, 260)
        Me.V_Fond_Affichage.TabIndex = 0
        '
        'U_Défilement
        '
        Me.U_Défilement.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Défilement.Location = New System.Drawing.Point(10, 10)
        Me.U_Défilement.Name = "U_Défilement"
        Me.U_Défilement.Size = New System.Drawing.Size(260, 37)
        Me.U_Défilement.TabIndex = 0
        Me.U_Défilement.TabStop = False
        '
        'V_Terrain
        '
        Me.V_Terrain.ColumnHeadersHeight = 29
        Me.V_Terrain.Location = New System.Drawing.Point(10, 60)
        Me.V_Terrain.Name = "V_Terrain"
        Me.V_Terrain.RowHeadersWidth = 51
        Me.V_Terrain.Size = New System.Drawing.Size(260, 190)
        Me.V_Terrain.TabIndex = 1
        Me.V_Terrain.TabStop = False
        '
        'U_ColorB
        '
        Me.U_ColorB.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_ColorB.Location = New System.Drawing.Point(275, 20)
        Me.U_ColorB.Name = "U_ColorB"
        Me.U_ColorB.Size = New System.Drawing.Size(235, 745)
        Me.U_ColorB.TabIndex = 1
        '
        'U_ColorC
        '
        Me.U_ColorC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_ColorC.Location = New System.Drawing.Point(530, 20)
        Me.U_ColorC.Name = "U_ColorC"
        Me.U_ColorC.Size = New System.Drawing.Size(245, 745)
        Me.U_ColorC.TabIndex = 2
        '
        'U_ColorA
        '
        Me.U_ColorA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_ColorA.Location = New System.Drawing.Point(20, 20)
        Me.U_ColorA.Name = "U_ColorA"
        Me.U_ColorA.Size = New System.Drawing.Size(235, 745)
        Me.U_ColorA.TabIndex = 0
        '
        'U_TriColumn
        '
        Me.U_TriColumn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_TriColumn.Location = New System.Drawing.Point(785, 10)
        Me.U_TriColumn.Name = "U_TriColumn"
        Me.U_TriColumn.Size = New System.Drawing.Size(120, 75)
        Me.U_TriColumn.TabIndex = 0
        Me.U_TriColumn.ValeurCadre = "Tri colonnes"
        Me.U_TriColumn.ValeurHeights = "1;1"
        Me.U_TriColumn.ValeurTextes = "Hex;Color"
        '
        'FSaisieCouleurs
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1075, 785)
        Me.Controls.Add(Me.U_TriColumn)
        Me.Controls.Add(Me.U_ColorB)
        Me.Controls.Add(Me.U_ColorC)
        Me.Controls.Add(Me.U_ColorA)
        Me.Controls.Add(Me.P_Commande)
        Me.Controls.Add(Me.V_Fond)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "FSaisieCouleurs"
        Me.Text = "Saisie des couleurs de l'affichage"
        Me.P_Commande.ResumeLayout(False)
        Me.V_Fond_Affichage.ResumeLayout(False)
        CType(Me.V_Terrain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents B_Quitter As Button
    Private WithEvents V_Fond As Label
    Private WithEvents P_Commande As Panel
    Private WithEvents B_Valider As Button
    Private WithEvents U_ColorA As UEcran
    Private WithEvents V_Terrain As DataGridView
    Private WithEvents V_Fond_Affichage As Panel
    Private WithEvents B_Défault As Button
    Private WithEvents U_Défilement As UDéfilement
    Private WithEvents U_ColorC As UEcran
    Private WithEvents U_ColorB As UEcran
    Private WithEvents U_TriColumn As URadios
    Private WithEvents U_Couleurs As URadios
End Class
