' Stand-in for the Jet/Access OLE DB provider, which Mono lacks. Compiled into Patch4 only where
' the OS isn't Windows, so a Windows build keeps the real provider. It holds just the members
' Form1 calls: the connection opens the file named by Data Source (backslashes read as /) as a
' SQLite database through Mono.Data.Sqlite, failing when the file doesn't exist as Jet does; the
' password part is ignored. The SQL runs as given.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As New Global.Mono.Data.Sqlite.SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Dim parts As New Common.DbConnectionStringBuilder With {.ConnectionString = connectionString}
            Sqlite.ConnectionString = "Data Source=" & Replace(parts("Data Source"), "\", "/") & ";FailIfMissing=True"
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly Sqlite As Global.Mono.Data.Sqlite.SqliteCommand

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Sqlite = New Global.Mono.Data.Sqlite.SqliteCommand(sql, connection.Sqlite)
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Sqlite.ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Sqlite.ExecuteReader())
        End Function

        Public Sub Dispose()
            Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Sqlite As Global.Mono.Data.Sqlite.SqliteDataReader

        Friend Sub New(ByVal reader As Global.Mono.Data.Sqlite.SqliteDataReader)
            Sqlite = reader
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Sqlite.HasRows
            End Get
        End Property

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class
End Namespace
