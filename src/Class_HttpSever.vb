Imports System.Text
Imports System.Net
Imports System.Data.OleDb
Imports System.IO
Imports System.Net.Sockets
Imports System.Math
Imports System.Threading
Imports System.Data
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports LicenseService
Imports Resources2
Public Class Class_HttpSever
    ''' <summary>
    ''' Created once in the constructor and shared by every worker thread that Start launches; Start
    ''' adds the prefixes and starts it, and each accepted context is handed to HttpListnerHandler.
    ''' </summary>
    Private listener As HttpListener

    Public Sub New()
        listener = New HttpListener
    End Sub

    ''' <summary>
    ''' Registers the listening prefixes, starts the listener and launches the worker threads.
    ''' Returns True on success; on any exception it shows the message in a box and returns False.
    ''' When p80 is False, prefixes without a port (HTTP default 80) are added beside the fixed port
    ''' 47955.
    ''' </summary>
    Public Function Start(p80 As Boolean) As Boolean
        Try
            ' These ServicePointManager settings are process-wide and affect outgoing HTTP
            ' connections made by this process, not the listener itself.
            System.Net.ServicePointManager.DefaultConnectionLimit = 500
            System.Net.ServicePointManager.Expect100Continue = False
            System.Net.ServicePointManager.MaxServicePoints = 500
            ' Every address the host name resolves to gets its own prefix, so the server answers
            ' on each local interface as well as on loopback.
            Dim ips = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName()).AddressList
            For Each ip In ips
                ' The AddressFamily test alone already excludes every IPv6 address, so only IPv4
                ' addresses reach the prefix list.
                If Not (ip.IsIPv6LinkLocal Or ip.IsIPv6Multicast Or ip.IsIPv6SiteLocal Or ip.AddressFamily = AddressFamily.InterNetworkV6) Then
                    listener.Prefixes.Add("http://" & ip.ToString & ":47955/")
                    If p80 = False Then
                        listener.Prefixes.Add("http://" & ip.ToString & "/")
                    End If
                End If
            Next
            ' Loopback is added separately because GetHostEntry on the host name need not return
            ' 127.0.0.1.
            listener.Prefixes.Add("http://127.0.0.1:47955/")
            If p80 = False Then
                listener.Prefixes.Add("http://127.0.0.1/")
            End If
            ' Start must follow all Prefixes.Add calls, and it fails if a prefix cannot be
            ' registered, for example when the process lacks permission for a URL; that exception
            ' lands in the Catch below.
            listener.Start()
            ' Two workers per logical processor, so a 4-processor machine gets 8 threads. They are
            ' background threads, so they do not keep the process alive after the main thread
            ' exits.
            For i As Integer = 1 To Environment.ProcessorCount * 2
                With New System.Threading.Thread(AddressOf ThreadProc)
                    .Priority = ThreadPriority.Normal
                    .IsBackground = True
                    .Start()
                End With
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Worker loop that never returns. Each pass posts one BeginGetContext and blocks until that
    ''' accept completes, so each thread has at most one outstanding accept at a time.
    ''' </summary>
    Private Sub ThreadProc()
        While True
            ' WaitOne returns once a request has been accepted and the callback has been started,
            ' not when HttpListnerHandler finishes, so the next accept is posted while the
            ' previous request may still be in progress.
            listener.BeginGetContext(New AsyncCallback(AddressOf HttpListnerHandler), listener).AsyncWaitHandle.WaitOne()
        End While
    End Sub

    ''' <summary>
    ''' Callback for one accepted request. It reads the whole body as UTF-8, routes on the first
    ''' path segment, builds a byte array and writes it as the response. Any exception during
    ''' routing becomes a JSON body with code 500 instead of ending the request.
    ''' </summary>
    Private Sub HttpListnerHandler(ByVal ar As IAsyncResult)
        ' The listener comes back through AsyncState because it was passed as the state argument
        ' to BeginGetContext.
        Dim ctx As HttpListenerContext = CType(ar.AsyncState, HttpListener).EndGetContext(ar)
        Dim req As HttpListenerRequest = ctx.Request
        Dim postStr As String
        Dim inputStream As IO.Stream
        Try
            inputStream = req.InputStream
            ' The body is read completely before routing, so every route, including GET-style
            ' ones, has postStr available. An empty body yields an empty string, and JObject.Parse
            ' on it throws inside the routing Try.
            postStr = New StreamReader(inputStream, System.Text.Encoding.GetEncoding("utf-8")).ReadToEnd()
        Catch ex As Exception
            ' If the body cannot be read, the connection is aborted and no response body is sent.
            ctx.Response.Abort()
            Return
        End Try
        ' Default response for a path that matches a case but leaves byteOutput untouched, such as
        ' the script-file route when it fails.
        Dim byteOutput As Byte() = System.Text.Encoding.UTF8.GetBytes(StringTable.TwTuBNbqdM(260))
        Try
            ' The root path just echoes the caller's IP address back as plain text and logs the
            ' visit.
            If req.Url.AbsolutePath = "/" Then
                AppRuntime.AppendLog(req.RemoteEndPoint.Address.ToString, "Home")
                byteOutput = System.Text.Encoding.UTF8.GetBytes(req.RemoteEndPoint.Address.ToString)
            Else
                ' Split on "/" of a path like "/abc/def" gives "", "abc", "def", so index 1 is the
                ' first segment and index 2 the second. The path is lower-cased first, so the case
                ' labels must match lower-case text.
                Select Case Split(req.Url.AbsolutePath.ToLower(), "/")(1)
                    Case StringTable.TwTuBNbqdM(270)
                        byteOutput = System.Text.Encoding.UTF8.GetBytes(AppRuntime.SessionToken)

                    Case StringTable.TwTuBNbqdM(282)
                        ' This inner Try swallows every error, including a missing second segment,
                        ' so such a request still gets the default body from above instead of the
                        ' 500 JSON.
                        Try
                            ' The second path segment is used as the script GUID to look up.
                            Dim OSS_name = Split(req.Url.AbsolutePath.ToLower(), "/")(2)
                            AppRuntime.AppendLog(req.RemoteEndPoint.Address.ToString, StringTable.TwTuBNbqdM(416))
                            Dim dbData = GetScriptFile(OSS_name)
                            ' GetScriptFile returns Nothing both for an unknown GUID and for any
                            ' lookup or decode error. Both cases get status 404 while the default
                            ' body is still sent.
                            If dbData Is Nothing Then
                                ctx.Response.StatusCode = 404
                            Else
                                byteOutput = dbData
                            End If
                        Catch ex As Exception
                        End Try

                    Case StringTable.TwTuBNbqdM(294)
                        ' Signed client route. The body must carry the script GUID, DeviceID, a
                        ' unix time and DataSign, and Decrypt accepts it only when the time is
                        ' within 300 seconds of now and the recomputed sign matches.
                        Dim _PostText As JObject = JObject.Parse(postStr)
                        If Decrypt(CStr(_PostText(StringTable.TwTuBNbqdM(428))), CStr(_PostText("DeviceID")), CInt(_PostText(StringTable.TwTuBNbqdM(464))), CStr(_PostText("DataSign"))) Then
                            ' A card key read from the body is passed through, and UpdateCardKey
                            ' decides whether to bind, extend or reject.
                            Dim _retu = UpdateCardKey(CStr(_PostText(StringTable.TwTuBNbqdM(428))), CStr(_PostText(StringTable.TwTuBNbqdM(506))), CStr(_PostText("DeviceID")))
                            byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(_retu))
                        Else
                            ' A rejected sign is logged under the DeviceID from the body together
                            ' with the full raw body. The caller gets code 1 with the message
                            ' "sign error".
                            AppRuntime.AppendLog(CStr(_PostText("DeviceID")), StringTable.TwTuBNbqdM(526) & postStr)
                            byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 1), New JProperty(StringTable.TwTuBNbqdM(560), "sign error"))))
                        End If

                    Case StringTable.TwTuBNbqdM(306)
                        Dim _PostText As JObject = JObject.Parse(postStr)
                        ' Same sign check as the card-key route; on success it returns the licence
                        ' state plus a freshly signed token from ScriptAuthUpdate.
                        If Decrypt(CStr(_PostText(StringTable.TwTuBNbqdM(428))), CStr(_PostText("DeviceID")), CInt(_PostText(StringTable.TwTuBNbqdM(464))), CStr(_PostText("DataSign"))) Then
                            Dim _retu = ScriptAuthUpdate(CStr(_PostText(StringTable.TwTuBNbqdM(428))), CStr(_PostText("DeviceID")))
                            byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(_retu))
                        Else
                            AppRuntime.AppendLog(CStr(_PostText("DeviceID")), StringTable.TwTuBNbqdM(526) & postStr)
                            byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 1), New JProperty(StringTable.TwTuBNbqdM(560), "sign error"))))
                        End If

                    Case StringTable.TwTuBNbqdM(328)
                        ' This route needs no sign and no key; it returns script details by GUID
                        ' straight from GetScriptInfo.
                        AppRuntime.AppendLog(req.RemoteEndPoint.Address.ToString, StringTable.TwTuBNbqdM(416))
                        Dim _PostText As JObject = JObject.Parse(postStr)
                        Dim _retu = GetScriptInfo(CStr(_PostText(StringTable.TwTuBNbqdM(428))))
                        byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(_retu))

                    Case StringTable.TwTuBNbqdM(348)
                        Dim _PostText As JObject = JObject.Parse(postStr)
                        ' Management routes require the open API to be enabled and the posted key
                        ' field to equal AppRuntime.ComputeHashHex of AppRuntime.OpenApiKey with
                        ' 32. If either condition fails, the reply is code 1 with a fixed message.
                        If Not AppRuntime.OpenApiEnabled Or CStr(_PostText(StringTable.TwTuBNbqdM(602))) <> AppRuntime.ComputeHashHex(AppRuntime.OpenApiKey, 32) Then
                            byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 1), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(626)))))
                        Else
                            ' The second path segment picks the operation. A path with no second
                            ' segment throws here, and the outer Catch turns that into the 500
                            ' JSON.
                            Select Case Split(req.Url.AbsolutePath.ToLower(), "/")(2)
                                Case StringTable.TwTuBNbqdM(664)
                                    ' When the page field is missing, the page number defaults to
                                    ' 1; QueryPage returns 50 rows per page.
                                    byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(QueryPage(StringTable.TwTuBNbqdM(724), CInt(IIf(_PostText(StringTable.TwTuBNbqdM(748)) Is Nothing, 1, _PostText(StringTable.TwTuBNbqdM(748)))), "")))
                                Case StringTable.TwTuBNbqdM(676)
                                    ' A create request carries the script name, a boolean trial
                                    ' flag and an integer count. CInt and CBool throw on missing
                                    ' or non-convertible fields, which ends in the 500 JSON.
                                    byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(CreateScriptKey(CStr(_PostText(StringTable.TwTuBNbqdM(760))), CBool(_PostText(StringTable.TwTuBNbqdM(772))), CInt(_PostText(StringTable.TwTuBNbqdM(794))))))
                                Case StringTable.TwTuBNbqdM(686)
                                    byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(UpdateScriptKey(CStr(_PostText(StringTable.TwTuBNbqdM(428))), CStr(_PostText(StringTable.TwTuBNbqdM(760))), CBool(_PostText(StringTable.TwTuBNbqdM(772))), CInt(_PostText(StringTable.TwTuBNbqdM(794))))))
                                Case StringTable.TwTuBNbqdM(698)
                                    byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(DeleteScriptKey(CStr(_PostText(StringTable.TwTuBNbqdM(428))))))
                                Case StringTable.TwTuBNbqdM(708)
                                    byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(DeleteScriptKey(CStr(_PostText(StringTable.TwTuBNbqdM(428))))))
                            End Select
                        End If

                    Case StringTable.TwTuBNbqdM(372)
                        Dim _PostText As JObject = JObject.Parse(postStr)
                        If Not AppRuntime.OpenApiEnabled Or CStr(_PostText(StringTable.TwTuBNbqdM(602))) <> AppRuntime.ComputeHashHex(AppRuntime.OpenApiKey, 32) Then
                            byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 1), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(626)))))
                        Else
                            Select Case Split(req.Url.AbsolutePath.ToLower(), "/")(2)
                                Case StringTable.TwTuBNbqdM(814)
                                    ' Without a script GUID the query is filtered by the other
                                    ' posted field alone; with a GUID it is filtered by both
                                    ' values.
                                    If _PostText(StringTable.TwTuBNbqdM(428)) Is Nothing Then
                                        byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(QueryToJson(String.Format(StringTable.TwTuBNbqdM(854), SqlValue(_PostText(StringTable.TwTuBNbqdM(506)))))))
                                    Else
                                        byteOutput = System.Text.Encoding.UTF8.GetBytes(QueryToJson(String.Format(StringTable.TwTuBNbqdM(948), SqlValue(_PostText(StringTable.TwTuBNbqdM(428))), SqlValue(_PostText(StringTable.TwTuBNbqdM(506))))).ToString)
                                    End If
                                Case StringTable.TwTuBNbqdM(676)
                                    byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(CreateNoteKeys(CInt(_PostText(StringTable.TwTuBNbqdM(1086))), CInt(_PostText(StringTable.TwTuBNbqdM(1096))), CStr(_PostText(StringTable.TwTuBNbqdM(428))))))
                                Case StringTable.TwTuBNbqdM(826)
                                    ' The command runs first and its result is not checked; the
                                    ' follow-up query then returns the matching rows as they stand
                                    ' after the change.
                                    AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(1114), SqlValue(_PostText(StringTable.TwTuBNbqdM(428))), SqlValue(_PostText(StringTable.TwTuBNbqdM(506)))))
                                    byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(QueryToJson(String.Format(StringTable.TwTuBNbqdM(948), SqlValue(_PostText(StringTable.TwTuBNbqdM(428))), SqlValue(_PostText(StringTable.TwTuBNbqdM(506)))))))
                                Case StringTable.TwTuBNbqdM(842)
                                    AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(1276), SqlValue(_PostText(StringTable.TwTuBNbqdM(428))), SqlValue(_PostText(StringTable.TwTuBNbqdM(506)))))
                                    byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(QueryToJson(String.Format(StringTable.TwTuBNbqdM(948), SqlValue(_PostText(StringTable.TwTuBNbqdM(428))), SqlValue(_PostText(StringTable.TwTuBNbqdM(506)))))))
                                Case StringTable.TwTuBNbqdM(664)
                                    ' Paged listing of a different table, with an extra filter
                                    ' clause appended after the WHERE-style text that QueryPage
                                    ' inserts.
                                    byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(QueryPage(StringTable.TwTuBNbqdM(1436), CInt(IIf(_PostText(StringTable.TwTuBNbqdM(748)) Is Nothing, 1, _PostText(StringTable.TwTuBNbqdM(748)))), StringTable.TwTuBNbqdM(1456))))
                                Case StringTable.TwTuBNbqdM(698)
                                    ' The command's result is ignored and the route always answers
                                    ' code 0 with an empty message.
                                    AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(1502), SqlValue(_PostText(StringTable.TwTuBNbqdM(428))), SqlValue(_PostText(StringTable.TwTuBNbqdM(506)))))
                                    byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 0), New JProperty(StringTable.TwTuBNbqdM(560), ""))))
                            End Select
                        End If

                    Case StringTable.TwTuBNbqdM(392)
                        Dim _PostText As JObject = JObject.Parse(postStr)
                        If Not AppRuntime.OpenApiEnabled Or CStr(_PostText(StringTable.TwTuBNbqdM(602))) <> AppRuntime.ComputeHashHex(AppRuntime.OpenApiKey, 32) Then
                            byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 1), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(626)))))
                        Else
                            Select Case Split(req.Url.AbsolutePath.ToLower(), "/")(2)
                                Case StringTable.TwTuBNbqdM(814)
                                    If _PostText(StringTable.TwTuBNbqdM(428)) Is Nothing Then
                                        ' Same pattern as the previous group, but filtered by
                                        ' DeviceID instead of the card-key field.
                                        byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(QueryToJson(String.Format(StringTable.TwTuBNbqdM(1636), SqlValue(_PostText("DeviceID"))))))
                                    Else
                                        byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(QueryToJson(String.Format(StringTable.TwTuBNbqdM(1738), SqlValue(_PostText(StringTable.TwTuBNbqdM(428))), SqlValue(_PostText("DeviceID"))))))
                                    End If
                                Case StringTable.TwTuBNbqdM(826)
                                    AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(1884), SqlValue(_PostText(StringTable.TwTuBNbqdM(428))), SqlValue(_PostText("DeviceID"))))
                                    byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(QueryToJson(String.Format(StringTable.TwTuBNbqdM(1738), SqlValue(_PostText(StringTable.TwTuBNbqdM(428))), SqlValue(_PostText("DeviceID"))))))
                                Case StringTable.TwTuBNbqdM(842)
                                    AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(2050), SqlValue(_PostText(StringTable.TwTuBNbqdM(428))), SqlValue(_PostText("DeviceID"))))
                                    byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(QueryToJson(String.Format(StringTable.TwTuBNbqdM(1738), SqlValue(_PostText(StringTable.TwTuBNbqdM(428))), SqlValue(_PostText("DeviceID"))))))
                                Case StringTable.TwTuBNbqdM(664)
                                    byteOutput = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(QueryPage(StringTable.TwTuBNbqdM(2214), CInt(IIf(_PostText(StringTable.TwTuBNbqdM(748)) Is Nothing, 1, _PostText(StringTable.TwTuBNbqdM(748)))), "")))
                            End Select
                        End If

                    Case Else
                        ' Unknown first segments are logged with the caller's address and answered
                        ' with a fixed text body.
                        AppRuntime.AppendLog(req.RemoteEndPoint.Address.ToString(), StringTable.TwTuBNbqdM(2238))
                        byteOutput = System.Text.Encoding.UTF8.GetBytes(StringTable.TwTuBNbqdM(2254))
                End Select
            End If
        Catch ex As Exception
            ' Any routing exception, including JSON parse errors and bad conversions, becomes code
            ' 500 with Data False and the exception message.
            byteOutput = System.Text.Encoding.UTF8.GetBytes(New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 500), New JProperty("Data", False), New JProperty(StringTable.TwTuBNbqdM(560), ex.Message.ToString)).ToString)
        End Try
        Try
            Dim resp As HttpListenerResponse = ctx.Response
            ' Setting ContentLength64 before the first write makes HttpListener send a
            ' Content-Length header instead of chunked encoding.
            resp.ContentLength64 = byteOutput.Length
            Dim output As Stream = resp.OutputStream
            output.Write(byteOutput, 0, byteOutput.Length)
            ' The request stream is closed only here, on the success path; if writing throws, the
            ' Catch aborts the whole connection instead.
            inputStream.Close()
            output.Close()
            output.Dispose()
        Catch ex As Exception
            ctx.Response.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal. A Nothing
    ''' value, such as a missing JSON field, becomes an empty string through Convert.ToString.
    ''' </summary>
    Private Shared Function SqlValue(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Inserts a new script record with an upper-case GUID including dashes, one of two stored flag
    ''' texts picked by isFreeTrial, and the count. Returns 0 when ExecuteCommand reports True, 400
    ''' when it reports False, and 500 with the message on an exception.
    ''' </summary>
    Private Function CreateScriptKey(ScriptName As String, isFreeTrial As Boolean, Times As Integer) As JObject
        Try
            If AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(2296), SqlValue(ScriptName), System.Guid.NewGuid().ToString.ToUpper(), IIf(isFreeTrial, StringTable.TwTuBNbqdM(2486), StringTable.TwTuBNbqdM(2498)), Times)) = True Then
                Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 0), New JProperty(StringTable.TwTuBNbqdM(560), "isOK"))
            Else
                Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(2524)))
            End If
        Catch ex As Exception
            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 500), New JProperty(StringTable.TwTuBNbqdM(560), ex.Message.ToString))
        End Try
    End Function

    ''' <summary>
    ''' Checks that the GUID exists before running the update, so an unknown GUID gets the not-found
    ''' 400 instead of an update that touches no rows.
    ''' </summary>
    Private Function UpdateScriptKey(ScriptGuid As String, ScriptName As String, isFreeTrial As Boolean, Times As Integer) As JObject
        Try
            Using da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(String.Format(StringTable.TwTuBNbqdM(2536), SqlValue(ScriptGuid)), AppRuntime.Database)
                Using ds As DataSet = New DataSet
                    da.Fill(ds)
                    Using dt As DataTable = ds.Tables(0)
                        ' Returning from inside the Using blocks still disposes the table, data
                        ' set and adapter.
                        If dt.Rows.Count = 0 Then
                            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(2636)))
                        End If
                    End Using
                End Using
            End Using
            ' The format arguments are, in order, name, flag text, count and GUID, so the stored
            ' statement's placeholders must follow that order.
            If AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(2650), SqlValue(ScriptName), IIf(isFreeTrial, StringTable.TwTuBNbqdM(2486), StringTable.TwTuBNbqdM(2498)), Times, SqlValue(ScriptGuid))) = True Then
                Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 0), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(2848)))
            Else
                Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(2860)))
            End If
        Catch ex As Exception
            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 500), New JProperty(StringTable.TwTuBNbqdM(560), ex.Message.ToString))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a script after confirming it exists. Four separate delete statements all target the
    ''' same GUID.
    ''' </summary>
    Private Function DeleteScriptKey(ScriptGuid As String) As JObject
        Try
            Using da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(String.Format(StringTable.TwTuBNbqdM(2536), SqlValue(ScriptGuid)), AppRuntime.Database)
                Using ds As DataSet = New DataSet
                    da.Fill(ds)
                    Using dt As DataTable = ds.Tables(0)
                        If dt.Rows.Count = 0 Then
                            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(2636)))
                        End If
                    End Using
                End Using
            End Using

            ' VB's And does not short-circuit, so all four commands run even when an earlier one
            ' returns False. The reply is 0 only if all four returned True; otherwise it is 400,
            ' even though some deletions may already have taken effect.
            If (AppRuntime.ExecuteCommand(StringTable.TwTuBNbqdM(2872) & SqlValue(ScriptGuid) & StringTable.TwTuBNbqdM(2960)) And _
                AppRuntime.ExecuteCommand(StringTable.TwTuBNbqdM(2966) & SqlValue(ScriptGuid) & StringTable.TwTuBNbqdM(2960)) And _
                AppRuntime.ExecuteCommand(StringTable.TwTuBNbqdM(3050) & SqlValue(ScriptGuid) & StringTable.TwTuBNbqdM(2960)) And _
                AppRuntime.ExecuteCommand(StringTable.TwTuBNbqdM(3138) & SqlValue(ScriptGuid) & StringTable.TwTuBNbqdM(2960))) = True Then
                Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 0), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(3226)))
            Else
                Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(3238)))
            End If
        Catch ex As Exception
            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 500), New JProperty(StringTable.TwTuBNbqdM(560), ex.Message.ToString))
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored script file as raw bytes decoded from Base64. It returns Nothing when
    ''' there is no row or on any error, for example a DBNull column or invalid Base64.
    ''' </summary>
    Private Function GetScriptFile(ScriptGuid As String) As Byte()
        Try
            Using da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(String.Format(StringTable.TwTuBNbqdM(3250), SqlValue(ScriptGuid)), AppRuntime.Database)
                Using ds As DataSet = New DataSet
                    da.Fill(ds)
                    Using dt As DataTable = ds.Tables(0)
                        If dt.Rows.Count = 0 Then
                            Return Nothing
                        End If
                        ' Only the first row is used if several rows share the GUID.
                        Return Convert.FromBase64String(CStr(dt.Rows(0)("ScriptFile")))
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the same row as GetScriptFile but returns four columns as JSON. The ScriptFile column
    ''' is passed on as stored, still Base64 text, not decoded.
    ''' </summary>
    Private Function GetScriptInfo(ScriptGuid As String) As JObject
        Try
            Using da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(String.Format(StringTable.TwTuBNbqdM(3250), SqlValue(ScriptGuid)), AppRuntime.Database)
                Using ds As DataSet = New DataSet
                    da.Fill(ds)
                    Using dt As DataTable = ds.Tables(0)
                        If dt.Rows.Count = 0 Then
                            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(2636)))
                        End If
                        With dt.Rows(0)
                            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 0), New JProperty("Data", New JObject(New JProperty(StringTable.TwTuBNbqdM(3374), .Item(StringTable.TwTuBNbqdM(3374))), New JProperty("ScriptFile", .Item("ScriptFile")), New JProperty(StringTable.TwTuBNbqdM(3392), .Item(StringTable.TwTuBNbqdM(3392))), New JProperty(StringTable.TwTuBNbqdM(3422), .Item(StringTable.TwTuBNbqdM(3422))))))
                        End With
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 500), New JProperty(StringTable.TwTuBNbqdM(560), ex.Message.ToString))
        End Try
    End Function


    ''' <summary>
    ''' Generates noteCount new keys for an existing script and returns them in Data. Each key is
    ''' stored together with the script GUID and bindID.
    ''' </summary>
    Private Function CreateNoteKeys(noteCount As Integer, bindID As Integer, ScriptGuid As String) As JObject
        Try
            Dim _JObject As JObject = New JObject
            Dim _JArrayData = New JArray()
            Using da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(String.Format(StringTable.TwTuBNbqdM(3446), SqlValue(ScriptGuid)), AppRuntime.Database)
                Using ds As DataSet = New DataSet
                    da.Fill(ds)
                    Using dt As DataTable = ds.Tables(0)
                        If dt.Rows.Count = 0 Then
                            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(2636)))
                        End If
                    End Using
                End Using
            End Using

            Dim _add As Integer = 0

            Do While (1 = 1)
                ' A key is the first 15 characters of an upper-case GUID with the dashes removed,
                ' so it consists only of hex digits.
                Dim strNewGuid As String = System.Guid.NewGuid().ToString.ToUpper().Replace("-", "")
                strNewGuid = Mid(strNewGuid, 1, 15)
                ' When an insert reports False, for example on a duplicate key, the loop just
                ' tries a new key. The loop therefore ends only after noteCount successful
                ' inserts.
                If AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(3552), SqlValue(ScriptGuid), strNewGuid, bindID)) = True Then
                    _add += 1
                    _JArrayData.Add(strNewGuid)
                    ' The count is checked only after a success, so a noteCount of 0 or less still
                    ' produces exactly one key.
                    If _add >= noteCount Then
                        Exit Do
                    End If
                End If
            Loop
            _JObject.Add(StringTable.TwTuBNbqdM(546), 0)
            _JObject.Add(New JProperty("Data", _JArrayData))
            Return _JObject
        Catch ex As Exception
            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 500), New JProperty(StringTable.TwTuBNbqdM(560), ex.Message.ToString))
        End Try
    End Function

    ''' <summary>
    ''' Runs any query and returns each row as a JSON object keyed by column caption, with DBNull
    ''' turned into an empty string. Callers read the rows from Data with code 0; on any failure
    ''' they get code 500 with Data False.
    ''' </summary>
    Private Function QueryToJson(sql As String) As JObject
        Try
            Dim _retJ As JObject = New JObject
            Dim _JArrayData = New JArray()
            Using da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sql, AppRuntime.Database)
                Using ds As DataSet = New DataSet
                    da.Fill(ds)
                    Using dt As DataTable = ds.Tables(0)
                        For Each row As DataRow In dt.Rows
                            Dim _tempj As JObject = New JObject
                            For Each column As Data.DataColumn In dt.Columns
                                _tempj.Add(New JProperty(column.Caption, IIf(Convert.IsDBNull(row(column.Caption)), "", row(column.Caption))))
                            Next
                            _JArrayData.Add(_tempj)
                        Next
                    End Using
                End Using
            End Using
            _retJ.Add(StringTable.TwTuBNbqdM(546), 0)
            _retJ.Add("Data", _JArrayData)
            Return _retJ
        Catch ex As Exception
            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 500), New JProperty("Data", False), New JProperty(StringTable.TwTuBNbqdM(560), ex.Message.ToString))
        End Try
    End Function

    ''' <summary>
    ''' Loads the whole result set and then slices one 50-row page in memory. The reply also carries
    ''' the total row count and the page count.
    ''' </summary>
    Private Function QueryPage(tableName As String, intPage As Integer, Optional filter As String = "") As JObject
        Try
            Dim _JMO As New JObject
            Dim _JAD As New JArray
            ' The table name and filter are concatenated directly into the SQL text without
            ' passing through SqlValue.
            Using da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from " & tableName & StringTable.TwTuBNbqdM(3738) & filter, AppRuntime.Database)
                Using ds As DataSet = New DataSet
                    da.Fill(ds)
                    Using dt As DataTable = ds.Tables(0)
                        ' Page n covers indexes (n-1)*50 through n*50-1; page 2 therefore covers
                        ' rows 50 to 99.
                        For _i = (intPage - 1) * 50 To intPage * 50 - 1
                            ' Indexes past the last row are skipped. With 120 rows, page 3 yields
                            ' rows 100 to 119 and page 4 yields an empty Data.
                            If dt.Rows.Count >= _i + 1 Then
                                Dim _JO As New JObject
                                For Each column As Data.DataColumn In dt.Columns
                                    _JO.Add(New JProperty(column.Caption, IIf(Convert.IsDBNull(dt.Rows(_i).Item(column.Caption)), "", dt.Rows(_i).Item(column.Caption))))
                                Next
                                _JAD.Add(_JO)
                            End If
                        Next
                        _JMO.Add(New JProperty(StringTable.TwTuBNbqdM(3744), dt.Rows.Count))
                        ' The page count rounds up, so 120 rows give Ceiling(2.4) = 3 and 0 rows
                        ' give 0.
                        _JMO.Add(New JProperty(StringTable.TwTuBNbqdM(3758), CInt(Math.Ceiling(dt.Rows.Count / 50))))
                        _JMO.Add(New JProperty(StringTable.TwTuBNbqdM(546), 0))
                        _JMO.Add(New JProperty("Data", _JAD))
                    End Using
                End Using
            End Using
            Return _JMO

        Catch ex As Exception
            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 500), New JProperty("Data", False), New JProperty(StringTable.TwTuBNbqdM(560), ex.Message.ToString))
        End Try
    End Function

    ''' <summary>
    ''' Validates that the script exists and copies three info columns into the reply. It then looks
    ''' up the binding for this device and script: a set flag column gives code 230, an expiry in
    ''' the past gives 400, and a current binding gives code 0 with a new sign, the time and the
    ''' expiry.
    ''' </summary>
    Private Function ScriptAuthUpdate(ScriptGuid As String, DeviceID As String) As JObject
        Try
            Dim _retJ As JObject = New JObject
            Using da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(String.Format(StringTable.TwTuBNbqdM(2536), SqlValue(ScriptGuid)), AppRuntime.Database)
                Using ds As DataSet = New DataSet
                    da.Fill(ds)
                    Using dt As DataTable = ds.Tables(0)
                        If dt.Rows.Count = 0 Then
                            AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(3782) & ScriptGuid & StringTable.TwTuBNbqdM(3796))
                            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(3822)))
                        End If
                    End Using
                End Using
            End Using
            ' If no info row is found, the three fields are simply left out and processing
            ' continues.
            Using da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(String.Format(StringTable.TwTuBNbqdM(3854), SqlValue(ScriptGuid)), AppRuntime.Database)
                Using ds As DataSet = New DataSet
                    da.Fill(ds)
                    Using dt As DataTable = ds.Tables(0)
                        If dt.Rows.Count <> 0 Then
                            With dt.Rows(0)
                                _retJ.Add(New JProperty(StringTable.TwTuBNbqdM(3374), .Item(StringTable.TwTuBNbqdM(3374))))
                                _retJ.Add(New JProperty(StringTable.TwTuBNbqdM(3392), .Item(StringTable.TwTuBNbqdM(3392))))
                                _retJ.Add(New JProperty(StringTable.TwTuBNbqdM(3422), .Item(StringTable.TwTuBNbqdM(3422))))
                            End With
                        End If
                    End Using
                End Using
            End Using
            ' The binding query takes DeviceID first and GUID second. UpdateCardKey uses the same
            ' query with the same argument order.
            Using da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(String.Format(StringTable.TwTuBNbqdM(3954), SqlValue(DeviceID), SqlValue(ScriptGuid)), AppRuntime.Database)
                Using ds As DataSet = New DataSet
                    da.Fill(ds)
                    Using dt As DataTable = ds.Tables(0)
                        If dt.Rows.Count > 0 Then
                            ' This flag is checked before the expiry, so a flagged binding gets
                            ' 230 even when it has not expired.
                            If CBool(dt.Rows(0)(StringTable.TwTuBNbqdM(4100))) = True Then
                                AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(4112) & ScriptGuid & StringTable.TwTuBNbqdM(4136))
                                Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 230), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(4146)))
                            Else
                                If Now > CDate(dt.Rows(0)(StringTable.TwTuBNbqdM(4178))) Then
                                    AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(4196) & ScriptGuid & StringTable.TwTuBNbqdM(4136))
                                    Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(4216)))
                                Else
                                    Dim _Times As Integer = CInt(AppRuntime.GetUnixTimeNow())
                                    _retJ.Add(New JProperty(StringTable.TwTuBNbqdM(546), 0))
                                    ' The sign is computed over the time minus 27000, while the
                                    ' time field sent back is the unmodified value. For a time of
                                    ' 100000, the sign covers 73000 but the reply reports 100000.
                                    _retJ.Add(New JProperty("DataSign", Encrypt(ScriptGuid, DeviceID, _Times - 27000)))
                                    _retJ.Add(New JProperty(StringTable.TwTuBNbqdM(464), _Times))
                                    _retJ.Add(New JProperty(StringTable.TwTuBNbqdM(4178), CDate(dt.Rows(0)(StringTable.TwTuBNbqdM(4178))).ToString(StringTable.TwTuBNbqdM(4256))))
                                    ' The expiry is sent twice: as text in the format from the
                                    ' table, and as unix time from AppRuntime.ToUnixTime.
                                    _retJ.Add(New JProperty(StringTable.TwTuBNbqdM(4300), AppRuntime.ToUnixTime(CDate(dt.Rows(0)(StringTable.TwTuBNbqdM(4178))))))
                                    _retJ.Add(New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(4328)))
                                    AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(4354) & ScriptGuid & StringTable.TwTuBNbqdM(4364))
                                    Return _retJ
                                End If
                            End If
                        Else
                            ' A script that exists but has no binding for this device gets 400.
                            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(4378)))
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
            AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(4424) & ScriptGuid & StringTable.TwTuBNbqdM(4438) & ex.Message)
            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 500), New JProperty("Data", False), New JProperty(StringTable.TwTuBNbqdM(560), ex.Message.ToString))
        End Try
    End Function

    Public Function Encrypt(ScriptGuid As String, DeviceID As String, Times As Integer) As String
        ' The sign is a two-stage hash. First, ComputeSha1Hex runs over the GUID, the time and a
        ' fixed text. That hex result, followed by DeviceID, AppRuntime.Salt and the time again,
        ' then goes through ComputeHashHex with 32. Equal inputs always give equal signs, so both
        ' sides can recompute and compare.
        Return AppRuntime.ComputeHashHex(AppRuntime.ComputeSha1Hex(ScriptGuid & Times.ToString & StringTable.TwTuBNbqdM(4454)) & DeviceID & AppRuntime.Salt & Times.ToString, 32)
    End Function


    ''' <summary>
    ''' Accepts a sign only when the time is less than 300 seconds from the current unix time in
    ''' either direction and the recomputed Encrypt value matches. A time of 1000 passes at a
    ''' current time of 1250 but fails at 1300. AndAlso skips the hashing when the time is stale.
    ''' </summary>
    Public Function Decrypt(ScriptGuid As String, DeviceID As String, Times As Integer, EncryptData As String) As Boolean
        Return (
            (Math.Abs(Times - AppRuntime.GetUnixTimeNow()) < 300) _
            AndAlso (Encrypt(ScriptGuid, DeviceID, Times) = EncryptData)
        )
    End Function

    ''' <summary>
    ''' Binds a device to a script or extends an existing binding. It uses a card key when one is
    ''' given; without one it may create a trial binding. The checks run in order: the script must
    ''' exist, a flagged binding is refused, and an unexpired binding is refused unless
    ''' AppRuntime.IsUnlimited is set.
    ''' </summary>
    Private Function UpdateCardKey(ScriptGuid As String, CardKey As String, DeviceID As String) As JObject
        Dim _expTime As Date
        Try
            Dim _NeedBind As Boolean = False
            Dim _NeedTimes As Integer = 0
            Dim _IsBind As Boolean = False
            Dim _BindIDTimes As Integer = 0
            ' This script query supplies the need-bind flag and the default count, which are used
            ' only when no card key is given.
            Using da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(String.Format(StringTable.TwTuBNbqdM(3446), SqlValue(ScriptGuid)), AppRuntime.Database)
                Using ds As DataSet = New DataSet
                    da.Fill(ds)
                    Using dt As DataTable = ds.Tables(0)
                        If dt.Rows.Count > 0 Then
                            _NeedBind = CBool(dt.Rows(0)(StringTable.TwTuBNbqdM(772)))
                            _NeedTimes = CInt(dt.Rows(0)(StringTable.TwTuBNbqdM(794)))
                        Else
                            AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(3782) & ScriptGuid & StringTable.TwTuBNbqdM(3796))
                            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(2636)))
                        End If
                    End Using
                End Using
            End Using

            ' If no binding row exists, _expTime keeps its default value; it is read only on the
            ' bound paths below.
            Using da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(String.Format(StringTable.TwTuBNbqdM(3954), SqlValue(DeviceID), SqlValue(ScriptGuid)), AppRuntime.Database)
                Using ds As DataSet = New DataSet
                    da.Fill(ds)
                    Using dt As DataTable = ds.Tables(0)
                        If dt.Rows.Count > 0 Then
                            _IsBind = True
                            If CBool(dt.Rows(0)(StringTable.TwTuBNbqdM(4100))) Then
                                AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(4112) & ScriptGuid & StringTable.TwTuBNbqdM(4136))
                                Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 230), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(4146)))
                            End If
                            _expTime = CDate(dt.Rows(0)(StringTable.TwTuBNbqdM(4178)))
                            ' An existing binding that has not yet expired returns 400 here unless
                            ' AppRuntime.IsUnlimited is True. Only expired bindings, or any
                            ' binding when IsUnlimited is set, go on to redeem a card.
                            If Not (Now > _expTime OrElse AppRuntime.IsUnlimited) Then
                                AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(4480) & ScriptGuid & StringTable.TwTuBNbqdM(4500))
                                Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(4514)))
                            End If
                        Else
                            _IsBind = False
                        End If
                    End Using
                End Using
            End Using


            ' With a non-empty card key, every path inside this block returns, so the trial logic
            ' below runs only when CardKey is empty.
            If CardKey <> "" Then
                Using da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(String.Format(StringTable.TwTuBNbqdM(4542), SqlValue(CardKey), SqlValue(ScriptGuid)), AppRuntime.Database)
                    Using ds As DataSet = New DataSet
                        da.Fill(ds)
                        Using dt As DataTable = ds.Tables(0)
                            If dt.Rows.Count > 0 Then
                                ' The card's own count column takes over from the script default.
                                _BindIDTimes = CInt(dt.Rows(0)(StringTable.TwTuBNbqdM(4718)))
                                ' For an existing binding, the card statement runs first, then one
                                ' of two binding updates that both take the card count, the device
                                ' and the script.
                                If _IsBind Then
                                    AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(4738), SqlValue(CardKey), SqlValue(ScriptGuid)))
                                    ' The else branch is reachable only when IsUnlimited is set,
                                    ' because an unexpired binding has already returned above
                                    ' otherwise.
                                    If Now > _expTime Then
                                        AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(4936), _BindIDTimes, SqlValue(DeviceID), SqlValue(ScriptGuid)))
                                    Else
                                        AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(5142), _BindIDTimes, SqlValue(DeviceID), SqlValue(ScriptGuid)))
                                    End If
                                    AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(5352) & ScriptGuid & StringTable.TwTuBNbqdM(5366) & CardKey & StringTable.TwTuBNbqdM(5388))
                                    Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 0), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(5400)))
                                End If
                                ' For a device with no binding, the card statement runs and a new
                                ' binding is created through the same statement the trial path
                                ' uses, here with the card's count. The results of both
                                ' ExecuteCommand calls are ignored.
                                AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(4738), SqlValue(CardKey), SqlValue(ScriptGuid)))
                                AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(5412), SqlValue(DeviceID), _BindIDTimes, SqlValue(ScriptGuid)))
                                AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(5352) & ScriptGuid & StringTable.TwTuBNbqdM(5366) & CardKey & StringTable.TwTuBNbqdM(5388))
                                Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 0), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(5610)))
                            Else
                                ' A card key that does not match this script gets 400 and a log
                                ' entry that includes the key.
                                AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(5352) & ScriptGuid & StringTable.TwTuBNbqdM(5622) & CardKey & StringTable.TwTuBNbqdM(5388))
                                Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(5644)))
                            End If
                        End Using
                    End Using
                End Using
            End If



            ' Not binds tighter than And here, so a trial binding needs all three: no existing
            ' binding, the script's need-bind flag set, and a default count above 0. For example,
            ' a count of 3 binds the device with 3, while 0 falls through to the final 400.
            If Not _IsBind And _NeedBind And _NeedTimes > 0 Then
                AppRuntime.ExecuteCommand(String.Format(StringTable.TwTuBNbqdM(5412), SqlValue(DeviceID), _NeedTimes, SqlValue(ScriptGuid)))
                AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(5686) & ScriptGuid & StringTable.TwTuBNbqdM(4500))
                Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 0), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(5704)))
            End If
            ' This point is reached with an empty card key when the device is already bound
            ' (expired, or unlimited mode) or the script offers no trial.
            AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(5686) & ScriptGuid & StringTable.TwTuBNbqdM(5724))
            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 400), New JProperty(StringTable.TwTuBNbqdM(560), StringTable.TwTuBNbqdM(5738)))
        Catch ex As Exception
            ' Errors are logged with the device and script, and the caller gets code 500 with Data
            ' False.
            AppRuntime.AppendLog(DeviceID, StringTable.TwTuBNbqdM(5352) & ScriptGuid & StringTable.TwTuBNbqdM(4438) & ex.Message)
            Return New JObject(New JProperty(StringTable.TwTuBNbqdM(546), 500), New JProperty("Data", False), New JProperty(StringTable.TwTuBNbqdM(560), ex.Message.ToString))
        End Try
    End Function
End Class
