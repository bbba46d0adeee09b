' Stands in for the Jet OLE DB engine: OleDbParameterCollection binds values to the positional ? placeholders (Mono.Data.Sqlite).
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbParameterCollection

        Private ReadOnly _inner As SqliteParameterCollection

        Friend Sub New(inner As SqliteParameterCollection)
            _inner = inner
        End Sub

        ''' <summary>
        ''' Like OLE DB, the name is ignored: values bind to the ? placeholders in the order they are added.
        ''' </summary>
        Public Sub AddWithValue(parameterName As String, value As Object)
            Dim p As New SqliteParameter()
            p.Value = value
            _inner.Add(p)
        End Sub

    End Class

End Namespace
