''' <summary>
''' Tests the card-key maker along with the batch-authorise, batch-extend and card-key-check forms.
''' Each test drives its form through the controls inside Ui.Run and reads the results back with
''' Query. Valid device codes here are 40 characters long, and shorter codes, codes with '!' and
''' repeats are fed in to show they are skipped. Tests that write files under
''' Application.StartupPath delete them before ending.
''' </summary>
Public Class AuthTests
    ''' <summary>
    ''' 39 letters plus a digit make 40 characters, a length the batch forms accept.
    ''' </summary>
    Private Shared ReadOnly DeviceA As String = New String("a"c, 39) & "1"
    Private Shared ReadOnly DeviceB As String = New String("b"c, 39) & "2"

    <Fact>
    Public Sub CardKeysAreStoredWithTheirQrCodes()
        Ui.Run(Sub(main)
                   Dim app As String = StoreApp("甲")
                   main.Show()
                   main.Button_Script_NewAuth.PerformClick()
                   ' The form is opened without blocking, so it is found among the open forms.
                   Dim form As Frm_NewAuth = Application.OpenForms.OfType(Of Frm_NewAuth).Single()
                   form.TextBox_Number.Text = "3"
                   form.TextBox_TimeOut.Text = "25"
                   form.TextBox_Remarks.Text = "备注"
                   form.CheckBox_QD.Checked = True
                   form.Button_Made.PerformClick()
                   ' The made keys are shown one per line.
                   Dim keys As String() = form.TextBox_Code.Text.Split({vbNewLine}, StringSplitOptions.RemoveEmptyEntries)
                   Assert.Equal(3, keys.Length)
                   Dim stored As DataTable = Query("select * from Key_List")
                   ' Stored KeyIds match the shown keys, with order ignored.
                   Assert.Equal(keys.OrderBy(Function(k) k), stored.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("KeyId"))).OrderBy(Function(k) k))
                   Dim pngs As String() = Directory.GetFiles(Application.StartupPath, "pgp.png", SearchOption.AllDirectories)
                   For Each row As DataRow In stored.Rows
                       ' Each key is 15 upper-case hex characters.
                       Assert.Matches("^[0-9A-F]{15}$", CStr(row("KeyId")))
                       Assert.Equal({app, "25", "备注"}, {row("ScriptKey"), CStr(row("TimeOut")), row("Remarks")})
                       ' The PNG path holds the app name, then the 25 hours written as 1天1小时 (24 +
                       ' 1), then the key.
                       Dim png As String = pngs.Single(Function(p) p.EndsWith(Path.Combine("甲", "1天1小时", CStr(row("KeyId")), "pgp.png")))
                       Using image As Image = Image.FromFile(png)
                           ' A QR code is square, so extra height means text lines were drawn
                           ' under it.
                           Assert.True(image.Height > image.Width)
                       End Using
                   Next
                   ' Four levels up from the PNG are the key folder, the duration folder, the app
                   ' folder and then their parent, which is removed with everything it holds.
                   Directory.Delete(Path.GetDirectoryName(Path.GetDirectoryName(Path.GetDirectoryName(Path.GetDirectoryName(pngs(0))))), True)
               End Sub)
    End Sub

    <Fact>
    Public Sub CardKeysNeedEveryFieldAndACount()
        Ui.Run(Sub(main)
                   StoreApp("甲")
                   main.Show()
                   main.Button_Script_NewAuth.PerformClick()
                   Dim form As Frm_NewAuth = Application.OpenForms.OfType(Of Frm_NewAuth).Single()
                   form.TextBox_TimeOut.Text = ""
                   Answer(Press(DialogResult.OK))
                   form.Button_Made.PerformClick()
                   Assert.Equal({"缺少参数"}, Messages)
                   form.TextBox_TimeOut.Text = "1"
                   form.TextBox_Number.Text = "0"
                   ' A count of 0 makes nothing and shows no message, since Messages still holds
                   ' one entry at the later check.
                   form.Button_Made.PerformClick()
                   Assert.Equal("", form.TextBox_Code.Text)
                   Assert.Equal(0, Query("select * from Key_List").Rows.Count)

                   ' The trigger aborts every Key_List insert, forcing the write-failure path, and
                   ' it is dropped right after the click.
                   AppRuntime.ExecuteCommand("create trigger refuse before insert on Key_List begin select raise(abort, 'refused'); end")
                   form.TextBox_Number.Text = "2"
                   Answer(Press(DialogResult.OK))
                   form.Button_Made.PerformClick()
                   AppRuntime.ExecuteCommand("drop trigger refuse")
                   Assert.Equal({"缺少参数", "卡密写入失败"}, Messages)
                   Assert.Equal("", form.TextBox_Code.Text)
                   ' Removes any folder under StartupPath whose name begins with 20.
                   For Each folder As String In Directory.GetDirectories(Application.StartupPath, "20*")
                       Directory.Delete(folder, True)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub BatchAuthorizeWritesEachValidDeviceOnce()
        Ui.Run(Sub(main)
                   Dim app As String = StoreApp("甲")
                   ' DeviceA is already authorised, so the batch must update that row, not add a
                   ' second one.
                   AppRuntime.ExecuteCommand(String.Format("insert into Auth_List (ScriptKey, UserCode, ExpiredTime) values ('{0}', '{1}', Now())", app, DeviceA))
                   Dim form As New Frm_Batch
                   form.Show()
                   form.ComboBox_ScriptName.SelectedValue = app
                   ' Five lines: DeviceA with a trailing CR, a short code, DeviceB, DeviceB with
                   ' '!', and DeviceB again; only DeviceA and DeviceB end up stored, once each.
                   form.TextBox_DeviceID.Text = String.Join(vbLf, DeviceA & vbCr, "too-short", DeviceB, DeviceB.Replace("2", "!"), DeviceB)
                   form.DateTimePicker_OutTime.Value = New Date(2030, 5, 6)
                   Answer(Press(DialogResult.OK))
                   form.Button_Auth.PerformClick()
                   Dim rows As DataTable = Query("select * from Auth_List order by UserCode")
                   Assert.Equal({DeviceA, DeviceB}, rows.Rows.Cast(Of DataRow).Select(Function(r) r("UserCode")))
                   ' The existing DeviceA row also takes the new end date.
                   Assert.All(rows.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(New Date(2030, 5, 6), r("ExpiredTime")))
                   Assert.All(rows.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(app, r("ScriptKey")))

                   ' With no app chosen, the click only shows a message.
                   form.ComboBox_ScriptName.SelectedIndex = -1
                   Answer(Press(DialogResult.OK))
                   form.Button_Auth.PerformClick()
                   Assert.Equal({"授权完成！", "请选择脚本！"}, Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub BatchExtendAddsHoursFromNowOrFromTheRunningEnd()
        Ui.Run(Sub(main)
                   Dim app As String = StoreApp("甲")
                   Dim running As Date = Now.AddDays(10)
                   ' Now() is a day number here, so Now()-1 is exactly one day ago, which makes
                   ' this authorisation expired.
                   AppRuntime.ExecuteCommand(String.Format("insert into Auth_List (ScriptKey, UserCode, ExpiredTime) values ('{0}', '{1}', Now()-1)", app, DeviceA))
                   ' A yyyy-MM-dd text becomes a date at midnight ten days ahead, so this
                   ' authorisation is still running.
                   AppRuntime.ExecuteCommand(String.Format("insert into Auth_List (ScriptKey, UserCode, ExpiredTime) values ('{0}', '{1}', '{2:yyyy-MM-dd}')", app, DeviceB, running))
                   Dim form As New Frm_Batch_Add
                   form.Show()
                   form.ComboBox_ScriptName.SelectedValue = app
                   form.TextBox_h.Text = "6"
                   Dim fresh As String = New String("c"c, 40)
                   ' DeviceB carries a trailing CR, "short" is too short and fresh is a new
                   ' 40-character code, so three rows are expected.
                   form.TextBox_DeviceID.Text = String.Join(vbLf, DeviceA, DeviceB & vbCr, fresh, "short")
                   Answer(Press(DialogResult.OK))
                   form.Button_Auth.PerformClick()
                   Dim ends = Query("select * from Auth_List").Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("UserCode")), Function(r) CDate(r("ExpiredTime")))
                   Assert.Equal(3, ends.Count)
                   ' The expired code gets 6 hours from now, within a minute.
                   Assert.InRange((ends(DeviceA) - Now.AddHours(6)).TotalMinutes, -1, 1)
                   ' A new code also gets 6 hours from now.
                   Assert.InRange((ends(fresh) - Now.AddHours(6)).TotalMinutes, -1, 1)
                   ' A running code gets 6 hours past its end, so midnight of the running date
                   ' plus 6 gives 06:00 that day.
                   Assert.Equal(running.Date.AddHours(6), ends(DeviceB))
               End Sub)
    End Sub

    <Fact>
    Public Sub CheckCodesListsOnlyThatAppsCardKeys()
        Ui.Run(Sub(main)
                   Dim app As String = StoreApp("甲")
                   Dim other As String = StoreApp("乙")
                   AppRuntime.ExecuteCommand(String.Format("insert into Key_List (KeyId, ScriptKey) values ('AAAAAAAAAAAAAAA', '{0}'), ('BBBBBBBBBBBBBBB', '{1}')", app, other))
                   Dim form As New Form_Select_Auth
                   form.Show()
                   form.ComboBox_ScriptName.SelectedValue = app
                   ' Four lines: another app's key, this app's key with a CR, a short code and an
                   ' unknown key.
                   form.TextBox_AuthCode.Text = String.Join(vbLf, "BBBBBBBBBBBBBBB", "AAAAAAAAAAAAAAA" & vbCr, "AAAA", "CCCCCCCCCCCCCCC")
                   form.Button1.PerformClick()
                   ' Only this app's key is listed, ending in CRLF.
                   Assert.Equal("AAAAAAAAAAAAAAA" & vbCrLf, form.TextBox_Code.Text)
               End Sub)
    End Sub
End Class
