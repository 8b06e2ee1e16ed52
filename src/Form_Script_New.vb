''' <summary>
''' Collects a new script's name, free-trial flag and free time, and inserts them with a generated
''' key into Script_List through LicenseService.AppRuntime.ExecuteCommand. The load handler creates
''' the key, and the buttons then set the form's DialogResult.
''' </summary>
Public Class Form_Script_New
    Private Sub Form_Script_New_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each opening gets a fresh uppercase GUID.
        TextBox_ScriptKey.Text = Guid.NewGuid.ToString.ToUpper
    End Sub

    Private Sub Button_OK_Click(sender As Object, e As EventArgs) Handles Button_OK.Click
        ' With either field empty, no DialogResult is set, so the form stays open.
        If TextBox_ScriptName.Text = "" Or TextBox_FreeTime.Text = "" Then
            MsgBox("信息获取失败")
            Exit Sub
        Else
            ' Doubling single quotes keeps typed text inside the SQL literals; the GUID key holds
            ' no quotes. The checkbox saves as "1" or "0" in FreeTrial.
            If LicenseService.AppRuntime.ExecuteCommand(String.Format("INSERT INTO Script_List (ScriptName, ScriptKey, FreeTrial, FreeTime) VALUES ('{0}','{1}','{2}','{3}')", TextBox_ScriptName.Text.Replace("'", "''"), TextBox_ScriptKey.Text, IIf(CheckBox_FreeTrial.Checked, "1", "0"), TextBox_FreeTime.Text.Replace("'", "''"))) Then
                DialogResult = DialogResult.OK
            Else
                MessageBox.Show("该脚本已存在于数据库中，无法意添加", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
            End If
        End If
        ' This is reached after either insert outcome, so the result is OK whenever both fields
        ' were filled.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub Button_Cancel_Click(sender As Object, e As EventArgs) Handles Button_Cancel.Click
        ' Cancel reports No.
        DialogResult = DialogResult.No
    End Sub

End Class
