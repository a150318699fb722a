' Stand-in for SQL Server Compact (System.Data.SqlServerCe), whose engine is Windows-only.
' The work is handed on to SQLite through Mono.Data.Sqlite: here the .sdf file is an SQLite file.
Imports System.Data
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Enum ResultSetOptions
        Scrollable = 2
    End Enum

    Public Class SqlCeConnection
        Friend ReadOnly Connection As SqliteConnection

        ''' <summary>Takes a Compact connection string ("Data Source=...sdf"); the file must exist.</summary>
        Public Sub New(ByVal connectionString As String)
            Dim builder As New DbConnectionStringBuilder()
            builder.ConnectionString = connectionString
            Dim path As String = CStr(builder("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
            Connection = New SqliteConnection("Data Source=" & path & ";Version=3;FailIfMissing=True")
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Connection.State
            End Get
        End Property

        Public Sub Open()
            Connection.Open()
        End Sub
    End Class

    Public Class SqlCeCommand
        Private ReadOnly Command As SqliteCommand

        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            Command = New SqliteCommand(commandText, connection.Connection)
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Command.ExecuteNonQuery()
        End Function

        Public Function ExecuteResultSet(ByVal options As ResultSetOptions) As SqlCeResultSet
            Return New SqlCeResultSet(Command.ExecuteReader())
        End Function
    End Class

    ''' <summary>The rows of a query, read forward; a column's value by its name.</summary>
    Public Class SqlCeResultSet
        Private ReadOnly Reader As DbDataReader

        Friend Sub New(ByVal reader As DbDataReader)
            Me.Reader = reader
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Reader.HasRows
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Reader(name)
            End Get
        End Property

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Public Sub Close()
            Reader.Close()
        End Sub
    End Class

End Namespace
