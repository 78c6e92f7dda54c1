<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FProjection
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If V_Défilement IsNot Nothing Then V_Défilement.Dispose()
                If U_Logo IsNot Nothing Then U_Logo.Dispose()
                If AFontGrid IsNot Nothing Then
                    AFontGrid.Dispose()
                    AFontGrid = Nothing
                End If
                If AGraphics IsNot Nothing Then
                    AGraphics.Dispose()
                    AGraphics = Nothing
                End If
                If AFormat IsNot Nothing Then
                    AFormat.Dispose()
                    AFormat = Nothing
                End If
                If Me.ADimension IsNot Nothing Then
                    Me.ADimension.Dispose()
                    Me.ADimension = Nothing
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
        Me.V_Texte = New System.Windows.Forms.TextBox()
        Me.V_Terrain = New System.Windows.Forms.DataGridView()
        Me.V_Explication = New System.Windows.Forms.Label()
        Me.V_Logo_JALMELIA = New System.Windows.Forms.PictureBox()
        Me.V_Trait = New System.Windows.Forms.Label()
        Me.V_Défilement = New LantaVo.UDéfilement()
        Me.U_Logo = New LantaVo.ULogo()
        CType(Me.V_Terrain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.V_Logo_JALMELIA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'B_Quitter
        '
        Me.B_Quitter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_Quitter.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.B_Quitter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Quitter.Location = New System.Drawing.Point(1080, 725)
        Me.B_Quitter.Name = "B_Quitter"
        Me.B_Quitter.Size = New System.Drawing.Size(100, 40)
        Me.B_Quitter.TabIndex = 1
        Me.B_Quitter.TabStop = False
        Me.B_Quitter.Text = "Quitter"
        Me.B_Quitter.UseVisualStyleBackColor = False
        '
        'V_Fond
        '
        Me.V_Fond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.V_Fond.Location = New System.Drawing.Point(0, 0)
        Me.V_Fond.Name = "V_Fond"
        Me.V_Fond.Size = New System.Drawing.Size(1200, 785)
        Me.V_Fond.TabIndex = 7
        '
        'V_Texte
        '
        Me.V_Texte.Location = New System.Drawing.Point(0, 0)
        Me.V_Texte.Name = "V_Texte"
        Me.V_Texte.Size = New System.Drawing.Size(20, 26)
        Me.V_Texte.TabIndex = 0
        '
        'V_Terrain
        '
        Me.V_Terrain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.V_Terrain.ColumnHeadersHeight = 29
        Me.V_Terrain.Location = New System.Drawing.Point(20, 120)
        Me.V_Terrain.Name = "V_Terrain"
        Me.V_Terrain.RowHeadersWidth = 51
        Me.V_Terrain.Size = New System.Drawing.Size(1160, 585)
        Me.V_Terrain.TabIndex = 4
        '
        'V_Explication
        '
        Me.V_Explication.AutoSize = True
        Me.V_Explication.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.V_Explication.ForeColor = System.Drawing.Color.White
        Me.V_Explication.Location = New System.Drawing.Point(20, 120)
        Me.V_Explication.Name = "V_Explication"
        Me.V_Explication.Size = New System.Drawing.Size(57, 23)
        Me.V_Explication.TabIndex = 5
        Me.V_Explication.Text = "Texte"
        '
        'V_Logo_JALMELIA
        '
        Me.V_Logo_JALMELIA.Image = My.Resources.Resources.R_logo_JALMELIA_blanc
        Me.V_Logo_JALMELIA.Location = New System.Drawing.Point(20, 20)
        Me.V_Logo_JALMELIA.Name = "V_Logo_JALMELIA"
        Me.V_Logo_JALMELIA.Size = New System.Drawing.Size(227, 74)
        Me.V_Logo_JALMELIA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.V_Logo_JALMELIA.TabIndex = 17
        Me.V_Logo_JALMELIA.TabStop = False
        '
        'V_Trait
        '
        Me.V_Trait.BackColor = System.Drawing.Color.White
        Me.V_Trait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.V_Trait.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.V_Trait.Location = New System.Drawing.Point(260, 20)
        Me.V_Trait.Name = "V_Trait"
        Me.V_Trait.Size = New System.Drawing.Size(3, 74)
        Me.V_Trait.TabIndex = 3
        '
        'V_Défilement
        '
        Me.V_Défilement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.V_Défilement.Font = New System.Drawing.Font("Arial", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.V_Défilement.Location = New System.Drawing.Point(280, 20)
        Me.V_Défilement.Name = "V_Défilement"
        Me.V_Défilement.Size = New System.Drawing.Size(900, 77)
        Me.V_Défilement.TabIndex = 2
        Me.V_Défilement.TabStop = False
        '
        'U_Logo
        '
        Me.U_Logo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.U_Logo.Location = New System.Drawing.Point(20, 725)
        Me.U_Logo.Name = "U_Logo"
        Me.U_Logo.Size = New System.Drawing.Size(1040, 40)
        Me.U_Logo.TabIndex = 6
        Me.U_Logo.TabStop = False
        '
        'FProjection
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(1200, 785)
        Me.Controls.Add(Me.V_Explication)
        Me.Controls.Add(Me.V_Défilement)
        Me.Controls.Add(Me.U_Logo)
        Me.Controls.Add(Me.V_Logo_JALMELIA)
        Me.Controls.Add(Me.V_Trait)
        Me.Controls.Add(Me.B_Quitter)
        Me.Controls.Add(Me.V_Terrain)
        Me.Controls.Add(Me.V_Texte)
        Me.Controls.Add(Me.V_Fond)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FProjection"
        Me.Text = "Rassemblement Mini-Basket du JALMELIA"
        CType(Me.V_Terrain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.V_Logo_JALMELIA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents B_Quitter As Windows.Forms.Button
    Private WithEvents V_Fond As Windows.Forms.Label
    Private WithEvents V_Texte As Windows.Forms.TextBox
    Private WithEvents V_Terrain As Windows.Forms.DataGridView
    Private WithEvents V_Explication As Windows.Forms.Label
    Private WithEvents V_Logo_JALMELIA As Windows.Forms.PictureBox
    Private WithEvents V_Trait As Windows.Forms.Label
    Private WithEvents V_Défilement As UDéfilement
    Private WithEvents U_Logo As ULogo
End Class
