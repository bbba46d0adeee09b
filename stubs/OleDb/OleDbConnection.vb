' Stands in for the Jet OLE DB engine: OleDbConnection opens the SQLite file named by the Jet connection string's Data Source (Mono.Data.Sqlite).
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Inner As SqliteConnection

        ''' <summary>
        ''' Takes a Jet connection string (Provider=...;Data Source=path;...). Only Data Source is used;
        ''' Provider, Mode and the Jet database password are ignored.
        ''' </summary>
        Public Sub New(connectionString As String)
            Dim jet As New Common.DbConnectionStringBuilder()
            jet.ConnectionString = If(connectionString, "")
            Dim file As String = ""
            If jet.ContainsKey("Data Source") Then file = CStr(jet("Data Source"))
            ' The program builds paths with backslashes.
            If IO.Path.DirectorySeparatorChar = "/"c Then file = file.Replace("\"c, "/"c)

            Dim sqlite As New SqliteConnectionStringBuilder()
            sqlite.DataSource = file
            ' Like Jet, opening a missing database file fails instead of creating it.
            sqlite.FailIfMissing = True
            Inner = New SqliteConnection(sqlite.ConnectionString)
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

End Namespace
