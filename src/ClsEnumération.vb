''' <summary>
''' The values of an enum in a fixed order, each with its text, its extra texts or an object, and the
''' default value that an unknown number gives back.
''' </summary>
Public Class ClsEnumération(Of T As Structure)

    Private ReadOnly ADéfaut As T
    Public ReadOnly Values As New List(Of ClsEnum(Of T))

    Public Sub New(vDéfaut As T)
        ADéfaut = vDéfaut
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Values.Count
        End Get
    End Property

    Public Sub Add(vEnum As T, vTexte As String, ParamArray vTextes As String())
        Values.Add(New ClsEnum(Of T)(vEnum, vTexte, vTextes, Nothing))
    End Sub

    Public Sub Add(vEnum As T, vObjet As Object)
        Values.Add(New ClsEnum(Of T)(vEnum, vEnum.ToString, New String() {}, vObjet))
    End Sub

    ''' <summary>
    ''' The value whose number is vNombre; the default when there is none.
    ''' </summary>
    Public Function EEnum(vNombre As Integer) As T
        For Each lEnum In Values
            If Convert.ToInt32(lEnum.AEnum) = vNombre Then Return lEnum.AEnum
        Next
        Return ADéfaut
    End Function

    Public Function EObject(vEnum As T) As Object
        Return SP_Enum(vEnum)?.AObjet
    End Function

    Public Function EString(vEnum As T) As String
        Dim lEnum = SP_Enum(vEnum)
        Return If(lEnum Is Nothing, String.Empty, lEnum.AString)
    End Function

    ''' <summary>
    ''' The extra text of index vIndex, or the text when the value has no such extra text.
    ''' </summary>
    Public Function ETexte(vEnum As T, Optional vIndex As Integer = 0) As String
        Dim lEnum = SP_Enum(vEnum)
        If lEnum Is Nothing Then Return String.Empty
        Return If(vIndex >= 0 AndAlso vIndex < lEnum.ATextes.Length, lEnum.ATextes(vIndex), lEnum.AString)
    End Function

    Public Function Get_Combos() As ClsCombos
        Dim lCombos As New ClsCombos(Count)
        For Each lEnum In Values
            lCombos.Add(New ClsCombo(lEnum.AEnum, lEnum.AString, lCombos.Count, lEnum.AEnum.ToString))
        Next
        Return lCombos
    End Function

    Private Function SP_Enum(vEnum As T) As ClsEnum(Of T)
        Return Values.Find(Function(vValeur) vValeur.AEnum.Equals(vEnum))
    End Function

End Class

Public Class ClsEnum(Of T As Structure)

    Public ReadOnly AEnum As T
    Public ReadOnly AString As String
    Public ReadOnly ATextes As String()
    Public ReadOnly AObjet As Object

    Public Sub New(vEnum As T, vTexte As String, vTextes As String(), vObjet As Object)
        AEnum = vEnum
        AString = vTexte
        ATextes = vTextes
        AObjet = vObjet
    End Sub

End Class
