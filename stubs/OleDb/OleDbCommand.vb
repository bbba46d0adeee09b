' Stands in for the Jet OLE DB engine: OleDbCommand runs the program's SQL on SQLite (Mono.Data.Sqlite).
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Implements IDisposable

        Friend ReadOnly Inner As SqliteCommand
        Private ReadOnly _parameters As OleDbParameterCollection

        Public Sub New(cmdText As String, connection As OleDbConnection)
            Me.New(New SqliteCommand(cmdText, If(connection Is Nothing, Nothing, connection.Inner)))
        End Sub

        ' Wraps a command that is already SQLite SQL (from the command builder).
        Friend Sub New(inner As SqliteCommand)
            Me.Inner = inner
            _parameters = New OleDbParameterCollection(inner.Parameters)
        End Sub

        Public ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

End Namespace
