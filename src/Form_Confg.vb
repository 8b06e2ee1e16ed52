''' <summary>
''' Sets DialogResult from OK or Cancel, which closes a modally shown dialog and reports the choice.
''' </summary>
Public Class Form_Confg

    Private Sub Button_OK_Click(sender As Object, e As EventArgs) Handles Button_OK.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button_Cancel_Click(sender As Object, e As EventArgs) Handles Button_Cancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
