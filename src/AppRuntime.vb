Imports System.Data.OleDb

Namespace Global.LicenseService
    ''' <summary>
    ''' The program's shared state: the open database, the stored settings and the helpers that
    ''' the forms and the server share.
    ''' </summary>
    Public Module AppRuntime
        ''' <summary>
        ''' Opened by Program.Start before ReadSettings runs, and every command in this module goes
        ''' through this one connection.
        ''' </summary>
        Public Database As OleDbConnection
        Public Salt As String = ""
        Public OpenApiKey As String = ""
        Public IsUnlimited As Boolean
        Public OpenApiEnabled As Boolean
        Public ServerIP As String = ""
        ''' <summary>
        ''' Kept as text, and Program.Start compares it with "80" when starting the server.
        ''' </summary>
        Public ServerPort As String = "47955"
        Public SupportEmail As String = ""
        Public CompileUrl As String = "http://127.0.0.1:47956/"
        Public IpLookupUrl As String = "https://int.dpool.sina.com.cn/iplookup/iplookup.php?format=json"
        Public AuthUrl As String = ""
        Public ReadOnly SessionToken As String = Guid.NewGuid.ToString
        Public LastRequestSucceeded As Boolean
        Public ReadOnly LeftQuote As Char = ChrW(&H201C)
        Public ReadOnly RightQuote As Char = ChrW(&H201D)
        Public ReadOnly LicenseText As String = "-- 本脚本需授权后使用" & vbCrLf & "local device = device_id()" & vbCrLf & "local auth = auth_login(device)" & vbCrLf & "if not auth then os.exit() end"
        Private ReadOnly UnixEpoch As New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)

        ''' <summary>
        ''' Reads the settings stored by WriteSetting into the members above; a missing one keeps
        ''' its default.
        ''' </summary>
        Public Sub ReadSettings()
            ' Keys ignore case, so a row named "loginkey" still fills Salt.
            Dim stored As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Using command As New OleDbCommand("select Name, [Value] from Settings", Database)
                Using reader As OleDbDataReader = command.ExecuteReader()
                    While reader.Read()
                        ' Assigning by key overwrites, so when two rows share a name the last one
                        ' read wins.
                        stored(reader("Name")) = reader("Value")
                    End While
                End Using
            End Using
            ' Each member's current value is its own fallback, so a setting absent from the table
            ' leaves the default above untouched.
            Dim setting = Function(name As String, fallback As String) If(stored.ContainsKey(name), stored(name), fallback)
            Salt = setting("LoginKey", Salt)
            OpenApiKey = setting("OpenApiKey", OpenApiKey)
            ' A Boolean fallback goes through text and back: when unset, False becomes "False" and
            ' CBool returns False, and a stored text that CBool cannot read throws.
            IsUnlimited = CBool(setting("SeverName", IsUnlimited))
            OpenApiEnabled = CBool(setting("OpenAPI", OpenApiEnabled))
            ServerIP = setting("SeverIP", ServerIP)
            ServerPort = setting("SeverPort", ServerPort)
            SupportEmail = setting("BuyLink", SupportEmail)
            CompileUrl = setting("CompileUrl", CompileUrl)
            IpLookupUrl = setting("IpLookupUrl", IpLookupUrl)
        End Sub

        ''' <summary>
        ''' Binds each value to the next ? in order, so values must follow the placeholder order; it
        ''' returns the affected row count and lets exceptions through.
        ''' </summary>
        Private Function RunCommand(sql As String, ParamArray values As Object()) As Integer
            Using command As New OleDbCommand(sql, Database)
                For Each value As Object In values
                    command.Parameters.AddWithValue("?", value)
                Next
                Return command.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' Runs one statement; False when it failed, a duplicate key among others.
        ''' </summary>
        Public Function ExecuteCommand(sql As String) As Boolean
            ' The statement is run as given, with no parameters, and any exception becomes False.
            Try
                RunCommand(sql)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Stores one setting.
        ''' </summary>
        Public Sub WriteSetting(name As String, value As Object)
            ' Update first and insert only when no row matched; the insert lists [Value] before
            ' Name so the same two values bind in the same order. Values are stored as text, and
            ' ReadSettings converts them back.
            If RunCommand("update Settings set [Value] = ? where Name = ?", CStr(value), name) = 0 Then
                RunCommand("insert into Settings ([Value], Name) values (?, ?)", CStr(value), name)
            End If
        End Sub

        ''' <summary>
        ''' One line in the main window's operation box and one row in Auth_Logs.
        ''' </summary>
        Public Sub AppendLog(who As String, text As String)
            Dim line As String = Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & who & " " & text & vbCrLf
            ' The line reaches the main window through BeginInvoke, so a caller on another thread
            ' never touches the control directly; with no window, or before its handle exists,
            ' only the table row is written.
            Dim form As PribeLio._Form_Main = Application.OpenForms.OfType(Of PribeLio._Form_Main)().FirstOrDefault()
            If form IsNot Nothing AndAlso form.IsHandleCreated Then
                form.BeginInvoke(Sub() form.RichTextBox_Log.AppendText(line))
            End If
            ' who fills ScriptKey and text fills LogType, and the time is bound as a Date
            ' parameter.
            RunCommand("insert into Auth_Logs (LTime, ScriptKey, LogType) values (?, ?, ?)", Now, who, text)
        End Sub

        Private Function ToHex(bytes As Byte()) As String
            ' BitConverter yields pairs such as "0A-FF", and dropping the dashes and lowering
            ' gives "0aff".
            Return BitConverter.ToString(bytes).Replace("-", "").ToLower()
        End Function

        ''' <summary>
        ''' MD5 of the UTF-8 text in lower-case hex: all 32 digits, or the middle 16 when length is 16.
        ''' </summary>
        Public Function ComputeHashHex(text As String, length As Integer) As String
            Using md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
                Dim hex As String = ToHex(md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(text)))
                ' Any length other than 16 returns all 32 digits; for 16, Substring(8, 16) keeps
                ' digits 8 to 23.
                Return If(length = 16, hex.Substring(8, 16), hex)
            End Using
        End Function

        Public Function ComputeSha1Hex(text As String) As String
            Using sha1 As Security.Cryptography.SHA1 = Security.Cryptography.SHA1.Create()
                Return ToHex(sha1.ComputeHash(System.Text.Encoding.UTF8.GetBytes(text)))
            End Using
        End Function

        Public Function GetUnixTimeNow() As Long
            Return ToUnixTime(Date.UtcNow)
        End Function

        Public Function ToUnixTime(value As Date) As Long
            ' Floor rounds toward earlier times, so 1.5 seconds after the epoch gives 1 and 0.5
            ' seconds before it gives -1.
            Return CLng(Math.Floor((value.ToUniversalTime() - UnixEpoch).TotalSeconds))
        End Function

        ''' <summary>
        ''' The QR code of the text, with each label on a line of its own under it.
        ''' </summary>
        Public Function CreateQrCode(text As String, ParamArray labels As String()) As Bitmap
            ' Error correction level Q at 8 pixels per module; the code image is square.
            Dim code As Bitmap = New QRCoder.QRCode(New QRCoder.QRCodeGenerator().CreateQrCode(text, QRCoder.QRCodeGenerator.ECCLevel.Q)).GetGraphic(8)
            Const LineHeight As Integer = 28
            ' Each label adds a 28-pixel band below the code, so a code 232 pixels square with two
            ' labels gives 232 by 288, and no labels leave the size unchanged.
            Dim image As New Bitmap(code.Width, code.Height + LineHeight * labels.Length)
            Using g As Graphics = Graphics.FromImage(image), font As New Font(FontFamily.GenericSansSerif, 14), centered As New StringFormat With {.Alignment = StringAlignment.Center}
                g.Clear(Color.White)
                g.DrawImage(code, 0, 0)
                For i As Integer = 0 To labels.Length - 1
                    ' Label i is centred in the band starting at code.Height + i * 28, spanning
                    ' the full width.
                    g.DrawString(labels(i), font, Brushes.Black, New RectangleF(0, code.Height + i * LineHeight, code.Width, LineHeight), centered)
                Next
            End Using
            Return image
        End Function

        ''' <summary>
        ''' Posts the script text to the script compiling service and returns the package it
        ''' answers; LastRequestSucceeded tells whether it answered 200 with a body.
        ''' </summary>
        Public Function PostRequest(name As String, text As String, timeoutMs As Long) As Byte()
            ' Cleared first so that any failure below leaves it False.
            LastRequestSucceeded = False
            Try
                ' The name is escaped into the query string, so "a b" gives CompileUrl &
                ' "?name=a%20b".
                Dim request As Net.HttpWebRequest = Net.WebRequest.Create(CompileUrl & "?name=" & Uri.EscapeDataString(name))
                request.Method = "POST"
                ' CInt throws for values above Int32.MaxValue, which lands in the Catch and yields
                ' an empty result.
                request.Timeout = CInt(timeoutMs)
                Dim body As Byte() = System.Text.Encoding.UTF8.GetBytes(text)
                Using stream As IO.Stream = request.GetRequestStream()
                    stream.Write(body, 0, body.Length)
                End Using
                Using response As Net.HttpWebResponse = request.GetResponse(), result As New IO.MemoryStream
                    response.GetResponseStream().CopyTo(result)
                    ' The body comes back whatever the flag says, so callers must check
                    ' LastRequestSucceeded: a 200 with no body returns an empty array just as a
                    ' failure does.
                    LastRequestSucceeded = response.StatusCode = Net.HttpStatusCode.OK AndAlso result.Length > 0
                    Return result.ToArray()
                End Using
            Catch ex As Exception
                ' HttpWebRequest throws for error statuses and timeouts, so these also end here
                ' with an empty array.
                Return New Byte() {}
            End Try
        End Function
    End Module
End Namespace
