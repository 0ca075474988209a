' Stand-in for System.Data.OleDb, which Mono does not have: the OleDb classes and members that
' DockFlow calls, running the program's SQL on an SQLite file at the connection string's Data Source
' through Mono.Data.Sqlite. The build compiles it in only off Windows.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Connection As SqliteConnection

        Public Sub New(connectionString As String)
            Dim builder As New Common.DbConnectionStringBuilder() With {.ConnectionString = connectionString}
            Connection = New SqliteConnection("Data Source=" & CStr(builder("Data Source")))
        End Sub

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Connection.Dispose()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private ReadOnly Command As SqliteCommand

        Public Sub New(commandText As String, connection As OleDbConnection)
            Command = New SqliteCommand(commandText, connection.Connection)
        End Sub

        Public Function ExecuteReader() As Common.DbDataReader
            Return Command.ExecuteReader()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Command.Dispose()
        End Sub
    End Class

End Namespace
