''' <summary>
''' Shows a text dialog: ShowDialog stores the text, with each ¹ replaced by SCRLF, and creates
''' ADimension before display, since the Load handler reads both; releasing U_Valider returns OK.
''' </summary>
Friend Class FQuestion

    Private ATexte As String

    Public ADimension As ClsFormTaille

    Public Overloads Function ShowDialog(ByVal vTexte As String) As DialogResult

        ADimension = New ClsFormTaille(Me)

        ATexte = vTexte.Replace("¹", SCRLF)

        Return ADimension.ShowDialog(Me, V_Fond, Nothing, B_Quitter, EFormatSize.Attaché, Nothing)

    End Function
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load

        V_Texte.Text = ATexte

        ADimension.SetFlag()

    End Sub
    Private Sub U_Valider_MouseUp(vMouseButtons As Boolean, vTagRow As Object) Handles U_Valider.MouseUp

        ' Setting DialogResult on a modally shown form closes it and hands OK back to the caller.
        DialogResult = DialogResult.OK

    End Sub

End Class
