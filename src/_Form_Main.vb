Imports System.Data.OleDb
Imports System.IO
Imports LicenseService
Public Class _Form_Main
    Private oleDbDataAdapter1 As OleDbDataAdapter
    Private dsData As DataSet
    Private cmdBuilder As OleDbCommandBuilder
    ''' <summary>
    ''' Runs once when the form loads: it sets up the grid, picks the first table, loads the script
    ''' list and shows the tray hint.
    ''' </summary>
    Private Sub Form_Main_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Appends the running assembly's version to the title bar text.
        Me.Text &= " " & Application.ProductVersion
        With Me.DataGridView_Select
            '允许自动设置行列
            .AutoGenerateColumns = True
            '根据单元格大小调整列大小
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells

            .BackgroundColor = Color.White
            '禁止用户自己添加行
            .AllowUserToAddRows = False
        End With

        ' Setting index 0 raises ComboBox_Select_Tables_SelectedIndexChanged, which fills
        ' ComboBox_Select_Col with the first table's column labels and selects one; without it the
        ' search column box stays empty until the user picks a table.
        ComboBox_Select_Tables.SelectedIndex = 0

        ListBox_Scriptload()

        Me.NotifyIcon_Main.BalloonTipText = "软件可最小化到托盘，双击可显示主界面"

        Me.NotifyIcon_Main.ShowBalloonTip(1)

    End Sub
    ''' <summary>
    ''' Brings the window back from the tray; NotifyIcon_Main_MouseDoubleClick does the same work
    ''' for the same gesture.
    ''' </summary>
    Private Sub NotifyIcon_Main_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles NotifyIcon_Main.DoubleClick
        Me.Visible = True
        Me.Show()
        Me.WindowState = FormWindowState.Normal '恢复窗口常态
    End Sub
    ''' <summary>
    ''' Reloads the whole Script_List table into ListBox_Script; the create, edit and delete
    ''' handlers call it after they change data, and they later read the selected row's ScriptKey
    ''' through SelectedValue.
    ''' </summary>
    Private Sub ListBox_Scriptload()
        Try
            ' This local adapter shadows the form-level oleDbDataAdapter1, so refreshing the list
            ' never replaces the adapter that Button_Save_Click writes through.
            Dim oleDbDataAdapter1 As New OleDbDataAdapter("Select * From Script_List", AppRuntime.Database)
            Dim dataSet1 As New DataSet()
            oleDbDataAdapter1.Fill(dataSet1)
            Dim data As DataTable = dataSet1.Tables(0)
            With Me.ListBox_Script
                ' Clearing DataSource before setting the members and rebinding makes the new
                ' DisplayMember and ValueMember apply to the fresh table.
                .DataSource = Nothing
                .DisplayMember = "ScriptName"
                .ValueMember = "ScriptKey"
                .DataSource = data
            End With
        Catch ex As Exception
            ' Err.Description holds the same exception as ex; on failure the list keeps whatever
            ' it was bound to before.
            MessageBox.Show(Err.Description, "异常", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a '...' literal in the SQL this form
    ''' builds; for example O'Neil becomes O''Neil. Only text values go through it; numbers and
    ''' booleans are concatenated as they are.
    ''' </summary>
    Private Function SqlEscape(ByVal value As Object) As String
        Return Replace(CStr(value), "'", "''")
    End Function

    Private Sub ToolStripStatusLabel_SeverIP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripStatusLabel_SeverIP.Click
        ' PostCodeStr returns "" on any failure, so an empty AuthUrl means the lookup did not
        ' succeed; later the QR code and the settings dialog fall back to AuthUrl when ServerIP is
        ' blank.
        AppRuntime.AuthUrl = PostCodeStr(AppRuntime.IpLookupUrl, "")
        If AppRuntime.AuthUrl = "" Then
            ToolStripStatusLabel_SeverIP.Text = "服务器ip获取失败"
            Return
        End If
        ToolStripStatusLabel_SeverIP.Text = "服务器ip：" & AppRuntime.AuthUrl
    End Sub

    Private Sub ToolStripStatusLabel_QQGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripStatusLabel_QQGroup.Click
        Process.Start("http://shang.qq.com/wpa/qunwpa?idkey=YOUR_GROUP_IDKEY")
    End Sub

    Private Sub ToolStripStatusLabel_OfficialWeb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripStatusLabel_OfficialWeb.Click
        Process.Start("http://www.authsite.example")
    End Sub
    ''' <summary>
    ''' Runs after the window is first displayed, but the request still blocks the UI thread for up
    ''' to the 2000 ms timeout in PostCodeStr.
    ''' </summary>
    Private Sub Form_Main_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        AppRuntime.AuthUrl = PostCodeStr(AppRuntime.IpLookupUrl, "")
        If AppRuntime.AuthUrl = "" Then
            ToolStripStatusLabel_SeverIP.Text = "服务器ip获取失败"
            Return
        End If
        ToolStripStatusLabel_SeverIP.Text = "服务器ip：" & AppRuntime.AuthUrl
    End Sub

    ''' <summary>
    ''' POSTs PostData as a UTF-8 form body and returns the whole response body as a string; any
    ''' exception (unreachable host, timeout, an error status raised by GetResponse) returns "", so
    ''' callers cannot tell a failure from a real empty reply.
    ''' </summary>
    Public Function PostCodeStr(Url As String, PostData As String) As String
        Try

            '创建web请求
            Dim Request As Net.HttpWebRequest = Net.WebRequest.Create(Url)
            '设置web请求
            Request.ServicePoint.Expect100Continue = False '提高网络请求速度
            ' Milliseconds, so 2000 means the request gives up after 2 seconds.
            Request.Timeout = 2000 '请求超时时间
            Request.Method = "POST" 'Get 或者Post
            Request.ContentType = "application/x-www-form-urlencoded"
            ' SecurityProtocol is process-wide, so this also sets the allowed protocols for every
            ' later web request in the application; it is set before GetRequestStream opens the
            ' connection.
            Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls 'tls协议
            '定义一个字节数组，并将请求的字符串提供的字节转为数组
            Dim bys() As Byte = System.Text.Encoding.UTF8.GetBytes(PostData)
            '设置请求长度
            Request.ContentLength = bys.Length
            '向实例化的web请求中写入请求的数组
            Using requeststream As Stream = Request.GetRequestStream
                requeststream.Write(bys, 0, bys.Length)
                requeststream.Flush() 'flush 是将缓冲区数据清空并写入基础设备
            End Using

            '使用Using系统会在processResData完毕后自动销毁释放response相关资源
            Using Response As Net.WebResponse = Request.GetResponse()
                Using responseStream As Stream = Response.GetResponseStream
                    Using oReader As System.IO.StreamReader = New System.IO.StreamReader(responseStream)
                        'ReadToEnd到结尾,将处理内容转化为string类型是流处理，读出请求的结果
                        Return oReader.ReadToEnd
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Fills the search column list for the chosen table; each label must match a Case in
    ''' Button_Select_Click exactly, because that method maps the label text, not its index, to a
    ''' field name.
    ''' </summary>
    Private Sub ComboBox_Select_Tables_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_Select_Tables.SelectedIndexChanged
        Select Case ComboBox_Select_Tables.SelectedIndex
            Case 0
                With Me.ComboBox_Select_Col.Items
                    .Clear()
                    .Add("用户")
                    .Add("应用名")
                    .Add("免费权限")
                    .Add("免费时")
                End With
            Case 1
                With Me.ComboBox_Select_Col.Items
                    .Clear()
                    .Add("用户")
                    .Add("卡密")
                    .Add("额外功能")
                    .Add("应用类型")
                End With
            Case 2
                With Me.ComboBox_Select_Col.Items
                    .Clear()
                    .Add("应用")
                    .Add("用户")
                    .Add("恒定码")
                End With
            Case 3
                With Me.ComboBox_Select_Col.Items
                    .Clear()
                    .Add("用户")
                    .Add("应用")
                    .Add("卡密")
                End With
        End Select
        ' Always leaves a column selected after the list is rebuilt, so a search never starts with
        ' an empty label.
        Me.ComboBox_Select_Col.SelectedIndex = 0
    End Sub

    Private Sub Button_Script_New_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Script_New.Click
        Dim form As New Form_Script_New
        ' The list is reloaded only when the dialog reports OK; the dialog is disposed either way.
        If form.ShowDialog = DialogResult.OK Then
            ListBox_Scriptload()
        End If
        form.Dispose()
    End Sub

    Private Sub Button_Script_Edit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Script_Edit.Click
        ' -1 means nothing is selected, which includes an empty list.
        If Me.ListBox_Script.SelectedIndex = -1 Then
            Return
        End If
        Dim form As New Form_Script_Edit
        Try
            Using oleDbCommand As New OleDbCommand("select * from Script_List where ScriptKey = '" & SqlEscape(Me.ListBox_Script.SelectedValue) & "'", AppRuntime.Database)
                Using oleDbDataReader As OleDbDataReader = oleDbCommand.ExecuteReader
                    While oleDbDataReader.Read
                        ' If more than one row matched, the last row read wins; if none matched,
                        ' the dialog opens with its default values. A failed conversion (such as a
                        ' DBNull field) jumps to Catch, leaving later fields unfilled while the
                        ' dialog still opens.
                        form.TextBox_ScriptKey.Text = oleDbDataReader("ScriptKey")
                        form.TextBox_ScriptName.Text = oleDbDataReader("ScriptName")
                        form.TextBox_FreeTime.Text = oleDbDataReader("FreeTime")
                        form.CheckBox_FreeTrial.Checked = oleDbDataReader("FreeTrial")
                    End While
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(Err.Description, "异常", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If form.ShowDialog = DialogResult.OK Then
            ' Placeholder {0} fills both the new key and the WHERE filter, so the row updated is
            ' the one whose key equals the text box value; FreeTrial is written unquoted as True
            ' or False, while FreeTime is quoted and escaped.
            AppRuntime.ExecuteCommand(String.Format("update Script_List set ScriptKey = '{0}', ScriptName = '{1}', FreeTrial = {2}, FreeTime = '{3}' where ScriptKey = '{0}'", SqlEscape(form.TextBox_ScriptKey.Text), SqlEscape(form.TextBox_ScriptName.Text), form.CheckBox_FreeTrial.Checked, SqlEscape(form.TextBox_FreeTime.Text)))
            ListBox_Scriptload()
        End If
        form.Dispose()
    End Sub

    Private Sub Button_Script_Del_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Script_Del.Click
        If Me.ListBox_Script.SelectedIndex = -1 Then
            Return
        End If
        ' The four deletes run only after the user answers Yes; the list is reloaded whichever
        ' answer is given.
        If MessageBox.Show("是否确定删除所选的应用和授权？" & vbCrLf & vbCrLf & "*此操作将删除所选应用和该应用下的所有授权，执行后不可逆。", "批量清理授权码", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            ' Each statement goes through AppRuntime.ExecuteCommand on its own, removing the
            ' script and then its info, authorizations and keys that share the same ScriptKey.
            AppRuntime.ExecuteCommand("Delete * from Script_List where ScriptKey = '" & SqlEscape(Me.ListBox_Script.SelectedValue) & "'")
            AppRuntime.ExecuteCommand("Delete * from Script_Info where ScriptKey = '" & SqlEscape(Me.ListBox_Script.SelectedValue) & "'")
            AppRuntime.ExecuteCommand("Delete * from Auth_List where ScriptKey = '" & SqlEscape(Me.ListBox_Script.SelectedValue) & "'")
            AppRuntime.ExecuteCommand("Delete * from Key_List where ScriptKey = '" & SqlEscape(Me.ListBox_Script.SelectedValue) & "'")
        End If
        ListBox_Scriptload()
    End Sub

    Private Sub Button_Script_Update_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Script_Update.Click
        If Me.ListBox_Script.SelectedIndex = -1 Then
            Return
        End If
        ' Fills the update dialog with the script's name from Script_List and its version, log and
        ' stored file from Script_Info, then shows it without blocking.
        Dim form As New Form_Script_Update()
        form.Text = "PririRo原神脚本授权系统 - 更新应用"
        Try
            Using oleDbCommand As OleDbCommand = New OleDbCommand("select * from Script_List where ScriptKey = '" & SqlEscape(Me.ListBox_Script.SelectedValue) & "'", AppRuntime.Database)
                Using oleDbDataReader As OleDbDataReader = oleDbCommand.ExecuteReader
                    While oleDbDataReader.Read()
                        form.TextBox_ScriptKey.Text = oleDbDataReader("ScriptKey")
                        form.TextBox_ScriptName.Text = oleDbDataReader("ScriptName")
                    End While
                End Using
            End Using
            Using oleDbCommand As OleDbCommand = New OleDbCommand("select * from Script_Info where ScriptKey = '" & SqlEscape(Me.ListBox_Script.SelectedValue) & "'", AppRuntime.Database)
                Using oleDbDataReader As OleDbDataReader = oleDbCommand.ExecuteReader
                    While oleDbDataReader.Read()
                        form.TextBox_Version.Text = oleDbDataReader("Version")
                        form.TextBox_VersionLog.Text = oleDbDataReader("VersionLog")
                        ' ScriptFile is stored as Base64 text and decoded to bytes, so the size
                        ' label shows the real byte count; for example, a 4-character Base64 value
                        ' decodes to 3 bytes and shows "3 Bytes".
                        form.ScriptByte = Convert.FromBase64String(oleDbDataReader("ScriptFile"))
                        form.Label_SctiptSize.Text = form.ScriptByte.Length & " Bytes"
                    End While
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(Err.Description, "异常", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Shown without ShowDialog, so this handler does not dispose the form; it stays open
        ' alongside the main window.
        form.Show()
    End Sub

    Private Sub Button_Script_NewAuth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Script_NewAuth.Click
        Dim form As New Frm_NewAuth

        Try
            Using oleDbDataAdapter As New OleDbDataAdapter("Select * From Script_List", AppRuntime.Database)
                Using dataSet As New DataSet()
                    oleDbDataAdapter.Fill(dataSet)
                    ' The filled table is kept as form.ScriptList and bound to the dialog's combo
                    ' box after the Using blocks end.
                    form.ScriptList = dataSet.Tables(0)
                End Using
            End Using

            form.ComboBox_ScriptName.DataSource = form.ScriptList
            form.ComboBox_ScriptName.DisplayMember = "ScriptName"
            form.ComboBox_ScriptName.ValueMember = "ScriptKey"
            ' Starts the dialog on the script that is selected in the main list.
            form.ComboBox_ScriptName.SelectedValue = ListBox_Script.SelectedValue
        Catch ex As Exception
            MessageBox.Show(Err.Description, "异常", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        form.Show()
    End Sub

    ''' <summary>
    ''' Builds "Select * from &lt;table&gt;", adds a filter on one column when the search box isn't
    ''' blank, shows the result, and keeps the adapter, dataset and command builder so
    ''' Button_Save_Click can write edits back.
    ''' </summary>
    Private Sub Button_Select_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Select.Click
        Dim cmd As String = ""
        Dim LimitCol As String = ""
        ' IsText decides whether the search value is quoted and escaped; fields mapped without it
        ' (FreeTrial, FreeTime, FreeName, FreeType) take the typed text bare.
        Dim IsText As Boolean = False
        ' The Case order must match the items of ComboBox_Select_Tables and the label lists in
        ' ComboBox_Select_Tables_SelectedIndexChanged.
        Select Case ComboBox_Select_Tables.SelectedIndex
            Case 0
                cmd = "Script_List"
                Select Case ComboBox_Select_Col.Text
                    Case "用户"
                        LimitCol = "ScriptKey"
                        IsText = True
                    Case "应用名"
                        LimitCol = "ScriptName"
                        IsText = True
                    Case "免费权限"
                        LimitCol = "FreeTrial"
                    Case "免费时"
                        LimitCol = "FreeTime"
                End Select
            Case 1
                cmd = "Key_List"
                Select Case ComboBox_Select_Col.Text
                    Case "用户"
                        LimitCol = "ScriptKey"
                        IsText = True
                    Case "卡密"
                        LimitCol = "KeyId"
                        IsText = True
                    Case "额外功能"
                        LimitCol = "FreeName"
                    Case "应用类型"
                        LimitCol = "FreeType"
                    Case "已禁用"
                        LimitCol = "IsDisabled"
                        IsText = True
                End Select
            Case 2
                cmd = "Auth_List"
                Select Case ComboBox_Select_Col.Text
                    Case "应用"
                        LimitCol = "ScriptName"
                        IsText = True
                    Case "用户"
                        LimitCol = "ScriptKey"
                        IsText = True
                    Case "恒定码"
                        LimitCol = "UserCode"
                        IsText = True
                End Select
            Case 3
                cmd = "Auth_Logs"
                Select Case ComboBox_Select_Col.Text
                    Case "用户"
                        LimitCol = "ScriptKey"
                        IsText = True
                    Case "应用"
                        LimitCol = "ScriptName"
                        IsText = True
                    Case "卡密"
                        LimitCol = "KeyId"
                        IsText = True
                End Select

        End Select
        Try
            Dim sqlcmd As String = "Select * from " & cmd
            If Me.TextBox_Select.Text.Trim <> "" Then
                ' Example: table 0, label 用户 and text abc give "Select * from Script_List Where
                ' ScriptKey='abc'"; label 免费时 and text 30 give "Where FreeTime=30". The blank
                ' check trims, but the untrimmed text is what goes into the query.
                sqlcmd = sqlcmd & " Where " & LimitCol & "=" & IIf(IsText, "'", "") & IIf(IsText, SqlEscape(Me.TextBox_Select.Text), Me.TextBox_Select.Text) & IIf(IsText, "'", "")
            End If
            If sqlcmd = "" Then
                Return
            End If
            ' Replaces the form-level adapter and dataset so that a later Save writes to the table
            ' just shown.
            oleDbDataAdapter1 = New OleDbDataAdapter(sqlcmd, AppRuntime.Database)
            dsData = New DataSet
            oleDbDataAdapter1.Fill(dsData)

            Me.DataGridView_Select.DataSource = dsData.Tables(0)
            ' Renaming headers needs these columns to exist in the result; a missing column throws
            ' into Catch after the grid is already bound.
            With DataGridView_Select.Columns
                Select Case ComboBox_Select_Tables.SelectedIndex
                    Case 0 '用户列表
                        .Item("ScriptKey").HeaderText = "用户"
                        .Item("ScriptName").HeaderText = "应用名"
                        .Item("FreeTrial").HeaderText = "免费权限"
                        .Item("FreeTime").HeaderText = "免费时"

                    Case 1 '卡密列表
                        .Item("ScriptKey").HeaderText = "用户"
                        .Item("KeyId").HeaderText = "卡密"
                        .Item("FreeName").HeaderText = "额外功能"
                        .Item("FreeType").HeaderText = "应用类型"
                        .Item("IsDisabled").HeaderText = "已禁用"
                    Case 2 '用户授权动态码
                        .Item("Id").HeaderText = "序号"
                        ' The Id column is hidden from view but stays in the bound table.
                        .Item("Id").Visible = False
                        .Item("ScriptName").HeaderText = "应用"
                        .Item("ScriptKey").HeaderText = "用户"
                        .Item("ExpiredTime").HeaderText = "过期时间"
                        ' "d" is the short date pattern of the current culture.
                        .Item("ExpiredTime").DefaultCellStyle.Format = "d"
                        .Item("UserCode").HeaderText = "恒定码"

                    Case 3 '授权日志
                        .Item("Id").HeaderText = "序号"
                        .Item("Id").Visible = False
                        .Item("ScriptName").HeaderText = "应用"
                        .Item("ScriptKey").HeaderText = "用户"
                        .Item("LTime").HeaderText = "操作时间"
                        .Item("LTime").DefaultCellStyle.Format = "d"
                        .Item("KeyId").HeaderText = "卡密"
                        .Item("LogType").HeaderText = "操作类型"
                End Select
            End With
            DataGridView_Select.AutoResizeColumns()
            ' Built from the new adapter only after binding and header setup succeed;
            ' Button_Save_Click needs both it and dsData before it saves.
            cmdBuilder = New OleDbCommandBuilder(oleDbDataAdapter1)
            ' RowCount equals the number of data rows because AllowUserToAddRows is False, so
            ' there is no blank new-row line.
            Label_Select_DisplayLog.Text = "记录条数：" & DataGridView_Select.RowCount
        Catch ex As Exception
            MessageBox.Show(Err.Description, "异常", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes edits made in the grid back through the adapter from the last search; it does nothing
    ''' until a search has set both fields.
    ''' </summary>
    Private Sub Button_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Save.Click
        If dsData IsNot Nothing And cmdBuilder IsNot Nothing Then
            ' Validate commits the cell being edited into the DataTable; without it, the value
            ' still being typed would be left out of the update.
            Validate()
            Try
                ' Passing True makes the generated command use column names for its parameter
                ' names.
                oleDbDataAdapter1.UpdateCommand = cmdBuilder.GetUpdateCommand(True)
                ' Update sends only rows whose RowState changed since Fill.
                oleDbDataAdapter1.Update(dsData.Tables(0))
                MessageBox.Show("Table sucessfully updated.", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(Err.Description, "异常", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub Button_Script_QD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Script_QD.Click
        If Me.ListBox_Script.SelectedIndex = -1 Then
            Return
        End If
        Dim form As New Form_QD

        ' The payload is the action tag, host, port and ScriptKey joined by semicolons, with the
        ' displayed script name as caption; for example, with ServerIP blank, AuthUrl h, port 80
        ' and key K it is "act.授权登录;h;80;K".
        form.PictureBox_QD.Image = AppRuntime.CreateQrCode("act.授权登录;" & IIf(AppRuntime.ServerIP = "", AppRuntime.AuthUrl, AppRuntime.ServerIP) & ";" & AppRuntime.ServerPort & ";" & Me.ListBox_Script.SelectedValue, Me.ListBox_Script.Text)

        form.Show()
    End Sub

    ''' <summary>
    ''' Loads the current AppRuntime settings into the settings dialog, copies them back on OK, and
    ''' saves them with WriteSetting.
    ''' </summary>
    Private Sub 配置ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 配置ToolStripMenuItem.Click
        Dim form As New Form_Confg
        With form
            .CheckBox_OpenAPI.Checked = AppRuntime.OpenApiEnabled
            .TextBox_OpenApiKey.Text = AppRuntime.OpenApiKey
            .TextBox_SeverIP.Text = IIf(AppRuntime.ServerIP = "", AppRuntime.AuthUrl, AppRuntime.ServerIP)
            ' Only two ports are offered, so any stored value other than "80" shows as 47955.
            If AppRuntime.ServerPort = "80" Then
                .RadioButton_80.Checked = True
                .RadioButton_47955.Checked = False
            Else
                .RadioButton_80.Checked = False
                .RadioButton_47955.Checked = True
            End If
            .TextBox_SetKey.Text = AppRuntime.Salt
            .TextBox_BuyLink.Text = AppRuntime.SupportEmail

        End With
        If form.ShowDialog = DialogResult.OK Then
            AppRuntime.OpenApiEnabled = form.CheckBox_OpenAPI.Checked
            AppRuntime.OpenApiKey = form.TextBox_OpenApiKey.Text
            AppRuntime.ServerIP = form.TextBox_SeverIP.Text
            AppRuntime.ServerPort = IIf(form.RadioButton_80.Checked, "80", "47955")
            AppRuntime.SupportEmail = form.TextBox_BuyLink.Text
            ' The salt changes only after the warning is confirmed; on Cancel the old salt is kept
            ' while the other fields are still saved.
            If AppRuntime.Salt <> form.TextBox_SetKey.Text Then
                If MsgBox("改变系统登录KEY会导致客户端登录失败", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    AppRuntime.Salt = form.TextBox_SetKey.Text
                End If
            End If
            ' Every setting is written back after OK, changed or not; "SeverName" is written from
            ' IsUnlimited, which this dialog does not edit.
            AppRuntime.WriteSetting("LoginKey", AppRuntime.Salt)
            AppRuntime.WriteSetting("OpenApiKey", AppRuntime.OpenApiKey)
            AppRuntime.WriteSetting("SeverName", AppRuntime.IsUnlimited)
            AppRuntime.WriteSetting("OpenAPI", AppRuntime.OpenApiEnabled)
            AppRuntime.WriteSetting("SeverIP", AppRuntime.ServerIP)
            AppRuntime.WriteSetting("SeverPort", AppRuntime.ServerPort)
            AppRuntime.WriteSetting("BuyLink", AppRuntime.SupportEmail)
            MessageBox.Show("保存成功", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        form.Dispose()
    End Sub

    Private Sub 退出ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 退出ToolStripMenuItem.Click
        ' Closes the main form, the same as ToolStripMenuItem3_Click.
        Me.Close()
    End Sub

    Private Sub 批量清理授权码ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 批量清理授权码ToolStripMenuItem.Click
        ' Each menu dialog here is modal and disposed as soon as it closes.
        Dim form As New Form_Select_Auth
        form.ShowDialog()
        form.Dispose()
    End Sub


    Private Sub 使用介绍ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 使用介绍ToolStripMenuItem.Click
        Process.Start("http://www.bilibili.com/blackboard/help.html#/")
    End Sub

    Private Sub 关于ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 关于ToolStripMenuItem.Click
        Dim form As New AboutBox
        form.ShowDialog()
        form.Dispose()
    End Sub
    Private Sub DataGridView_Select_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView_Select.CellContentClick

    End Sub
    Private Sub 批量授权ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 批量授权ToolStripMenuItem.Click
        Dim form As New Frm_Batch
        form.ShowDialog()
        form.Dispose()
    End Sub

    Private Sub 批量追加授权ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 批量追加授权ToolStripMenuItem.Click
        Dim form As New Frm_Batch_Add
        form.ShowDialog()
        form.Dispose()
    End Sub
    ''' <summary>
    ''' Handling DataError replaces the grid's default error dialog; RefreshEdit puts the cell back
    ''' to its underlying value, dropping the input that failed.
    ''' </summary>
    Private Sub DataGridView_Select_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridView_Select.DataError
        MessageBox.Show(e.Exception.Message, "DataGridView dataerror", MessageBoxButtons.OK, MessageBoxIcon.Error)
        DataGridView_Select.RefreshEdit()
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Dim form As New Form_Device_Clear
        form.ShowDialog()
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Toggles between hiding to the tray with a balloon notice and restoring the window.
    ''' </summary>
    Private Sub ToolStripMenuItem_Show_Hide_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Show_Hide.Click
        If Me.Visible = True Then
            Me.Visible = False
            Me.WindowState = FormWindowState.Minimized '最小化窗口
            Me.NotifyIcon_Main.ShowBalloonTip(1000, Me.Text, "软件继续在托盘运行", ToolTipIcon.Info)
        Else
            Me.Visible = True
            Me.WindowState = FormWindowState.Normal '恢复窗口常态
            Me.Show() '显示
        End If
    End Sub

    ''' <summary>
    ''' Restores the window the same way as NotifyIcon_Main_DoubleClick.
    ''' </summary>
    Private Sub NotifyIcon_Main_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NotifyIcon_Main.MouseDoubleClick
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal '恢复窗口常态
        Me.Show()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Me.Close()
    End Sub
End Class
