''' <summary>
''' A traffic light that turns from one of its three images to the next while it is shown.
''' </summary>
Friend Class UFeu
    Inherits UserControl

    ''' <summary>
    ''' The order of this array is the order of the cycle, and the control owns the images: Dispose
    ''' frees them with the timer.
    ''' </summary>
    Private ReadOnly AFeux As Bitmap() = {My.Resources.I_Feux_0, My.Resources.I_Feux_1, My.Resources.I_Feux_2}
    Private ReadOnly V_Tempo As New Timer With {.Interval = 500}
    Private AFeu As Integer

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        AddHandler V_Tempo.Tick, Sub()
                                     ' The index wraps after the last image, so with three images
                                     ' it runs 0, 1, 2, 0 and never reads past the array.
                                     AFeu = (AFeu + 1) Mod AFeux.Length
                                     Invalidate()
                                 End Sub
    End Sub

    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        ' The light only changes while it is visible, because hiding the control stops its timer.
        V_Tempo.Enabled = Visible
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.DrawImage(AFeux(AFeu), ClientRectangle)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            V_Tempo.Dispose()
            For Each lFeu In AFeux
                lFeu.Dispose()
            Next
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
