' Stand-in for the Access engine (Jet OLE DB), which Mono does not have: the System.Data.OleDb
' classes, with only the members that the program calls, handing the work to SQLite through
' Mono.Data.Sqlite. The Access SQL that the program writes is turned into SQLite's on the way.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Friend ReadOnly Inner As SqliteConnection
        Private ReadOnly FileName As String

        Public Sub New(connectionString As String)
            FileName = Regex.Match(connectionString, "Data Source=([^;]+)").Groups(1).Value.Replace("\"c, IO.Path.DirectorySeparatorChar)
            Inner = New SqliteConnection("Data Source=" & FileName & ";DateTimeFormat=JulianDay")
        End Sub

        ' A missing database file is made from the schema shipped beside the program.
        Public Sub Open()
            Dim isNew As Boolean = Not IO.File.Exists(FileName)
            Inner.Open()
            If isNew Then
                Using command As New SqliteCommand(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PribeLio.sql")), Inner)
                    command.ExecuteNonQuery()
                End Using
            End If
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Friend ReadOnly Inner As SqliteCommand
        Public ReadOnly Parameters As OleDbParameterCollection

        Public Sub New(sql As String, connection As OleDbConnection)
            Me.New(New SqliteCommand(AccessSql(sql), connection.Inner))
        End Sub

        Friend Sub New(command As SqliteCommand)
            Inner = command
            Parameters = New OleDbParameterCollection(command)
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Inner.ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

        ' Access SQL to SQLite: outside the quoted texts, Now() becomes the local time as a day
        ' number (so a number added to it counts days), / divides as floating point, True and
        ' False become 1 and 0, and "Delete * from" loses its star. "Double-quoted" texts become
        ' 'single-quoted' ones, and a yyyy-MM-dd text becomes a date.
        Private Shared Function AccessSql(sql As String) As String
            Dim result As New Text.StringBuilder
            For Each part As Match In Regex.Matches(sql, "'(?:[^']|'')*'|""(?:[^""]|"""")*""|[^'""]+|.")
                Dim text As String = part.Value
                If text.Length > 1 AndAlso (text(0) = "'"c OrElse text(0) = """"c) Then
                    text = text.Substring(1, text.Length - 2).Replace(text(0) & text(0), text(0))
                    If Regex.IsMatch(text, "^\d{4}-\d{2}-\d{2}$") Then
                        text = "julianday('" & text & "')"
                    Else
                        text = "'" & text.Replace("'", "''") & "'"
                    End If
                Else
                    text = Regex.Replace(text, "(?i)^(\s*delete)\s+\*", "$1")
                    text = Regex.Replace(text, "(?i)\btrue\b", "1")
                    text = Regex.Replace(text, "(?i)\bfalse\b", "0")
                    text = text.Replace("/", "*1.0/")
                    text = Regex.Replace(text, "(?i)\bnow\(\)", "julianday('now','localtime')")
                End If
                result.Append(text)
            Next
            Return result.ToString()
        End Function
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly Command As SqliteCommand

        Friend Sub New(command As SqliteCommand)
            Me.Command = command
        End Sub

        ' Access binds ? placeholders by position, whatever the name; so does an unnamed parameter.
        Public Sub AddWithValue(name As String, value As Object)
            Command.Parameters.Add(New SqliteParameter With {.Value = value})
        End Sub
    End Class

    Public Class OleDbDataReader
        Implements IDisposable
        Private ReadOnly Inner As SqliteDataReader

        Friend Sub New(reader As SqliteDataReader)
            Inner = reader
        End Sub

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return Inner(name)
            End Get
        End Property

        Public Function Read() As Boolean
            Return Inner.Read()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Friend ReadOnly Inner As SqliteDataAdapter
        Public ReadOnly SelectCommand As OleDbCommand

        Public Sub New(sql As String, connection As OleDbConnection)
            SelectCommand = New OleDbCommand(sql, connection)
            Inner = New SqliteDataAdapter(SelectCommand.Inner)
        End Sub

        Public WriteOnly Property UpdateCommand As OleDbCommand
            Set(value As OleDbCommand)
                Inner.UpdateCommand = value.Inner
            End Set
        End Property

        Public Function Fill(dataSet As DataSet) As Integer
            Return Inner.Fill(dataSet)
        End Function

        ' A row still in edit is ended first: Windows' grid ends it when the form validates,
        ' Mono's leaves it open.
        Public Function Update(table As DataTable) As Integer
            For Each row As DataRow In table.Rows
                If row.HasVersion(DataRowVersion.Proposed) Then row.EndEdit()
            Next
            Return Inner.Update(table)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
            SelectCommand.Dispose()
        End Sub
    End Class

    Public Class OleDbCommandBuilder
        Private ReadOnly Inner As SqliteCommandBuilder

        ' Rows are found by their primary key alone, so rows holding dates update too.
        Public Sub New(adapter As OleDbDataAdapter)
            Inner = New SqliteCommandBuilder(adapter.Inner) With {.ConflictOption = ConflictOption.OverwriteChanges}
        End Sub

        Public Function GetUpdateCommand(useColumnsForParameterNames As Boolean) As OleDbCommand
            Return New OleDbCommand(Inner.GetUpdateCommand(useColumnsForParameterNames))
        End Function
    End Class
End Namespace
