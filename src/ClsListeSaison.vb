''' <summary>
''' The gatherings of every season, each ESaison in enum order with its own file, and the gathering
''' chosen at the last run, read from the SAISON line that ClsSite.Sauvegarde_Choix writes
''' (season¹conference²index²category, as numbers).
''' </summary>
Friend Class ClsListeSaison
    Inherits SortedList(Of ESaison, ClsListeSites)

    Public ReadOnly AChoix As ClsSite

    Public Sub New(vTexte As String)
        For Each lSaison As ESaison In [Enum].GetValues(GetType(ESaison))
            Add(lSaison, New ClsListeSites(lSaison))
        Next
        Dim lTable As New ClsTable(vTexte, "¹", 2, "", "")
        Dim lSite As New ClsTable(lTable(1), "²", 3, "", "")
        Dim lSaisonChoix = lTable.ItemEnum(Of ESaison)(0)
        Dim lNom = $"{lSite.ItemEnum(Of EConférence)(0)}²{lSite.ItemInt(1)}²{lSite.ItemEnum(Of ECatégorie)(2)}"
        If Not Item(lSaisonChoix).TryGetValue(lNom, AChoix) Then AChoix = New ClsSite(lSaisonChoix)
    End Sub

End Class
