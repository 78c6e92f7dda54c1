''' <summary>
''' Opens a form as a dialog in the program's frame: its icon, its background after CFond, its
''' validate and quit buttons, its size and place after EFormatSize; the open forms are stacked in
''' CForm.
''' </summary>
Friend Class ClsFormTaille
    Implements IDisposable

    Public Shared EtatDettails As EDettails

    Private AForm As Form
    Private AFlag As Boolean
    Public AClientSize As Size

    Public Sub New(vForm As Form)
        AForm = vForm
        AClientSize = vForm.ClientSize
    End Sub

    Public Function ShowDialog(vForm As Form, vFond As Control, vValider As IButtonControl, vQuitter As IButtonControl, vFormat As EFormatSize, vParent As Form) As DialogResult
        With vForm
            .Icon = CIcon
            .KeyPreview = True
            .AcceptButton = vValider
            .CancelButton = vQuitter
            ' The projection windows keep the background of their own colours.
            If vFond IsNot Nothing AndAlso vFormat <> EFormatSize.MaxScreen AndAlso vFormat <> EFormatSize.MaxWithButton Then vFond.BackColor = Color.FromKnownColor(If(CFond = EFond.GrisFoncé, KnownColor.DimGray, KnownColor.Control))
            Dim lEcran = Screen.PrimaryScreen.WorkingArea
            Select Case vFormat
                Case EFormatSize.MaxScreen
                    .FormBorderStyle = FormBorderStyle.None
                    .StartPosition = FormStartPosition.Manual
                    .Bounds = Screen.PrimaryScreen.Bounds
                Case EFormatSize.MaxWithButton, EFormatSize.Maximized
                    .StartPosition = FormStartPosition.Manual
                    .Bounds = lEcran
                Case EFormatSize.Height
                    .StartPosition = FormStartPosition.Manual
                    .Height = Math.Min(.Height + CFormBounds.Delta_Height * CGridRowLig, lEcran.Height)
                    .Location = New Point(lEcran.Left + Math.Max(0, (lEcran.Width - .Width) \ 2), lEcran.Top)
                Case EFormatSize.Normal, EFormatSize.Libre
                    .StartPosition = FormStartPosition.Manual
                    .Location = New Point(Math.Max(lEcran.Left, Math.Min(CFormBounds.ABounds.Left, lEcran.Right - .Width)), Math.Max(lEcran.Top, Math.Min(CFormBounds.ABounds.Top, lEcran.Bottom - .Height)))
                Case Else
                    .StartPosition = If(vParent Is Nothing, FormStartPosition.CenterScreen, FormStartPosition.CenterParent)
            End Select
            AClientSize = .ClientSize
        End With
        If CForm Is Nothing Then CForm = New Stack(Of ClsFormTaille)
        CForm.Push(Me)
        Try
            Return If(vParent Is Nothing, vForm.ShowDialog(), vForm.ShowDialog(vParent))
        Finally
            CForm.Pop()
        End Try
    End Function

    ''' <summary>
    ''' Called at the end of a form's Load: gives the buttons the colours of CFond. Only the first
    ''' call acts.
    ''' </summary>
    Public Sub SetFlag()
        If AFlag Then Return
        AFlag = True
        SP_Couleurs(AForm)
    End Sub

    Private Shared Sub SP_Couleurs(vControl As Control)
        For Each lControl As Control In vControl.Controls
            If TypeOf lControl Is Button Then
                lControl.BackColor = Color.FromKnownColor(CKnBackButton)
                lControl.ForeColor = Color.FromKnownColor(CKnForeButton)
            Else
                SP_Couleurs(lControl)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        AForm = Nothing
    End Sub

End Class
