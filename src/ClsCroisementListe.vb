''' <summary>
''' The crossings of the CROISEMENTS section, by court count; CDCroisements unless all are given.
''' </summary>
Friend Class ClsCroisementListe
    Inherits SortedList(Of ENbTerrain, ClsCroisement)

    Public Sub New(vTable As ClsTable)
        Dim lCroisement As ClsCroisement = Nothing
        For Each lTexte In If(vTable.Count <> CENbTerrain.Count, New ClsTable(CDCroisements, "¤", 0, "", ""), vTable)
            If String.IsNullOrEmpty(lTexte) Then Continue For
            Dim lTable = New ClsTable(lTexte, "=", 2, "", "")
            Dim lTerrain = CENbTerrain.EEnum(lTable.ItemInt(0))
            If Not TryGetValue(lTerrain, lCroisement) Then Add(lTerrain, New ClsCroisement(lTable.ItemTrim(1)))
        Next
    End Sub

    Public Function Sauvegardes() As String
        Dim lTable As New ClsTable(Count)
        For Each lCroisement In Me
            lTable.Add($"{CInt(lCroisement.Key)}={lCroisement.Value.Sauvegarde}")
        Next
        Return lTable.Join(SCRLF)
    End Function

End Class

''' <summary>
''' Rows of court permutations: in the cycle n of a pool's matches, the second team of court c
''' plays on court Me(n)(c). Without rows, every team stays on its court.
''' </summary>
Friend Class ClsCroisement
    Inherits List(Of Integer())

    Public Sub New()
        Me.New(String.Empty)
    End Sub

    Public Sub New(vTexte As String)
        For Each lLigne In New ClsTable(vTexte, "¹", 0, "", "")
            Add(New ClsTable(lLigne, "²", 0, "", "").ConvertAll(Function(vTexteTerrain) SPC_ConvInteger(vTexteTerrain)).ToArray)
        Next
        If Count = 0 Then Add(New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9})
    End Sub

    Public Function Sauvegarde() As String
        Return String.Join("¹", ConvertAll(Function(vLigne) String.Join("²", vLigne)))
    End Function

End Class
