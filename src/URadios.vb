''' <summary>
''' One choice among the values of an enum, a radio button each (ValeurTextes, in the enum's
''' order). Only the user's choice raises ChangeTexte and ChangeEnum.
''' </summary>
Friend Class URadios
    Inherits UCadre

    Public Event ChangeTexte()
    Public Event ChangeEnum(vMouseButtons As Boolean, vTagRow As Object)

    Private ACalcul As Boolean

    ''' <summary>
    ''' Gives the radios the values of the enum vType and chooses the value given.
    ''' </summary>
    Public Overloads WriteOnly Property Tag_Enum(vType As Type) As Object
        Set(vValeur As Object)
            Tag_Enum = vType
            Set_Enum(vValeur)
        End Set
    End Property

    Public Sub Set_Enum(vValeur As Object)
        ACalcul = True
        For Each lRadio As RadioButton In AParts
            lRadio.Checked = Equals(lRadio.Tag, vValeur)
        Next
        ACalcul = False
    End Sub

    Public Function Get_Enum(Of T)() As T
        For Each lRadio As RadioButton In AParts
            If lRadio.Checked Then Return CType(lRadio.Tag, T)
        Next
        Return Nothing
    End Function

    Protected Overrides Function SP_Part(vTexte As String) As Control
        Dim lRadio As New RadioButton With {.Text = vTexte}
        AddHandler lRadio.CheckedChanged, AddressOf SP_CheckedChanged
        Return lRadio
    End Function

    Private Sub SP_CheckedChanged(sender As Object, e As EventArgs)
        Dim lRadio = DirectCast(sender, RadioButton)
        If ACalcul OrElse Not lRadio.Checked Then Return
        RaiseEvent ChangeTexte()
        RaiseEvent ChangeEnum(False, lRadio.Tag)
    End Sub

End Class
