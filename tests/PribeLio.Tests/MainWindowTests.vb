Imports System.Net

Public Class MainWindowTests
    <Fact>
    Public Sub StartShowsTheStoredAppsAndServes()
        Ui.Run(Sub(main)
                   StoreApp("原神日常")
                   main.Show()
                   Assert.Contains(Application.ProductVersion, main.Text)
                   Assert.Equal({"原神日常"}, main.ListBox_Script.Items.Cast(Of DataRowView).Select(Function(r) r("ScriptName")))
               End Sub)
        ' These requests are made from the test thread after Ui.Run has disposed every window, so
        ' the server is expected to keep answering afterwards. The root path returns the caller's
        ' address and any other path returns an empty body.
        Using client As New WebClient
            Assert.Equal("127.0.0.1", client.DownloadString("http://127.0.0.1:47955/"))
            Assert.Equal("", client.DownloadString("http://127.0.0.1:47955/anything"))
        End Using
    End Sub

    <Fact>
    Public Sub ServerAddressComesFromTheLookupOrTellsOfFailure()
        Ui.Run(Sub(main)
                   main.Show()
                   ' Show starts an address lookup, and Ui.Run aimed that lookup at the program's
                   ' own server, which replies with the caller's address. Pumping lets the reply
                   ' reach the status label.
                   Pump(500)
                   Assert.Equal("服务器ip：127.0.0.1", main.ToolStripStatusLabel_SeverIP.Text)
                   ' Nothing is expected to listen at this address, so a fresh lookup from
                   ' clicking the label must show the failure text and leave AuthUrl empty.
                   AppRuntime.IpLookupUrl = "http://127.0.0.1:1/"
                   main.ToolStripStatusLabel_SeverIP.PerformClick()
                   Assert.Equal("服务器ip获取失败", main.ToolStripStatusLabel_SeverIP.Text)
                   Assert.Equal("", AppRuntime.AuthUrl)
               End Sub)
    End Sub

    <Fact>
    Public Sub ServerRequestIsLogged()
        Ui.Run(Sub(main)
                   main.Show()
                   Pump(300)
                   ' Rows are counted first rather than assumed to be zero, because the lookup
                   ' started by Show also reaches the server and may already have logged a row
                   ' under this key.
                   Dim before As Integer = Query("select * from Auth_Logs where ScriptKey = '127.0.0.1'").Rows.Count
                   main.RichTextBox_Log.Clear()
                   Using client As New WebClient
                       client.DownloadString("http://127.0.0.1:47955/some/path")
                   End Using
                   ' Pumping lets the window thread handle what the request posted before the log
                   ' box and Auth_Logs are read.
                   Pump(300)
                   Assert.Contains("127.0.0.1", main.RichTextBox_Log.Text)
                   Assert.Equal(before + 1, Query("select * from Auth_Logs where ScriptKey = '127.0.0.1'").Rows.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub TrayItemHidesAndShowsTheWindowAndExitCloses()
        Ui.Run(Sub(main)
                   main.Show()
                   main.ToolStripMenuItem_Show_Hide.PerformClick()
                   Assert.False(main.Visible)
                   main.ToolStripMenuItem_Show_Hide.PerformClick()
                   Assert.True(main.Visible)
                   ' Exit may either dispose the main window or only hide it, and either outcome
                   ' passes.
                   main.ToolStripMenuItem3.PerformClick()
                   Assert.True(main.IsDisposed OrElse Not main.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub OneClickQrShowsTheLoginCodeOfTheApp()
        Ui.Run(Sub(main)
                   Dim key As String = StoreApp("原神日常")
                   main.Show()
                   AppRuntime.ServerIP = "auth.example.test"
                   main.Button_Script_QD.PerformClick()
                   ' Single fails unless the click opened exactly one Form_QD.
                   Dim shown As Bitmap = Application.OpenForms.OfType(Of Form_QD).Single().PictureBox_QD.Image
                   ' The expected payload joins the action text, ServerIP, the port and the app
                   ' key with semicolons, so the ServerIP set above must appear in the code.
                   Dim expected As Bitmap = AppRuntime.CreateQrCode("act.授权登录;auth.example.test;47955;" & key, "原神日常")
                   Assert.Equal(expected.Size, shown.Size)
                   ' Sampling every third column and row compares about a ninth of the pixels of
                   ' two images already known to be the same size.
                   For x As Integer = 0 To expected.Width - 1 Step 3
                       For y As Integer = 0 To expected.Height - 1 Step 3
                           Assert.Equal(expected.GetPixel(x, y), shown.GetPixel(x, y))
                       Next
                   Next
                   ' ServerIP is shared by every test, so it is emptied again here.
                   AppRuntime.ServerIP = ""
               End Sub)
    End Sub

    <Fact>
    Public Sub DecryptAcceptsTheSignOnlyUnchangedAndInTime()
        ' Encrypt and Decrypt are called on a new server object directly, off the window thread.
        Dim server As New Class_HttpSever
        Dim now As Integer = CInt(AppRuntime.GetUnixTimeNow())
        Dim sign As String = server.Encrypt("APP-KEY", "DEVICE", now)
        Assert.Matches("^[0-9a-f]{32}$", sign)
        Assert.True(server.Decrypt("APP-KEY", "DEVICE", now, sign))
        ' Dropping the first character and appending one keeps the 32-character shape but changes
        ' the value, and Decrypt must reject it. A different device string must fail the same way.
        Assert.False(server.Decrypt("APP-KEY", "DEVICE", now, sign.Substring(1) & "0"))
        Assert.False(server.Decrypt("APP-KEY", "OTHER", now, sign))
        ' A sign built for a timestamp 300 seconds old is refused even though it matches, so the
        ' accepted time window is shorter than 300 seconds.
        Dim old As Integer = now - 300
        Assert.False(server.Decrypt("APP-KEY", "DEVICE", old, server.Encrypt("APP-KEY", "DEVICE", old)))
    End Sub
End Class
