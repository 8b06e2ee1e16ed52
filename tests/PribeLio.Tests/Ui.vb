Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on one window thread of its own, the program started once as its Sub Main
''' starts it, and answers the modal windows that a job opens.
''' </summary>
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Marshal As Control = StartThread()

    Private Function StartThread() As Control
        Dim made As Control = Nothing
        Dim ready As New ManualResetEventSlim
        Dim thread As New Thread(Sub()
                                     made = New Control
                                     made.CreateControl()
                                     ready.Set()
                                     Application.Run()
                                 End Sub) With {.IsBackground = True}
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        ready.Wait()
        Return made
    End Function

    ''' <summary>
    ''' Runs body with a main window not yet shown, over emptied tables; IpLookupUrl points at
    ''' the program's own server. Every window is closed afterwards.
    ''' </summary>
    Public Sub Run(body As Action(Of _Form_Main))
        Dim failure As Exception = Nothing
        Dim done As IAsyncResult = Marshal.BeginInvoke(
            Sub()
                Try
                    Dim main As _Form_Main
                    If AppRuntime.Database Is Nothing Then
                        File.Delete(Path.Combine(Application.StartupPath, "PribeLio.mdb"))
                        main = Program.Start()
                    Else
                        main = New _Form_Main
                    End If
                    AppRuntime.IpLookupUrl = "http://127.0.0.1:47955/"
                    For Each table As String In {"Script_List", "Script_Info", "Key_List", "Auth_List", "Auth_Logs", "Settings"}
                        AppRuntime.ExecuteCommand("delete from " & table)
                    Next
                    Messages.Clear()
                    body(main)
                Catch ex As Exception
                    failure = ex
                Finally
                    For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        form.Dispose()
                    Next
                End Try
            End Sub)
        If Not done.AsyncWaitHandle.WaitOne(120000) Then Throw New TimeoutException("the window thread did not finish")
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Answers the modal windows that open next, in order, each once it shows.
    ''' </summary>
    Public Sub Answer(ParamArray answers As Action(Of Form)())
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim last As Form = Nothing
        Dim timer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                If top Is Nothing OrElse top Is last Then Return
                last = top
                If pending.Count = 1 Then timer.Stop()
                top.BeginInvoke(pending.Dequeue(), top)
            End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' An answer to a message box: its text goes into Messages, and the button is pressed.
    ''' </summary>
    Public Function Press(result As DialogResult) As Action(Of Form)
        Return Sub(box)
                   Messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                   box.DialogResult = result
               End Sub
    End Function

    ''' <summary>
    ''' Lets the window thread handle what waits for it, for at least the given time.
    ''' </summary>
    Public Sub Pump(milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < until
    End Sub

    ''' <summary>
    ''' Stores an app in Script_List and gives back its key.
    ''' </summary>
    Public Function StoreApp(name As String) As String
        Dim key As String = Guid.NewGuid.ToString.ToUpper
        AppRuntime.ExecuteCommand(String.Format("insert into Script_List (ScriptKey, ScriptName) values ('{0}', '{1}')", key, name))
        Return key
    End Function

    ''' <summary>
    ''' The rows that a query finds, read through a connection of the test's own.
    ''' </summary>
    Public Function Query(sql As String) As DataTable
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(Application.StartupPath, "PribeLio.mdb") & ";DateTimeFormat=JulianDay"),
              adapter As New Mono.Data.Sqlite.SqliteDataAdapter(sql, connection)
            Dim table As New DataTable
            adapter.Fill(table)
            Return table
        End Using
    End Function
End Module
