' Lists the Script_List scripts in a combo box on load, then on button click grants or renews
' access for each device in the text box. Each line is trimmed and, if it is exactly 40 letters or
' digits, looked up in Auth_List with the selected script key. A matching row gets its ExpiredTime
' replaced, otherwise a new row is inserted.
Imports LicenseService

Public Class Frm_Batch
    ''' <summary>
    ''' Holds the Script_List rows bound to the combo box.
    ''' </summary>
    Dim dt As DataTable
    Private Sub Frm_Batch_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        Try
            da = New OleDb.OleDbDataAdapter("SELECT * FROM Script_List", AppRuntime.Database)
            ds = New DataSet
            da.Fill(ds)
            dt = ds.Tables(0)
            da.Dispose()
            ds.Dispose()
            ComboBox_ScriptName.DataSource = dt
            ComboBox_ScriptName.DisplayMember = "ScriptName"
            ' SelectedValue is therefore ScriptKey, the key used in every Auth_List query, while
            ' users see ScriptName.
            ComboBox_ScriptName.ValueMember = "ScriptKey"
        Catch ex As Exception
            MessageBox.Show(Err.Description, "窗体加载错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button_Auth_Click(sender As Object, e As EventArgs) Handles Button_Auth.Click
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        ' This local shadows the field, so lookups never replace the combo box's bound table.
        Dim dt As DataTable
        Dim outtime As String
        Dim deviceid As String()
        Dim id As String
        If ComboBox_ScriptName.Text = "" Then
            MsgBox("请选择脚本！")
            Exit Sub
        End If
        ' Stored as the picker's displayed text, so its format follows the picker.
        outtime = DateTimePicker_OutTime.Text
        ' Split at the line feed; Trim removes a carriage return before it.
        deviceid = TextBox_DeviceID.Text.Split(vbLf)
        For Each i As String In deviceid
            id = i.Trim
            ' A 39-character line, or one with an inner space or hyphen, is skipped without
            ' notice.
            If id.Length = 40 AndAlso id.All(AddressOf Char.IsLetterOrDigit) Then
                ' The script's rows in Auth_List, one per device.
                da = New OleDb.OleDbDataAdapter(String.Format("SELECT * FROM Auth_List WHERE ScriptKey=""{0}"" AND UserCode=""{1}""", ComboBox_ScriptName.SelectedValue, id), AppRuntime.Database)
                ds = New DataSet
                da.Fill(ds)
                dt = ds.Tables(0)
                da.Dispose()
                ds.Dispose()
                If dt.Rows.Count > 0 Then
                    AppRuntime.ExecuteCommand(String.Format("UPDATE Auth_List SET ExpiredTime=""{1}"" WHERE ScriptKey=""{0}"" AND UserCode=""{2}""", ComboBox_ScriptName.SelectedValue, outtime, id))
                Else
                    AppRuntime.ExecuteCommand(String.Format("INSERT INTO Auth_List (ScriptKey,UserCode,ExpiredTime) VALUES (""{0}"", ""{1}"", ""{2}"")", ComboBox_ScriptName.SelectedValue, id, outtime))
                End If
            End If
        Next
        ' Shown even when every line was skipped.
        MsgBox("授权完成！", 64, "提示")
    End Sub

End Class
