' Stand-in for System.Data.OleDb, which Mono leaves unimplemented (and there is no Access engine here):
' the members that the pages call, handed on to SQLite through Mono.Data.Sqlite.
' Compiled into the site's own assembly, so that these types win over System.Data's.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Implements IDisposable
        Friend ReadOnly Inner As SqliteConnection

        Public Sub New(connectionString As String)
            Inner = New SqliteConnection(connectionString)
        End Sub

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Private ReadOnly Inner As SqliteCommand

        Public Sub New(commandText As String, connection As OleDbConnection)
            Inner = New SqliteCommand(commandText, connection.Inner)
        End Sub

        Public ReadOnly Property Parameters As SqliteParameterCollection
            Get
                Return Inner.Parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Inner.ExecuteReader())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Inner As SqliteDataReader

        Friend Sub New(reader As SqliteDataReader)
            Inner = reader
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Inner.HasRows
            End Get
        End Property

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class
End Namespace
