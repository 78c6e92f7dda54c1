''' <summary>
''' Holds one poule's match pairs as two-number arrays, read from text like 1²2¹3²4 and written back
''' by Sauvegarde as poule=1²2¹3²4. Empty input or the parameterless constructor gives the single
''' pair 1 against 2.
''' </summary>
Friend Class ClsRencontre
	Inherits List(Of Integer())

	Private ReadOnly APoule As Integer

	Public Sub New()
		MyBase.New(1)
		APoule = 0
		Add({1, 2})
	End Sub

	Public Sub New(vPoule As Integer, vValeur As String)
		APoule = vPoule
		Dim vTexte = If(String.IsNullOrEmpty(vValeur), "1²2", vValeur)

		Dim vTable As New ClsTable(vTexte, "¹", 0, "", "")
		Capacity = vTable.Count
		For Each vSTexte In vTable.ToArray
			Dim vSTable As New ClsTable(vSTexte, "²", 2, "", "")
			Add({vSTable.ItemInt(0), vSTable.ItemInt(1)})
			vSTable = Nothing
		Next
		vTable = Nothing
	End Sub

	Public Function Sauvegarde() As String
		Dim vTable As New ClsTable(Count)
		For Each vValeur In ToArray()
			vTable.Add($"{vValeur(0)}²{vValeur(1)}")
		Next
		Dim vTXT = If(vTable.Count <> 0, APoule & "=" & vTable.Join("¹"), String.Empty)
		vTable = Nothing
		Return vTXT
	End Function

End Class
