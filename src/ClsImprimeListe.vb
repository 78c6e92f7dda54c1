''' <summary>
''' The cahiers of one print, each shown in the preview in turn. Once one is printed, the next ones
''' print the same way; the right button on Quitter stops the list.
''' </summary>
Friend Class ClsImprimeListe
    Inherits List(Of ClsImprimeCahier)

    Public Sub New(vCapacité As Integer)
        MyBase.New(vCapacité)
    End Sub

    Public Sub Imprime()
        Dim lBoucle = False
        For Each lCahier In Me
            Dim lRésultat As DialogResult
            With New FPréviewImprimante
                lRésultat = .ShowDialog(lCahier, lBoucle)
                .Dispose()
            End With
            If lRésultat = DialogResult.Abort Then Exit For
            lBoucle = lRésultat = DialogResult.No
        Next
    End Sub

End Class
