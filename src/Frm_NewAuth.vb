' A form that generates license codes for a chosen script. It checks that the inputs are filled
' and makes a timestamped output folder. It then stores random codes one by one in Key_List
' through LicenseService.AppRuntime, optionally saves a QR image for each, and lists the stored
' codes in TextBox_Code. TimeConver turns the hour count into the duration label used both in the
' folder path and on the QR images.
Imports System.IO
Public Class Frm_NewAuth
    Public ScriptList As DataTable

    ''' <summary>
    ''' Splits a count of seconds into days, hours, minutes and seconds by integer division and
    ''' remainder, dropping zero parts. For example, 90000 gives 1 day (86400), leaving 3600, which
    ''' is 1 hour, so "1天1小时". An input of 0 returns an empty string.
    ''' </summary>
    Private Function TimeConver(ByVal timestamp As Long) As String
        Dim days As Integer = CInt(timestamp \ (24 * 3600))
        timestamp = timestamp Mod (24 * 3600)
        Dim hours As Integer = CInt(timestamp \ 3600)
        timestamp = timestamp Mod 3600
        Dim minutes As Integer = CInt(timestamp \ 60)
        timestamp = timestamp Mod 60
        Dim seconds As Integer = CInt(timestamp)
        Dim sday As String
        If days = 0 Then
            sday = ""
        Else
            sday = CStr(days) & "天"
        End If
        Dim sh As String
        If hours = 0 Then
            sh = ""
        Else
            sh = CStr(hours) & "小时"
        End If
        Dim sm As String
        If minutes = 0 Then
            sm = ""
        Else
            sm = CStr(minutes) & "分"
        End If
        Dim ss As String
        If seconds = 0 Then
            ss = ""
        Else
            ss = CStr(seconds) & "秒"
        End If
        Return sday & sh & sm & ss
    End Function

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal; Convert.ToString turns
    ''' Nothing into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Sub Button_Made_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Made.Click
        If ComboBox_ScriptName.Text = "" Or TextBox_TimeOut.Text = "" Or
            TextBox_Number.Text = "" Then
            MsgBox("缺少参数")
            Exit Sub
        End If
        Dim codes As String = ""
        Dim count As Integer = CInt(TextBox_Number.Text)
        Dim made As Integer = 0
        ' The path is made of the current time, the script's display text and the duration label.
        ' For example, 24 hours becomes 86400 seconds, labelled "1天". The insert below stores
        ' SelectedValue rather than this Text.
        Dim folder As String = Format(Now, "yyyyMMddHHmmss") & "\" & ComboBox_ScriptName.Text & "\" & TimeConver(CInt(TextBox_TimeOut.Text) * 3600) & "\"
        If System.IO.Directory.Exists(Application.StartupPath & "\" & folder) = False Then
            System.IO.Directory.CreateDirectory(Application.StartupPath & "\" & folder)
        End If
        ' Runs until count codes are stored. An insert that reports failure ends the run with a
        ' message, keeping the codes stored so far, so made only rises on success.
        While made < count
            ' Upper-casing and removing hyphens leaves 32 hex digits, of which the first 15 become
            ' the code.
            Dim key As String = System.Guid.NewGuid.ToString
            key = key.ToUpper()
            key = key.Replace("-", "")
            key = Mid(key, 1, 15)
            If LicenseService.AppRuntime.ExecuteCommand(String.Format("INSERT INTO Key_List(ScriptKey, KeyId, TimeOut, Remarks) VALUES('{0}', '{1}', '{2}', '{3}')", SqlText(ComboBox_ScriptName.SelectedValue), SqlText(key), SqlText(TextBox_TimeOut.Text), SqlText(TextBox_Remarks.Text))) Then
                made = made + 1
                codes = codes & key & vbNewLine
                If CheckBox_QD.Checked Then
                    Dim myQrCode = LicenseService.AppRuntime.CreateQrCode(key, ComboBox_ScriptName.Text, TimeConver(CInt(TextBox_TimeOut.Text) * 3600))
                    ' Each code's image goes in its own subfolder named after the code.
                    Dim qrPath As String = Application.StartupPath & "\" & folder & "\" & key & "\pgp.png"
                    System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(qrPath))
                    ' GDI+ writes the file by the path as given, so it gets the system's separators.
                    myQrCode.Save(qrPath.Replace("\", Path.DirectorySeparatorChar), System.Drawing.Imaging.ImageFormat.Png)
                    myQrCode.Dispose()
                End If
            Else
                MsgBox("卡密写入失败")
                Exit While
            End If
        End While
        TextBox_Code.Text = codes
    End Sub

    Private Sub Frm_NewAuth_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub TextBox_Number_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Number.KeyPress
        ' Digits and backspace pass through; setting Handled to True swallows any other key.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = vbBack Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox_TimeOut_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox_TimeOut.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = vbBack Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

End Class
