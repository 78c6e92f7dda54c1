''' <summary>
''' The preview's page images, side by side at the zoom given, scrolled when they overflow.
''' </summary>
Friend Class UImage
    Inherits UserControl

    Private ReadOnly V_Pages As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}

    Public Sub New()
        Controls.Add(V_Pages)
    End Sub

    ''' <summary>
    ''' Shows the first vNombre images, each vSizePage (hundredths of an inch) at vZoom per cent.
    ''' </summary>
    Default Public WriteOnly Property Item(vNombre As Integer, vZoom As Integer, vSizePage As Size) As List(Of Bitmap)
        Set(vImages As List(Of Bitmap))
            Clear()
            Dim lTaille As New Size(vSizePage.Width * vZoom \ 100, vSizePage.Height * vZoom \ 100)
            For lI = 0 To Math.Min(vNombre, vImages.Count) - 1
                V_Pages.Controls.Add(New PictureBox With {.Image = vImages(lI), .Size = lTaille, .SizeMode = PictureBoxSizeMode.Zoom, .BorderStyle = BorderStyle.FixedSingle})
            Next
        End Set
    End Property

    Public Sub Clear()
        Do While V_Pages.Controls.Count > 0
            Dim lPage = DirectCast(V_Pages.Controls(0), PictureBox)
            V_Pages.Controls.RemoveAt(0)
            lPage.Image?.Dispose()
            lPage.Dispose()
        Loop
    End Sub

End Class
