' Builds an authorised script package from a user-chosen Lua file, stores it in the Script_Info
' table and can save it to disk. Picking a file by drag and drop or by double-click sends it to
' ReadFile. ReadFile asks for confirmation and prepends a header line holding server, salt, key,
' next version, name, support text and offline-auth settings. It then posts the text to the server
' and returns the package bytes. AddScrip inserts or updates the row for the key and advances
' TextBox_Version. ScriptByte keeps the stored package for Button_OutPut_Click.
Imports System.Data.OleDb
Imports System.IO
Imports LicenseService

Public Class Form_Script_Update
    ''' <summary>
    ''' Set by AddScrip only after the database write succeeds; it is public, so other code can also
    ''' read or assign it.
    ''' </summary>
    Public ScriptByte As Byte()
    Private Sub Button_OK_Click(sender As Object, e As EventArgs) Handles Button_OK.Click
        Me.Close()
    End Sub

    Private Sub Label_ScriptData_DragEnter(sender As Object, e As DragEventArgs) Handles Label_ScriptData.DragEnter
        ' Only file drops get a move cursor; any other data is refused, so DragDrop receives a
        ' file list.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    '拖拽控件,当有数据拖入到控件时发生
    Private Sub Label_ScriptData_DragDrop(sender As Object, e As DragEventArgs) Handles Label_ScriptData.DragDrop
        Dim strArray() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())
        ' Drops of several files are skipped by this check, and only the first path of a
        ' single-file drop is read.
        If strArray.Length <= 1 Then
            Dim tByteData As Byte()
            tByteData = ReadFile(strArray(0))
            ' ReadFile returns an empty array for every refusal, cancellation or failed request,
            ' so nothing is stored in those cases.
            If tByteData.Length > 0 Then
                Label_SctiptSize.Text = tByteData.Length & " byte"
                If AddScrip(tByteData) Then
                    MessageBox.Show("新建脚本成功", "XXT Script Center", MessageBoxButtons.OK)
                Else
                    MessageBox.Show("新建脚本失败", "XXT Script Center", MessageBoxButtons.OK)
                End If
            End If
        End If
    End Sub

    Private Sub Label_ScriptData_DoubleClick(sender As Object, e As EventArgs) Handles Label_ScriptData.DoubleClick
        ' Follows the same path as drag and drop, through a dialog limited to .lua.xxt names.
        With OpenFileDialog1
            .FileName = ""
            .InitialDirectory = Application.StartupPath
            .Filter = "xxt脚本(*.lua.xxt)|*.lua.xxt"
            .FilterIndex = 1
            .RestoreDirectory = True
            .ShowDialog()
            ' Cancelling leaves FileName empty, so the dialog's return value is not needed.
            If (.FileName <> "" And File.Exists(.FileName)) Then
                Dim tByteData As Byte()
                tByteData = ReadFile(.FileName)
                If tByteData.Length > 0 Then
                    Label_SctiptSize.Text = tByteData.Length & " byte"
                    If AddScrip(tByteData) Then
                        MessageBox.Show("新建脚本成功", "XXT Script Center", MessageBoxButtons.OK)
                    Else
                        MessageBox.Show("新建脚本失败", "XXT Script Center", MessageBoxButtons.OK)
                    End If
                End If
            End If
        End With
    End Sub

    Private Function ReadFile(ByVal fileName As String) As Byte()
        ' Uploading is refused whenever SupportEmail is shorter than 12 characters.
        If AppRuntime.SupportEmail.Length < 12 Then
            MessageBox.Show(CStr(AppRuntime.LeftQuote) & "版本的脚本中心工具暂不支持脚本上传或更新操作，" & CStr(AppRuntime.RightQuote) & "请使用脚本对应的XXT APP来上传更新脚本，谢谢合作！", "XXT Script Center", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return New Byte() {}
        End If
        ' Any answer but Yes stops the build before any file is read.
        If (MessageBox.Show("新脚本默认为强制升级，用户必须要用新脚本才能开始使用。" & vbCr &
                            "如果这不是你想要的结果，建议你先发布一个内容和版本完全的脚本。" & vbCr &
                            "之后再发布新版本的脚本，如果新脚本仅仅是热更新，可以取消强制升级的选项。" & vbCr &
                            "这时用户授权持续期间的更新不需要重新授权来使用" & vbCr &
                            "如果是全新的版本，那么不管是否强制升级，用户都需要重新获取授权才能使用" & vbCr,
                            "注意事项", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes) Then
            Return New Byte() {}
        End If
        Dim tLuaScript As String = ""
        ' An accepted local NewScript.lua is inserted unchanged as read with UTF-8. LicenseText
        ' instead has each CRLF turned into a literal \n so it stays on one line.
        If File.Exists(Application.StartupPath & "\NewScript.lua") Then
            If (MessageBox.Show("是否要使用本地NewScript.lua中的脚本头", "使用本地脚本头", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes) Then
                tLuaScript = File.ReadAllText(Application.StartupPath & "\NewScript.lua", System.Text.Encoding.UTF8)
            Else
                '添加头部
                tLuaScript = AppRuntime.LicenseText.Replace(vbCrLf, "\n")
            End If
        Else
            '添加头部
            tLuaScript = AppRuntime.LicenseText.Replace(vbCrLf, "\n")
        End If
        Dim tScriptText As String = ""
        If CheckBox_notbeen_require.Checked Then
            tScriptText += ""
        End If
        ' ServerIP falls back to AuthUrl when it is empty. The version written is one above the
        ' box, so a box of "3" embeds 4, the same number AddScrip stores. Val turns a non-numeric
        ' duration into 0.
        tScriptText += "Script:create_header(" + tLuaScript + ")" + vbCrLf + "-- " &
            IIf(AppRuntime.ServerIP = "", AppRuntime.AuthUrl, AppRuntime.ServerIP) & " " & AppRuntime.ServerPort & "]]" &
            "[[" & AppRuntime.Salt & "]]" &
            "[[" & TextBox_ScriptKey.Text & "]]" &
            (CInt(TextBox_Version.Text) + 1) & "," &
            "[[" & TextBox_ScriptName.Text & "]]" &
            "[[" & AppRuntime.SupportEmail.Replace(vbCrLf, "\n") & "]]" &
            IIf(CheckBox_Offline_Auth.Checked, "true", "false") & "," &
            Val(ComboBox_Offline_Auth_Time.Text) & (")" & vbCrLf)
        ' The chosen file's full text follows the header.
        tScriptText += File.ReadAllText(fileName)
        ' The flag is cleared first, so a success left over from an earlier request cannot be
        ' taken as this one's result.
        AppRuntime.LastRequestSucceeded = False
        Dim tdata As Byte() = AppRuntime.PostRequest("NewScript.lua.xxt", tScriptText, 300000L)
        Try
            ' The returned bytes count only when PostRequest has set the success flag.
            If AppRuntime.LastRequestSucceeded Then
                Return tdata
            End If
            MessageBox.Show("脚本生成失败", "生成错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return New Byte() {}
        Catch ex As Exception
            MessageBox.Show(ex.Message, "生成错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return New Byte() {}
        End Try
    End Function

    '添加脚本,返回是否成功,成功则自动更新ScriptFile和Version
    Private Function AddScrip(data As Byte()) As Boolean
        Try
            ' The key has its single quotes doubled for the SQL literal. Whether a row exists
            ' decides between INSERT and UPDATE.
            Using adp As New OleDbDataAdapter(String.Format("SELECT * FROM Script_Info where ScriptKey='{0}'", TextBox_ScriptKey.Text.Replace("'", "''")), AppRuntime.Database)
                Using dataSet As New DataSet
                    adp.Fill(dataSet)
                    Using table As DataTable = dataSet.Tables(0)
                        If table.Rows.Count = 0 Then
                            ' The package is stored as Base64, and IsForcedUpgrade as the
                            ' Boolean's text. Bumping the box afterwards makes the next build
                            ' start from the stored version, e.g. stored 4 leads to a next header
                            ' of 5.
                            If AppRuntime.ExecuteCommand(String.Format("INSERT INTO Script_Info (ScriptKey,Version,ScriptFile,IsForcedUpgrade,VersionLog) VALUES('{0}','{1}','{2}','{3}','{4}')", TextBox_ScriptKey.Text.Replace("'", "''"), (Val(TextBox_Version.Text) + 1).ToString(), Convert.ToBase64String(data), CheckBox_ForcedUpgrade.Checked, TextBox_VersionLog.Text.Replace("'", "''"))) Then
                                TextBox_Version.Text = Val(TextBox_Version.Text) + 1
                                ScriptByte = data
                                Return True
                            Else
                                Return False
                            End If
                        Else
                            If AppRuntime.ExecuteCommand(String.Format("UPDATE Script_Info SET Version='{1}',ScriptFile='{2}',IsForcedUpgrade='{3}',VersionLog='{4}' WHERE ScriptKey = '{0}'", TextBox_ScriptKey.Text.Replace("'", "''"), (Val(TextBox_Version.Text) + 1).ToString(), Convert.ToBase64String(data), CheckBox_ForcedUpgrade.Checked, TextBox_VersionLog.Text.Replace("'", "''"))) Then
                                TextBox_Version.Text = Val(TextBox_Version.Text) + 1
                                ScriptByte = data
                                Return True
                            Else
                                Return False
                            End If
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Err.Description carries the message of the exception just caught.
            MessageBox.Show(Err.Description, "系统错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub Button_OutPut_Click(sender As Object, e As EventArgs) Handles Button_OutPut.Click
        With SaveFileDialog1
            .FileName = ""
            .InitialDirectory = Application.StartupPath
            .Filter = "脚本文件(*.lua.xxt)|*.lua.xxt"
            .FilterIndex = 1
            .RestoreDirectory = True
            ' For example, "D:\out\pkg.lua" is saved as "D:\out\pkg.lua.xxt", while "pkg.lua.xxt"
            ' keeps its name.
            .ShowDialog()

            ' Nothing is written before a package has been stored or loaded.
            If .FileName <> "" And ScriptByte IsNot Nothing Then
                ' A name ending in .lua.xxt is kept; otherwise its last extension is replaced with .lua.xxt.
                My.Computer.FileSystem.WriteAllBytes(IIf(.FileName.ToLower().EndsWith(".lua.xxt"), .FileName, Path.GetDirectoryName(.FileName) & "\" & Path.GetFileNameWithoutExtension(.FileName) & ".lua.xxt"), ScriptByte, False)
            End If
        End With
    End Sub

    Private Sub Form_Script_Update_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Starts with the first offline-auth duration selected, so ReadFile has a value for Val to
        ' read.
        ComboBox_Offline_Auth_Time.SelectedIndex = 0
    End Sub

    Private Sub Label_ScriptData_Click(sender As Object, e As EventArgs) Handles Label_ScriptData.Click

    End Sub
End Class
