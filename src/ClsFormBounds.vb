''' <summary>
''' The main window's place and size (BOUNDS: left¹top¹width¹height). A window taller than
''' CTaille_Feuille gives the grids as many more rows as fit in the difference.
''' </summary>
Friend Class ClsFormBounds
    Public ABounds As Rectangle

    Public Sub New(vTexte As String)
        Dim lTable As New ClsTable(vTexte, "¹", 4, "", "")
        ABounds = New Rectangle(lTable.ItemInt(0), lTable.ItemInt(1), lTable.ItemInt(2), lTable.ItemInt(3))
        If ABounds.Width <= 0 OrElse ABounds.Height <= 0 Then ABounds.Size = CTaille_Feuille
    End Sub

    Public Function Sauvegarde() As String
        Return $"BOUNDS={ABounds.Left}¹{ABounds.Top}¹{ABounds.Width}¹{ABounds.Height}"
    End Function

    Public Function Delta_Height() As Integer
        Return Math.Max(0, ABounds.Height - CTaille_Feuille.Height) \ CGridRowLig
    End Function

End Class
