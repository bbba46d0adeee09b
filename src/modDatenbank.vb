Imports System.Data.OleDb
Imports System.IO

Module modDatenbank

    ''' <summary>
    ''' Creates the database file strPfad\strDatei from the schema that the program carries as the
    ''' embedded resource strResource (.sql).
    ''' </summary>
    Public Sub MakeExtractDB(ByVal strResource As String, ByVal strPfad As String, ByVal strDatei As String)
        Dim strSchema As String
        Using sr As New StreamReader(Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("LormeRex." & strResource & ".sql"))
            strSchema = sr.ReadToEnd()
        End Using
        If Not Directory.Exists(strPfad) Then Directory.CreateDirectory(strPfad)
        ' An empty file is an empty database; the engine opens only files that exist.
        File.Create(Path.Combine(strPfad, strDatei)).Dispose()
        Using cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strPfad & "\" & strDatei)
            cn.Open()
            For Each strSQL As String In strSchema.Split(";"c)
                If strSQL.Trim <> "" Then
                    Using cmd As New OleDbCommand(strSQL, cn)
                        cmd.ExecuteNonQuery()
                    End Using
                End If
            Next
        End Using
    End Sub

End Module
