''' <summary>
''' Drives the settings, device-clearing and about windows and checks what each stores or shows.
''' Settings windows are filled through Answer callbacks on the window thread. Values are checked
''' after ForgetConfig has reset the in-memory members and ReadSettings has reloaded them, so what
''' is checked is the stored copy. The login key is stored only when its warning box is confirmed
''' with OK, while Cancel still lets the other settings save. Because AppRuntime's members are
''' shared by all tests, the settings test resets them at its end.
''' </summary>
Public Class SoftwareMenuTests
    ''' <summary>
    ''' Puts the config members back to the start's defaults.
    ''' </summary>
    Private Shared Sub ForgetConfig()
        AppRuntime.OpenApiEnabled = False
        AppRuntime.OpenApiKey = ""
        AppRuntime.ServerIP = ""
        AppRuntime.ServerPort = "47955"
        AppRuntime.SupportEmail = ""
        AppRuntime.Salt = ""
    End Sub

    <Fact>
    Public Sub ConfigIsStoredShownAgainAndReadBackLoginKeyOnlyWhenConfirmed()
        Ui.Run(Sub(main)
                   main.Show()
                   ' This one routine sets every field and presses OK. It is reused on the second
                   ' opening after capturing what the window showed.
                   Dim fill As Action(Of Form) = Sub(f)
                                                     Dim form As Form_Confg = f
                                                     form.CheckBox_OpenAPI.Checked = True
                                                     form.TextBox_OpenApiKey.Text = "api-key"
                                                     form.TextBox_SeverIP.Text = "auth.example.test"
                                                     form.RadioButton_80.Checked = True
                                                     form.TextBox_SetKey.Text = "new-salt"
                                                     form.TextBox_BuyLink.Text = "https://buy.example/card"
                                                     form.Button_OK.PerformClick()
                                                 End Sub
                   ' The answers run in order: the settings window, then the key warning answered
                   ' Cancel, then the save message answered OK.
                   Answer(fill, Press(DialogResult.Cancel), Press(DialogResult.OK))
                   main.配置ToolStripMenuItem.PerformClick()
                   Assert.Equal({"改变系统登录KEY会导致客户端登录失败", "保存成功"}, Messages)
                   Assert.Equal("", AppRuntime.Salt)

                   ForgetConfig()
                   ' With the in-memory values cleared first, ReadSettings can only restore them
                   ' from storage. Choosing RadioButton_80 stores port 80, and Salt stays empty
                   ' because the cancelled warning kept it from being stored.
                   AppRuntime.ReadSettings()
                   Assert.Equal({"True", "api-key", "auth.example.test", "80", "https://buy.example/card", ""},
                                {CStr(AppRuntime.OpenApiEnabled), AppRuntime.OpenApiKey, AppRuntime.ServerIP, AppRuntime.ServerPort, AppRuntime.SupportEmail, AppRuntime.Salt})

                   Dim shown As String() = Nothing
                   Answer(Sub(f)
                              Dim form As Form_Confg = f
                              ' Records what the second opening shows before fill overwrites it.
                              ' The key field is not among the recorded values.
                              shown = {CStr(form.CheckBox_OpenAPI.Checked), form.TextBox_OpenApiKey.Text, form.TextBox_SeverIP.Text, CStr(form.RadioButton_80.Checked), form.TextBox_BuyLink.Text}
                              fill(form)
                          End Sub, Press(DialogResult.OK), Press(DialogResult.OK))
                   main.配置ToolStripMenuItem.PerformClick()
                   Assert.Equal({"True", "api-key", "auth.example.test", "True", "https://buy.example/card"}, shown)
                   ' Salt is emptied before the reload so that the assert proves ReadSettings
                   ' brought it back.
                   AppRuntime.Salt = ""
                   AppRuntime.ReadSettings()
                   Assert.Equal("new-salt", AppRuntime.Salt)

                   ForgetConfig()
               End Sub)
    End Sub

    <Fact>
    Public Sub DeviceClearListsAndRemovesOnlyThatDevice()
        Ui.Run(Sub(main)
                   ' DEVICE-1 is bound to two apps and DEVICE-2 to one, so the lookup must count
                   ' two rows and clearing must leave only the DEVICE-2 row.
                   AppRuntime.ExecuteCommand("insert into Auth_List (ScriptKey, UserCode) values ('A', 'DEVICE-1'), ('B', 'DEVICE-1'), ('A', 'DEVICE-2')")
                   Dim form As New Form_Device_Clear
                   form.Show()
                   form.TextBox_DeviceID.Text = "DEVICE-1"
                   form.Button_Select.PerformClick()
                   Assert.Equal("授权条数：2", form.Label_Count.Text)
                   Assert.Equal(2, form.DataGridView_Auth.RowCount)
                   form.Button_Clear.PerformClick()
                   Assert.Equal("已清除授权：2", form.Label_Count.Text)
                   Assert.Equal({"DEVICE-2"}, Query("select UserCode from Auth_List").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsNameAndVersion()
        ' The answer fills shown on the window thread, and it is read only after Run has waited
        ' for that thread to finish.
        Dim shown As String() = Nothing
        Ui.Run(Sub(main)
                   main.Show()
                   Answer(Sub(f)
                              Dim form As AboutBox = f
                              shown = {form.Label_ProductName.Text, form.Label_Version.Text}
                              form.Button_OK.PerformClick()
                          End Sub)
                   main.关于ToolStripMenuItem.PerformClick()
               End Sub)
        ' The version label must read 版本 followed by the version of the assembly that holds
        ' AboutBox.
        Assert.Equal({"PribeLio", "版本 " & GetType(AboutBox).Assembly.GetName().Version.ToString}, shown)
    End Sub
End Class
