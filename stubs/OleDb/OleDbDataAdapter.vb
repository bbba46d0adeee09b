' Stands in for the Jet OLE DB engine: OleDbDataAdapter fills and updates DataTables through a SQLite adapter (Mono.Data.Sqlite).
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter
        Implements IDisposable

        ''' <summary>
        ''' The public OleDbDataAdapter also has a DeleteCommand property; this stub has none, so
        ''' during Update deleted rows can only be written through a command builder attached to
        ''' Inner.
        ''' </summary>
        Friend ReadOnly Inner As New SqliteDataAdapter()
        Private _select, _insert, _update As OleDbCommand

        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            Me.New(New OleDbCommand(selectCommandText, selectConnection))
        End Sub

        Public Property SelectCommand As OleDbCommand
            Get
                Return _select
            End Get
            Set(value As OleDbCommand)
                _select = value
                Inner.SelectCommand = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Public Property InsertCommand As OleDbCommand
            Get
                Return _insert
            End Get
            Set(value As OleDbCommand)
                _insert = value
                Inner.InsertCommand = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Public Property UpdateCommand As OleDbCommand
            Get
                Return _update
            End Get
            Set(value As OleDbCommand)
                _update = value
                Inner.UpdateCommand = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Public Function Fill(dataTable As DataTable) As Integer
            Return Inner.Fill(dataTable)
        End Function

        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Return Inner.Fill(dataSet, srcTable)
        End Function

        Public Function Update(dataTable As DataTable) As Integer
            Return Inner.Update(dataTable)
        End Function

        Public Function Update(dataSet As DataSet, srcTable As String) As Integer
            Return Inner.Update(dataSet, srcTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

End Namespace
