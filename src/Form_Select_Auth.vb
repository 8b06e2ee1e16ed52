' On load, fills the script combo box from Script_List, showing ScriptName and keeping ScriptKey
' as each item's value. Button1 checks each pasted 15-character code against Key_List for the
' selected script and lists the matches in TextBox_Code. Button_OK sets DialogResult to OK, which
' closes the form when it is shown as a dialog.
Imports System.Data.OleDb
Imports LicenseService

Public Class Form_Select_Auth
    Dim dt As DataTable
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TextBox_Code.Text = ""
        ' Split at the line feed; Trim removes a carriage return before the length check.
        For Each line As String In TextBox_AuthCode.Text.Split(vbLf)
            line = line.Trim()
            ' Only lines of exactly 15 characters are queried; blank or other-length lines are
            ' skipped without notice.
            If line.Length = 15 Then
                ' OleDb binds ? placeholders by position, so the parameters must be added in this
                ' order.
                Using da As New OleDbDataAdapter("select KeyId from Key_List where KeyId=? and ScriptKey=?", _
                                                 AppRuntime.Database)
                    da.SelectCommand.Parameters.AddWithValue("KeyId", line)
                    ' Convert.ToString turns a Nothing selection into an empty string instead of
                    ' throwing.
                    da.SelectCommand.Parameters.AddWithValue("ScriptKey", Convert.ToString(ComboBox_ScriptName.SelectedValue))
                    Using ds As New DataSet
                        da.Fill(ds)
                        Using table As DataTable = ds.Tables(0)
                            If table.Rows.Count > 0 Then
                                ' A code pasted twice is listed twice.
                                TextBox_Code.Text &= line & vbCrLf
                            End If
                        End Using
                    End Using
                End Using
            End If
        Next
    End Sub
    Private Sub Form_Select_Auth_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Using da As New OleDbDataAdapter("select ScriptName, ScriptKey from Script_List", AppRuntime.Database)
                Using ds As New DataSet
                    da.Fill(ds)
                    dt = ds.Tables(0)
                End Using
            End Using
            ComboBox_ScriptName.DataSource = dt
            ComboBox_ScriptName.DisplayMember = "ScriptName"
            ComboBox_ScriptName.ValueMember = "ScriptKey"
        Catch ex As Exception
            MessageBox.Show(Err.Description, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button_OK_Click(sender As Object, e As EventArgs) Handles Button_OK.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
