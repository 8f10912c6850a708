' Stand-in for System.Data.SqlServerCe (SQL Server Compact), which can't be had here. It holds only
' the members clsTDGSQLCE.clsSQLCEData calls and hands the work on to Mono.Data.Sqlite, so the .sdf
' file a connection string names is an SQLite file.
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public NotInheritable Class SqlCeConnection
        Friend ReadOnly Connection As SqliteConnection

        ' SQL Server Compact opens only an existing database file; SQLite would create an empty one.
        Public Sub New(ByVal connectionString As String)
            Connection = New SqliteConnection(connectionString & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public NotInheritable Class SqlCeCommand
        Private ReadOnly Command As SqliteCommand

        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            Command = New SqliteCommand(commandText, connection.Connection)
        End Sub

        Public Function ExecuteScalar() As Object
            Return Command.ExecuteScalar()
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Command.ExecuteNonQuery()
        End Function
    End Class

    Public NotInheritable Class SqlCeDataAdapter
        Private ReadOnly Adapter As SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As SqlCeConnection)
            Adapter = New SqliteDataAdapter(selectCommandText, selectConnection.Connection)
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Adapter.Fill(dataTable)
        End Function
    End Class

End Namespace
