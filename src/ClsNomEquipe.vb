''' <summary>
''' Holds a team name, its rank and an in-use flag.
''' </summary>
Friend Class ClsNomEquipe
	Public ANom As String
	Public ARang As Integer
	Public AUtilisé As Boolean

	Public Sub New(vNom As String, vRang As Integer)
		ANom = vNom
		ARang = vRang
		AUtilisé = False
	End Sub

End Class
