' Grants or extends timed authorizations for a batch of device codes against one chosen script. On
' load the Script_List table is bound to the combo box, so its SelectedValue gives the ScriptKey.
' The button then reads a number of hours and a list of codes, one per line. For each 40-character
' code it looks up the Auth_List row for that code and script, then updates or inserts it.
Imports System.Data.OleDb
Imports LicenseService

Public Class Frm_Batch_Add
    ''' <summary>
    ''' Keeps the loaded Script_List table as the combo box's data source; the click handler's dt is
    ''' a separate local table.
    ''' </summary>
    Dim dt As DataTable
    Private Sub Frm_Batch_Add_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Using objDataAdapter As New OleDbDataAdapter("SELECT * FROM Script_List", AppRuntime.Database)
                Using ds As New DataSet
                    objDataAdapter.Fill(ds)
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

    Private Sub Button_Auth_Click(sender As Object, e As EventArgs) Handles Button_Auth.Click
        If ComboBox_ScriptName.Text = "" Then
            MsgBox("您未指定脚本,请先在设置里面指定")
            Return
        End If
        ' Val reads the leading number, so "12abc" gives 12 and non-numeric text gives 0, which
        ' adds no time.
        Dim h As Integer = Val(TextBox_h.Text)
        ' Split at the line feed; Trim removes a carriage return before it.
        For Each line As String In TextBox_DeviceID.Text.Split(vbLf)
            line = line.Trim
            ' Only 40-character lines count as codes; blank or other lines are skipped silently.
            If line.Length = 40 Then
                ' Doubled single quotes keep the code inside the quoted SQL literals.
                Dim sqlLine As String = line.Replace("'", "''")
                Using objDataAdapter As New OleDbDataAdapter(String.Format("SELECT * FROM Auth_List where UserCode='{0}' AND ScriptKey='{1}'", sqlLine, ComboBox_ScriptName.SelectedValue), AppRuntime.Database)
                    Using ds As New DataSet
                        objDataAdapter.Fill(ds)
                        Using dt As DataTable = ds.Tables(0)
                            If dt.Rows.Count > 0 Then
                                ' A lapsed authorization restarts from the current time; h/24
                                ' turns hours into days, so h=12 adds 0.5 day.
                                If Now > dt.Rows(0).Item("ExpiredTime") Then
                                    AppRuntime.ExecuteCommand(String.Format("update Auth_List set ExpiredTime=Now()+{0}/(24) WHERE UserCode='{1}' AND ScriptKey='{2}'", h, sqlLine, ComboBox_ScriptName.SelectedValue))
                                Else
                                    ' A still-valid authorization is extended from its existing
                                    ' expiry, so remaining time is kept.
                                    AppRuntime.ExecuteCommand(String.Format("update Auth_List set ExpiredTime=ExpiredTime+{0}/(24) WHERE UserCode='{1}' AND ScriptKey='{2}'", h, sqlLine, ComboBox_ScriptName.SelectedValue))
                                End If
                            Else
                                ' With no matching row, a new authorization expires h hours from
                                ' now.
                                AppRuntime.ExecuteCommand(String.Format("insert into Auth_List (UserCode,ExpiredTime,ScriptKey) values('{0}',Now()+{1}/(24),'{2}')", sqlLine, h, ComboBox_ScriptName.SelectedValue))
                            End If
                        End Using
                    End Using
                End Using
            End If
        Next
        ' Shown after the loop no matter how many lines matched.
        MsgBox("操作成功!", MsgBoxStyle.OkOnly, "PribeLio")
    End Sub

End Class
