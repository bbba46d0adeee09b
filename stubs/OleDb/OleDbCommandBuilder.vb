' Stands in for the Jet OLE DB engine: OleDbCommandBuilder derives INSERT/UPDATE/DELETE from the table's primary key (Mono.Data.Sqlite).
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommandBuilder
        Implements IDisposable

        Private ReadOnly _inner As SqliteCommandBuilder

        ' Attached to the adapter, the builder also supplies the DELETE command during Update.
        Public Sub New(adapter As OleDbDataAdapter)
            _inner = New SqliteCommandBuilder(adapter.Inner)
        End Sub

        Public Function GetInsertCommand() As OleDbCommand
            Return New OleDbCommand(_inner.GetInsertCommand())
        End Function

        Public Function GetUpdateCommand() As OleDbCommand
            Return New OleDbCommand(_inner.GetUpdateCommand())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _inner.Dispose()
        End Sub

    End Class

End Namespace
