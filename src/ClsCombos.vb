''' <summary>
''' The choices of a UCombo: an enum's values, or any list of tagged texts.
''' </summary>
Public Class ClsCombos
    Inherits List(Of ClsCombo)

    Public Sub New(vCapacité As Integer)
        MyBase.New(vCapacité)
    End Sub

    ''' <summary>
    ''' Every value of the enum vType in its number order, shown by its name without underscores.
    ''' </summary>
    Public Sub New(vType As Type)
        For Each lValeur As [Enum] In [Enum].GetValues(vType)
            Add(New ClsCombo(lValeur, lValeur.ToString.Replace("_", " ").Trim, Count, lValeur.ToString))
        Next
    End Sub

    ''' <summary>
    ''' Removes the choices whose tag is the number vValeur.
    ''' </summary>
    Public Sub Remove_Liste(vValeur As Integer)
        RemoveAll(Function(vCombo) TypeOf vCombo.ATag Is [Enum] AndAlso Convert.ToInt32(vCombo.ATag) = vValeur)
        For lI = 0 To Count - 1
            Item(lI).AIndex = lI
        Next
    End Sub

End Class

Public Class ClsCombo

    Public ReadOnly ATag As Object
    Public ReadOnly ATexte As String
    Public AIndex As Integer
    Public ReadOnly AClef As String

    Public Sub New(vTag As Object, vTexte As String, vIndex As Integer, vClef As String)
        ATag = vTag
        ATexte = vTexte
        AIndex = vIndex
        AClef = vClef
    End Sub

    Public Overrides Function ToString() As String
        Return ATexte
    End Function

End Class
