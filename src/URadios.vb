''' <summary>
''' One choice among the values of an enum, a radio button each (ValeurTextes, in the enum's
''' order). Only the user's choice raises ChangeTexte and ChangeEnum.
''' </summary>
Friend Class URadios
    Inherits UCadre

    Public Event ChangeTexte()
    Public Event ChangeEnum(vMouseButtons As Boolean, vTagRow As Object)

    Private ReadOnly ARadios As New List(Of Control)
    Private AHauteurs As String = String.Empty
    Private ACalcul As Boolean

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
            Return String.Join(";", ARadios.ConvertAll(Function(vRadio) vRadio.Text))
        End Get
        Set(vTextes As String)
            For Each lRadio In ARadios
                lRadio.Dispose()
            Next
            ARadios.Clear()
            For Each lTexte In New ClsTable(vTextes, ";", 0, "", "")
                Dim lRadio As New RadioButton With {.Text = lTexte, .Tag = ARadios.Count}
                AddHandler lRadio.CheckedChanged, AddressOf SP_CheckedChanged
                ARadios.Add(lRadio)
                Controls.Add(lRadio)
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
    ''' Gives the radios the values of the enum vType, in order.
    ''' </summary>
    Public Property Tag_Enum As Type
        Get
            Return If(ARadios.Count = 0, Nothing, ARadios(0).Tag.GetType)
        End Get
        Set(vType As Type)
            Dim lValeurs = [Enum].GetValues(vType)
            For lI = 0 To Math.Min(ARadios.Count, lValeurs.Length) - 1
                ARadios(lI).Tag = lValeurs.GetValue(lI)
            Next
        End Set
    End Property

    ''' <summary>
    ''' Gives the radios the values of the enum vType and chooses the value given.
    ''' </summary>
    Public WriteOnly Property Tag_Enum(vType As Type) As Object
        Set(vValeur As Object)
            Tag_Enum = vType
            Set_Enum(vValeur)
        End Set
    End Property

    Public Sub Set_Enum(vValeur As Object)
        ACalcul = True
        For Each lRadio As RadioButton In ARadios
            lRadio.Checked = Equals(lRadio.Tag, vValeur)
        Next
        ACalcul = False
    End Sub

    Public Function Get_Enum(Of T)() As T
        For Each lRadio As RadioButton In ARadios
            If lRadio.Checked Then Return CType(lRadio.Tag, T)
        Next
        Return Nothing
    End Function

    Public WriteOnly Property Texte(vIndex As Integer) As String
        Set(vTexte As String)
            ARadios(vIndex).Text = vTexte
        End Set
    End Property

    Protected Overrides Sub SP_Disposition()
        If ARadios IsNot Nothing Then SP_Empilement(ARadios, AHauteurs)
    End Sub

    Private Sub SP_CheckedChanged(sender As Object, e As EventArgs)
        Dim lRadio = DirectCast(sender, RadioButton)
        If ACalcul OrElse Not lRadio.Checked Then Return
        RaiseEvent ChangeTexte()
        RaiseEvent ChangeEnum(False, lRadio.Tag)
    End Sub

End Class
