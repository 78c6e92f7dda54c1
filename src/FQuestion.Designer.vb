<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FQuestion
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
        V_Fond = New Label
        P_Commande = New Panel
        B_Quitter = New Button
        U_Valider = New UButtons
        V_Texte = New Label
        U_Feu = New UFeu
        P_Commande.SuspendLayout()
        SuspendLayout()
        ' 
        ' V_Fond
        ' 
        V_Fond.Dock = DockStyle.Fill
        V_Fond.Location = New Point(0, 0)
        V_Fond.Name = "V_Fond"
        V_Fond.Size = New Size(370, 170)
        V_Fond.TabIndex = 3
        ' 
        ' P_Commande
        ' 
        P_Commande.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        P_Commande.Controls.Add(B_Quitter)
        P_Commande.Controls.Add(U_Valider)
        P_Commande.Location = New Point(240, 10)
        P_Commande.Name = "P_Commande"
        P_Commande.Size = New Size(120, 150)
        P_Commande.TabIndex = 2
        ' 
        ' B_Quitter
        ' 
        B_Quitter.DialogResult = DialogResult.Cancel
        B_Quitter.Location = New Point(10, 100)
        B_Quitter.Name = "B_Quitter"
        B_Quitter.Size = New Size(100, 40)
        B_Quitter.TabIndex = 1
        B_Quitter.Text = "Quitter"
        ' 
        ' U_Valider
        ' 
        U_Valider.Font = New Font("Arial", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        U_Valider.Location = New Point(10, 50)
        U_Valider.Name = "U_Valider"
        U_Valider.Size = New Size(100, 40)
        U_Valider.TabIndex = 0
        U_Valider.ValeurTextes = "Valider"
        U_Valider.ValeurConfirmation = True
        ' 
        ' V_Texte
        ' 
        V_Texte.Font = New Font("Arial", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        V_Texte.Location = New Point(70, 20)
        V_Texte.Name = "V_Texte"
        V_Texte.Size = New Size(160, 130)
        V_Texte.TabIndex = 1
        V_Texte.Text = "Question"
        V_Texte.TextAlign = ContentAlignment.TopCenter
        ' 
        ' U_Feu
        ' 
        U_Feu.Location = New Point(20, 20)
        U_Feu.Name = "U_Feu"
        U_Feu.Size = New Size(32, 32)
        U_Feu.TabIndex = 0
        ' 
        ' FQuestion
        ' 
        AutoScaleMode = AutoScaleMode.None
        ClientSize = New Size(370, 170)
        Controls.Add(U_Feu)
        Controls.Add(V_Texte)
        Controls.Add(P_Commande)
        Controls.Add(V_Fond)
        Font = New Font("Arial", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedSingle
        Name = "FQuestion"
        Text = "Avertissement"
        P_Commande.ResumeLayout(False)
        ResumeLayout(False)

    End Sub
    Private WithEvents V_Fond As Label
    Private WithEvents P_Commande As Panel
    Private WithEvents B_Quitter As Button
    Private WithEvents V_Texte As Label
    Private WithEvents U_Feu As UFeu
    Private WithEvents U_Valider As UButtons
End Class
