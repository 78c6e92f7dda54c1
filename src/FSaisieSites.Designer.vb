<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FSaisieSites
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
        Me.V_Fond = New System.Windows.Forms.Label()
        Me.P_Commande = New System.Windows.Forms.Panel()
        Me.B_Supprimer = New System.Windows.Forms.Button()
        Me.B_Réinitialiser = New System.Windows.Forms.Button()
        Me.B_Valider = New System.Windows.Forms.Button()
        Me.B_Quitter = New System.Windows.Forms.Button()
        Me.U_Catégorie = New LantaVo.UCombo()
        Me.U_Date = New LantaVo.UDate()
        Me.U_Club = New LantaVo.UTexte()
        Me.U_Index = New LantaVo.UTexte()
        Me.U_Conférence = New LantaVo.UCombo()
        Me.U_Saison = New LantaVo.UTexte()
        Me.P_Commande.SuspendLayout()
        Me.SuspendLayout()
        '
        'V_Fond
        '
        Me.V_Fond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.V_Fond.Location = New System.Drawing.Point(0, 0)
        Me.V_Fond.Name = "V_Fond"
        Me.V_Fond.Size = New System.Drawing.Size(440, 262)
        Me.V_Fond.TabIndex = 7
        '
        'P_Commande
        '
        Me.P_Commande.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_Commande.Controls.Add(Me.B_Supprimer)
        Me.P_Commande.Controls.Add(Me.B_Réinitialiser)
        Me.P_Commande.Controls.Add(Me.B_Valider)
        Me.P_Commande.Controls.Add(Me.B_Quitter)
        Me.P_Commande.Location = New System.Drawing.Point(310, 12)
        Me.P_Commande.Name = "P_Commande"
        Me.P_Commande.Size = New System.Drawing.Size(120, 240)
        Me.P_Commande.TabIndex = 6
        '
        'B_Supprimer
        '
        Me.B_Supprimer.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_Supprimer.Location = New System.Drawing.Point(10, 40)
        Me.B_Supprimer.Name = "B_Supprimer"
        Me.B_Supprimer.Size = New System.Drawing.Size(100, 40)
        Me.B_Supprimer.TabIndex = 0
        Me.B_Supprimer.Text = "Supprimer"
        '
        'B_Réinitialiser
        '
        Me.B_Réinitialiser.Location = New System.Drawing.Point(10, 90)
        Me.B_Réinitialiser.Name = "B_Réinitialiser"
        Me.B_Réinitialiser.Size = New System.Drawing.Size(100, 40)
        Me.B_Réinitialiser.TabIndex = 1
        Me.B_Réinitialiser.Text = "Réinitialiser"
        '
        'B_Valider
        '
        Me.B_Valider.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.B_Valider.Location = New System.Drawing.Point(10, 140)
        Me.B_Valider.Name = "B_Valider"
        Me.B_Valider.Size = New System.Drawing.Size(100, 40)
        Me.B_Valider.TabIndex = 2
        Me.B_Valider.Text = "Valider"
        '
        'B_Quitter
        '
        Me.B_Quitter.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.B_Quitter.Location = New System.Drawing.Point(10, 190)
        Me.B_Quitter.Name = "B_Quitter"
        Me.B_Quitter.Size = New System.Drawing.Size(100, 40)
        Me.B_Quitter.TabIndex = 3
        Me.B_Quitter.Text = "Quitter"
        '
        'U_Catégorie
        '
        Me.U_Catégorie.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Catégorie.Location = New System.Drawing.Point(30, 60)
        Me.U_Catégorie.Name = "U_Catégorie"
        Me.U_Catégorie.Size = New System.Drawing.Size(195, 23)
        Me.U_Catégorie.TabIndex = 1
        Me.U_Catégorie.ValeurAlign = 90
        Me.U_Catégorie.ValeurTitre = "Catégorie"
        '
        'U_Date
        '
        Me.U_Date.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Date.Location = New System.Drawing.Point(30, 220)
        Me.U_Date.Name = "U_Date"
        Me.U_Date.Size = New System.Drawing.Size(195, 22)
        Me.U_Date.TabIndex = 5
        Me.U_Date.ValeurAlign = 90
        Me.U_Date.ValeurTitre = "Date"
        '
        'U_Club
        '
        Me.U_Club.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Club.Location = New System.Drawing.Point(30, 180)
        Me.U_Club.Name = "U_Club"
        Me.U_Club.Size = New System.Drawing.Size(270, 22)
        Me.U_Club.TabIndex = 4
        Me.U_Club.ValeurAlign = 90
        Me.U_Club.ValeurASCII = LantaVo.EASCII.AlphaMaj
        Me.U_Club.ValeurLengthMax = 25
        Me.U_Club.ValeurTitre = "Site"
        '
        'U_Index
        '
        Me.U_Index.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Index.Location = New System.Drawing.Point(30, 140)
        Me.U_Index.Name = "U_Index"
        Me.U_Index.Size = New System.Drawing.Size(195, 22)
        Me.U_Index.TabIndex = 3
        Me.U_Index.TabStop = False
        Me.U_Index.ValeurAlign = 90
        Me.U_Index.ValeurASCII = LantaVo.EASCII.Fixe
        Me.U_Index.ValeurTitre = "Index"
        '
        'U_Conférence
        '
        Me.U_Conférence.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Conférence.Location = New System.Drawing.Point(30, 100)
        Me.U_Conférence.Name = "U_Conférence"
        Me.U_Conférence.Size = New System.Drawing.Size(195, 23)
        Me.U_Conférence.TabIndex = 2
        Me.U_Conférence.ValeurAlign = 90
        Me.U_Conférence.ValeurTitre = "Conférence"
        '
        'U_Saison
        '
        Me.U_Saison.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.U_Saison.Location = New System.Drawing.Point(30, 20)
        Me.U_Saison.Name = "U_Saison"
        Me.U_Saison.Size = New System.Drawing.Size(195, 22)
        Me.U_Saison.TabIndex = 0
        Me.U_Saison.TabStop = False
        Me.U_Saison.ValeurAlign = 90
        Me.U_Saison.ValeurASCII = LantaVo.EASCII.Fixe
        Me.U_Saison.ValeurTitre = "Saison"
        '
        'Me
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(440, 262)
        Me.Controls.Add(Me.U_Catégorie)
        Me.Controls.Add(Me.U_Date)
        Me.Controls.Add(Me.U_Club)
        Me.Controls.Add(Me.U_Index)
        Me.Controls.Add(Me.U_Conférence)
        Me.Controls.Add(Me.U_Saison)
        Me.Controls.Add(Me.P_Commande)
        Me.Controls.Add(Me.V_Fond)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FSaisieSites"
        Me.Text = "Saisie Rassemblement"
        Me.P_Commande.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents V_Fond As Label
    Private WithEvents P_Commande As Panel
    Private WithEvents B_Valider As Button
    Private WithEvents B_Quitter As Button
    Private WithEvents U_Saison As UTexte
    Private WithEvents B_Supprimer As Button
    Private WithEvents B_Réinitialiser As Button
    Private WithEvents U_Conférence As UCombo
    Private WithEvents U_Index As UTexte
    Private WithEvents U_Club As UTexte
    Private WithEvents U_Date As UDate
    Private WithEvents U_Catégorie As UCombo
End Class
