<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UDéfilement
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If MBrush IsNot Nothing Then
                    MBrush.Dispose()
                    MBrush = Nothing
                End If
                If AFormat IsNot Nothing Then
                    AFormat.Dispose()
                    AFormat = Nothing
                End If
                If MFormatFar IsNot Nothing Then
                    MFormatFar.Dispose()
                    MFormatFar = Nothing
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

    Private WithEvents V_Tempo As System.Windows.Forms.Timer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut Ìtre modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.V_Tempo = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'V_Tempo
        '
        Me.V_Tempo.Interval = 30
        '
        'UDéfilement
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.DoubleBuffered = True
        Me.Name = "UDéfilement"
        Me.Size = New System.Drawing.Size(500, 177)
        Me.ResumeLayout(False)

    End Sub
End Class
