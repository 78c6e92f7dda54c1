''' <summary>
''' A club: its abbreviation, as the teams name it, and its town.
''' </summary>
Friend Class ClsNomClub
    Public AAbrégé As String
    Public AVille As String
    Public APrésence As Boolean

    Public Sub New(vAbrégé As String, vVille As String)
        AAbrégé = vAbrégé
        AVille = vVille
    End Sub

End Class
