''' <summary>
''' The logos shown under the projection and in the header of the prints.
''' </summary>
Friend Class ClsLogos
    Inherits List(Of Bitmap)
    Implements IDisposable

    Public Sub New(vLogos As Bitmap())
        MyBase.New(vLogos)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each lLogo In Me
            lLogo.Dispose()
        Next
        Clear()
    End Sub

End Class
