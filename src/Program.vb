Imports System.Data.OleDb
Imports LicenseService

Module Program
    ''' <summary>
    ''' The start: the database and its stored settings, the server for the script clients
    ''' (port 80 too when the config chose it), then the main window.
    ''' </summary>
    Function Start() As _Form_Main
        AppRuntime.Database = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\PribeLio.mdb")
        AppRuntime.Database.Open()
        AppRuntime.ReadSettings()
        Call New Class_HttpSever().Start(AppRuntime.ServerPort <> "80")
        Return New _Form_Main
    End Function

    Sub Main()
        Application.Run(Start())
    End Sub
End Module
