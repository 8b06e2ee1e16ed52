''' <summary>
''' Edit dialog whose OK and Cancel buttons set DialogResult, closing it when shown modally and
''' reporting the choice.
''' </summary>
Public Class Form_Script_Edit

    Private Sub Button_OK_Click(sender As Object, e As EventArgs) Handles Button_OK.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button_Cancel_Click(sender As Object, e As EventArgs) Handles Button_Cancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
