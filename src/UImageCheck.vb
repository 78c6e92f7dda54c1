''' <summary>
''' The preview's switches: the zoom, the grid and the background of the page images, and a print
''' of the pages shown. A switch raises Change(True); the print raises Change(False).
''' </summary>
Friend Class UImageCheck
    Inherits UserControl

    ''' <summary>
    ''' vType tells the listener what changed: True comes from the zoom, grid or background, so the
    ''' images must be redrawn; False comes only from the print button.
    ''' </summary>
    Public Event Change(vType As Boolean)

    ''' <summary>
    ''' The zoom is a percentage from 10 to 200 in steps of 10 and starts at 50. Zoom truncates its
    ''' Decimal value to an Integer.
    ''' </summary>
    Private ReadOnly V_Zoom As New NumericUpDown With {.Minimum = 10, .Maximum = 200, .Increment = 10, .Value = 50}
    Private ReadOnly V_Grille As New CheckBox With {.Text = "Grille"}
    Private ReadOnly V_Fond As New CheckBox With {.Text = "Fond"}
    Private ReadOnly V_Imprime As New Button With {.Text = "Imprimer"}

    Public Sub New()
        Controls.AddRange({V_Zoom, V_Grille, V_Fond, V_Imprime})
        AddHandler V_Zoom.ValueChanged, Sub() RaiseEvent Change(True)
        AddHandler V_Grille.CheckedChanged, Sub() RaiseEvent Change(True)
        AddHandler V_Fond.CheckedChanged, Sub() RaiseEvent Change(True)
        AddHandler V_Imprime.Click, Sub() RaiseEvent Change(False)
    End Sub

    Public ReadOnly Property Zoom As Integer
        Get
            Return CInt(V_Zoom.Value)
        End Get
    End Property

    Public ReadOnly Property Grille As Boolean
        Get
            Return V_Grille.Checked
        End Get
    End Property

    Public ReadOnly Property Fond As Boolean
        Get
            Return V_Fond.Checked
        End Get
    End Property

    ''' <summary>
    ''' This enables or disables only the print button; the zoom and both check boxes stay usable.
    ''' </summary>
    Public WriteOnly Property Preview_Enabled As Boolean
        Set(vValeur As Boolean)
            V_Imprime.Enabled = vValeur
        End Set
    End Property

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ' Each of the three rows is a third of the height, and the last row takes what the integer
        ' division leaves over: a height of 100 gives rows of 33, 33 and 34.
        Dim lHauteur = Height \ 3
        V_Zoom.SetBounds(0, 0, Width, lHauteur)
        V_Grille.SetBounds(0, lHauteur, Width \ 2, lHauteur)
        V_Fond.SetBounds(Width \ 2, lHauteur, Width - Width \ 2, lHauteur)
        V_Imprime.SetBounds(0, 2 * lHauteur, Width, Height - 2 * lHauteur)
    End Sub

End Class
