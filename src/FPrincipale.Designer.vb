<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FPrincipale
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.V_Fond = New System.Windows.Forms.Label()
        Me.U_Saison = New LantaVo.UCombo()
        Me.U_Site = New LantaVo.UCombo()
        Me.U_Travaux = New LantaVo.UButtons()
        Me.B_Quitter = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.V_Fond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.V_Fond.Location = New System.Drawing.Point(0, 0)
        Me.V_Fond.Name = "V_Fond"
        Me.V_Fond.Size = New System.Drawing.Size(560, 560)
        Me.V_Fond.TabIndex = 4
        Me.U_Saison.Location = New System.Drawing.Point(20, 20)
        Me.U_Saison.Name = "U_Saison"
        Me.U_Saison.Size = New System.Drawing.Size(260, 23)
        Me.U_Saison.TabIndex = 0
        Me.U_Saison.ValeurAlign = 110
        Me.U_Saison.ValeurTitre = "Saison"
        Me.U_Site.Location = New System.Drawing.Point(20, 55)
        Me.U_Site.Name = "U_Site"
        Me.U_Site.Size = New System.Drawing.Size(520, 23)
        Me.U_Site.TabIndex = 1
        Me.U_Site.ValeurAlign = 110
        Me.U_Site.ValeurTitre = "Rassemblement"
        Me.U_Travaux.Location = New System.Drawing.Point(20, 95)
        Me.U_Travaux.Name = "U_Travaux"
        Me.U_Travaux.Size = New System.Drawing.Size(260, 445)
        Me.U_Travaux.TabIndex = 2
        Me.U_Travaux.ValeurCadre = "Travaux"
        Me.U_Travaux.ValeurTextes = "Nouveau rassemblement;Modifier le rassemblement;Préparation;Inscriptions;Noms des clubs;Noms des équipes;Bilan par catégorie;Bilan général;Bilan de la saison;Feuilles de marque"
        Me.B_Quitter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_Quitter.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.B_Quitter.Location = New System.Drawing.Point(440, 500)
        Me.B_Quitter.Name = "B_Quitter"
        Me.B_Quitter.Size = New System.Drawing.Size(100, 40)
        Me.B_Quitter.TabIndex = 3
        Me.B_Quitter.Text = "Quitter"
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(560, 560)
        Me.Controls.Add(Me.U_Saison)
        Me.Controls.Add(Me.U_Site)
        Me.Controls.Add(Me.U_Travaux)
        Me.Controls.Add(Me.B_Quitter)
        Me.Controls.Add(Me.V_Fond)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FPrincipale"
        Me.Text = "LantaVo"
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents V_Fond As Label
    Private WithEvents U_Saison As UCombo
    Private WithEvents U_Site As UCombo
    Private WithEvents U_Travaux As UButtons
    Private WithEvents B_Quitter As Button
End Class
