''' <summary>
''' A column of buttons (ValeurTextes), each tagged with a value of an enum. A click raises MouseUp
''' with the button used (True for the right one) and the value; with ValeurConfirmation, FQuestion
''' asks first.
''' </summary>
Friend Class UButtons
    Inherits UCadre

    Public Shadows Event MouseUp(vMouseButtons As Boolean, vTagRow As Object)

    Public Property ValeurConfirmation As Boolean

    Public Overloads Property Enabled(vIndex As Integer) As Boolean
        Get
            Return AParts(vIndex).Enabled
        End Get
        Set(vValeur As Boolean)
            AParts(vIndex).Enabled = vValeur
        End Set
    End Property

    Public Overloads WriteOnly Property BackColor(vIndex As Integer) As KnownColor
        Set(vCouleur As KnownColor)
            AParts(vIndex).BackColor = Color.FromKnownColor(vCouleur)
        End Set
    End Property

    Public Function Get_Bouton(vIndex As Integer) As Control
        Return AParts(vIndex)
    End Function

    Protected Overrides Function SP_Part(vTexte As String) As Control
        Dim lBouton As New Button With {.Text = vTexte, .UseVisualStyleBackColor = False}
        AddHandler lBouton.Click, Sub(vBouton, e) SP_Clic(DirectCast(vBouton, Control), False)
        AddHandler lBouton.MouseUp, Sub(vBouton, e) If e.Button = MouseButtons.Right Then SP_Clic(DirectCast(vBouton, Control), True)
        Return lBouton
    End Function

    Private Sub SP_Clic(vBouton As Control, vDroit As Boolean)
        If ValeurConfirmation AndAlso Not TypeOf FindForm() Is FQuestion Then
            Dim lRéponse As DialogResult
            With New FQuestion
                lRéponse = .ShowDialog($"Confirmez-vous¹{vBouton.Text} ?")
                .Dispose()
            End With
            If lRéponse <> DialogResult.OK Then Return
        End If
        RaiseEvent MouseUp(vDroit, vBouton.Tag)
    End Sub

End Class
