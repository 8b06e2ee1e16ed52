Imports System.Data.OleDb
Imports LicenseService

Public Class Form_Device_Clear

    ''' <summary>
    ''' Lists every authorisation row for the typed device code.
    ''' </summary>
    Private Sub Button_Select_Click(sender As Object, e As EventArgs) Handles Button_Select.Click
        Using da As New OleDbDataAdapter("select * from Auth_List where UserCode=?", AppRuntime.Database)
            ' The trimmed device code binds to the ? by position, and the name given is not used.
            da.SelectCommand.Parameters.AddWithValue("UserCode", TextBox_DeviceID.Text.Trim)
            Dim ds As New DataSet
            da.Fill(ds)
            DataGridView_Auth.DataSource = ds.Tables(0)
        End Using
        Label_Count.Text = "授权条数：" & DataGridView_Auth.RowCount
    End Sub

    Private Sub Button_Clear_Click(sender As Object, e As EventArgs) Handles Button_Clear.Click
        Using cmd As New OleDbCommand("delete from Auth_List where UserCode=?", AppRuntime.Database)
            cmd.Parameters.AddWithValue("UserCode", TextBox_DeviceID.Text.Trim)
            ' ExecuteNonQuery gives the number of rows deleted, 0 when the code matched none.
            Label_Count.Text = "已清除授权：" & cmd.ExecuteNonQuery()
        End Using
        ' Emptied so the grid no longer shows the rows just deleted.
        DataGridView_Auth.DataSource = Nothing
    End Sub
End Class
