Imports System.IO.Compression
Imports System.Reflection

Public Class PublishTests
    ''' <summary>
    ''' Undoes how ScriptFile is stored: the column's base64 is decoded, gunzipped and read back as
    ''' a single string.
    ''' </summary>
    Private Shared Function Unpack(base64 As String) As String
        Using gzip As New GZipStream(New MemoryStream(Convert.FromBase64String(base64)), CompressionMode.Decompress), reader As New StreamReader(gzip)
            Return reader.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' Opens the update window as a user would, by selecting the app's key in the main list and
    ''' clicking Update. Single then fails unless exactly one such window opened.
    ''' </summary>
    Private Shared Function OpenUpdate(main As _Form_Main, key As String) As Form_Script_Update
        main.Show()
        main.ListBox_Script.SelectedValue = key
        main.Button_Script_Update.PerformClick()
        Return Application.OpenForms.OfType(Of Form_Script_Update).Single()
    End Function

    ''' <summary>
    ''' A real drag cannot be driven from a test, so the protected Control.OnDragDrop is invoked
    ''' through reflection on the script label with a FileDrop payload holding one path, which runs
    ''' the form's drop handling synchronously.
    ''' </summary>
    Private Shared Sub Drop(form As Form_Script_Update, file As String)
        Dim data As New DataObject(DataFormats.FileDrop, New String() {file})
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.Label_ScriptData, {New DragEventArgs(data, 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)})
    End Sub

    <Fact>
    Public Sub PublishStoresTheCompiledPackageOneVersionUp()
        Dim script As String = Path.Combine(Path.GetTempPath(), "pribelio-test.lua")
        File.WriteAllText(script, "print('hello')")
        ' The compiler is started under mono with 47956 as its argument before any UI work. The
        ' Finally kills it even when an assert inside Ui.Run fails.
        Using compiler As Process = Process.Start(New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "XxtCompiler.exe") & " 47956") With {.UseShellExecute = False})
            Try
                Ui.Run(Sub(main)
                           Dim key As String = StoreApp("甲")
                           AppRuntime.SupportEmail = "https://buy.example/card"
                           Dim form As Form_Script_Update = OpenUpdate(main, key)
                           form.TextBox_VersionLog.Text = "第一版"
                           ' Two drops in a row store version 2 and then version 3, while
                           ' Script_Info keeps a single row for the app.
                           For Each version As Integer In {2, 3}
                               ' Drop blocks inside the modal boxes it raises, so the answers must
                               ' be armed before it runs. Each drop is answered Yes and then OK.
                               Answer(Press(DialogResult.Yes), Press(DialogResult.OK))
                               Drop(form, script)
                               Dim row As DataRow = Query("select * from Script_Info").Rows.Cast(Of DataRow).Single()
                               ' The log typed once before the loop is stored with both versions,
                               ' and IsForcedUpgrade reads back as the text True.
                               Assert.Equal({key, CObj(CLng(version)), "第一版", "True"}, {row("ScriptKey"), row("Version"), row("VersionLog"), row("IsForcedUpgrade")})
                               Dim text As String = Unpack(row("ScriptFile"))
                               ' The package starts with a create_header call on the license text
                               ' with each CRLF written as \n. It holds the bracketed key, the
                               ' version, the bracketed app name and the bracketed SupportEmail,
                               ' and ends with the script after a CRLF.
                               Assert.StartsWith("Script:create_header(" & AppRuntime.LicenseText.Replace(vbCrLf, "\n") & ")", text)
                               Assert.Contains("[[" & key & "]]" & version & ",[[甲]][[https://buy.example/card]]", text)
                               Assert.EndsWith(vbCrLf & "print('hello')", text)
                               ' The size label counts the stored compressed bytes after base64
                               ' decoding, not the unpacked text.
                               Assert.Equal(Convert.FromBase64String(row("ScriptFile")).Length & " byte", form.Label_SctiptSize.Text)
                               Assert.Equal("新建脚本成功", Messages.Last())
                           Next
                           AppRuntime.SupportEmail = ""
                       End Sub)
            Finally
                compiler.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PublishNeedsABuyLinkOfTwelveCharacters()
        Ui.Run(Sub(main)
                   Dim form As Form_Script_Update = OpenUpdate(main, StoreApp("甲"))
                   ' At five characters, this SupportEmail is shorter than the twelve the test
                   ' name asks for.
                   AppRuntime.SupportEmail = "short"
                   Answer(Press(DialogResult.OK))
                   ' The dropped file is the program's sql file rather than a Lua script. One OK
                   ' answers the single message, and Script_Info must stay empty.
                   Drop(form, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PribeLio.sql"))
                   Assert.Contains("请使用脚本对应的XXT APP来上传更新脚本", Messages.Single())
                   Assert.Equal(0, Query("select * from Script_Info").Rows.Count)
                   AppRuntime.SupportEmail = ""
               End Sub)
    End Sub

    ''' <summary>
    ''' Builds an answer for the save dialog: it reads the private fileNameComboBox and
    ''' openSaveButton fields of the form's SaveFileDialog1, types the name and presses the button.
    ''' It depends on those private field names existing.
    ''' </summary>
    Private Shared Function SaveAs(form As Form_Script_Update, name As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim field = Function(member As String) GetType(FileDialog).GetField(member, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form.SaveFileDialog1)
                   CType(field("fileNameComboBox"), ComboBox).Text = name
                   CType(field("openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub ExportWritesTheStoredPackage()
        Dim target As String = Path.Combine(Path.GetTempPath(), "pribelio-export")
        ' The old export is deleted so the final assert sees only this run's file. The assertions
        ' expect the saved file to carry .lua.xxt rather than the .bin that was typed.
        File.Delete(target & ".lua.xxt")
        Ui.Run(Sub(main)
                   Dim key As String = StoreApp("甲")
                   ' App 乙 has no Script_Info row, so its export must write nothing even when the
                   ' save dialog is answered.
                   Dim empty As Form_Script_Update = OpenUpdate(main, StoreApp("乙"))
                   Answer(SaveAs(empty, target & ".bin"))
                   empty.Button_OutPut.PerformClick()
                   Assert.False(File.Exists(target & ".lua.xxt"))
                   ' Disposing this window lets OpenUpdate's Single find only the next one.
                   empty.Dispose()
                   ' Base64 of the raw bytes 1, 2 and 3 is stored directly, so a correct export
                   ' writes exactly those three bytes, with no unpacking.
                   AppRuntime.ExecuteCommand(String.Format("insert into Script_Info (ScriptKey, Version, VersionLog, ScriptFile) values ('{0}', 4, '日志', '{1}')", key, Convert.ToBase64String({1, 2, 3})))
                   Dim form As Form_Script_Update = OpenUpdate(main, key)
                   ' Loading an existing row fills in the version, the log and the decoded size,
                   ' shown here as 3 Bytes.
                   Assert.Equal({"4", "日志", "3 Bytes"}, {form.TextBox_Version.Text, form.TextBox_VersionLog.Text, form.Label_SctiptSize.Text})
                   Answer(SaveAs(form, target & ".bin"))
                   form.Button_OutPut.PerformClick()
               End Sub)
        ' The file is checked after Ui.Run has returned and the window thread has finished the
        ' save.
        Assert.Equal(New Byte() {1, 2, 3}, File.ReadAllBytes(target & ".lua.xxt"))
    End Sub
End Class
