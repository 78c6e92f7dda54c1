''' <summary>
''' A column of buttons (ValeurTextes), each tagged with a value of an enum. A click raises MouseUp
''' with the button used (True for the right one) and the value; with ValeurConfirmation, FQuestion
''' asks first.
''' </summary>
Friend Class UButtons
    Inherits UCadre

    Public Shadows Event MouseUp(vMouseButtons As Boolean, vTagRow As Object)

    Private ReadOnly ABoutons As New List(Of Control)
    Private AHauteurs As String = String.Empty

    Public Property ValeurConfirmation As Boolean

    Public Property ValeurCadre As String
        Get
            Return Text
        End Get
        Set(vTexte As String)
            Text = vTexte
        End Set
    End Property

    Public Property ValeurTextes As String
        Get
            Return String.Join(";", ABoutons.ConvertAll(Function(vBouton) vBouton.Text))
        End Get
        Set(vTextes As String)
            For Each lBouton In ABoutons
                lBouton.Dispose()
            Next
            ABoutons.Clear()
            For Each lTexte In New ClsTable(vTextes, ";", 0, "", "")
                Dim lBouton As New Button With {.Text = lTexte, .Tag = ABoutons.Count, .UseVisualStyleBackColor = False}
                AddHandler lBouton.Click, Sub(vBouton, e) SP_Clic(DirectCast(vBouton, Control), False)
                AddHandler lBouton.MouseUp, Sub(vBouton, e) If e.Button = MouseButtons.Right Then SP_Clic(DirectCast(vBouton, Control), True)
                ABoutons.Add(lBouton)
                Controls.Add(lBouton)
            Next
            SP_Disposition()
        End Set
    End Property

    Public Property ValeurHeights As String
        Get
            Return AHauteurs
        End Get
        Set(vHauteurs As String)
            AHauteurs = vHauteurs
            SP_Disposition()
        End Set
    End Property

    ''' <summary>
    ''' Gives the buttons the values of the enum vType, in order.
    ''' </summary>
    Public WriteOnly Property Tag_Enum As Type
        Set(vType As Type)
            Dim lValeurs = [Enum].GetValues(vType)
            For lI = 0 To Math.Min(ABoutons.Count, lValeurs.Length) - 1
                ABoutons(lI).Tag = lValeurs.GetValue(lI)
            Next
        End Set
    End Property

    Public WriteOnly Property Texte(vIndex As Integer) As String
        Set(vTexte As String)
            ABoutons(vIndex).Text = vTexte
        End Set
    End Property

    Public Overloads Property Enabled(vIndex As Integer) As Boolean
        Get
            Return ABoutons(vIndex).Enabled
        End Get
        Set(vValeur As Boolean)
            ABoutons(vIndex).Enabled = vValeur
        End Set
    End Property

    Public Overloads WriteOnly Property BackColor(vIndex As Integer) As KnownColor
        Set(vCouleur As KnownColor)
            ABoutons(vIndex).BackColor = Color.FromKnownColor(vCouleur)
        End Set
    End Property

    Public Function Get_Bouton(vIndex As Integer) As Control
        Return ABoutons(vIndex)
    End Function

    Protected Overrides Sub SP_Disposition()
        If ABoutons IsNot Nothing Then SP_Empilement(ABoutons, AHauteurs)
    End Sub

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
