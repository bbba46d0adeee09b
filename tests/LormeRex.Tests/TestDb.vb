Imports Mono.Data.Sqlite

''' <summary>
''' Fresh databases made by the program's MakeExtractDB in a temporary folder, with the program's
''' connection strings pointed at them (the state the start leaves behind the licence check).
''' Rows are put in with SQLite directly.
''' </summary>
Public Class TestDb
    ''' <summary>
    ''' A new folder for each instance, so each test works on its own database files.
    ''' </summary>
    Public ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "lrx" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        ' Both databases are extracted into the same folder, and the read and write connection
        ' strings of each database are set to the same file.
        LormeRex.MakeExtractDB("RENBEDORPruef6", Ordner, "RENBEDORPruef6.fgd")
        LormeRex.MakeExtractDB("RENBEDORPruef6User", Ordner, "RENBEDORPruef6User.fgd")
        LormeRex.strSYSDBPfad = Ordner
        LormeRex.strSYSDBUserPfad = Ordner
        LormeRex.strConnectionRead = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Ordner & "\RENBEDORPruef6.fgd"
        LormeRex.strConnectionWrite = LormeRex.strConnectionRead
        LormeRex.strConnectionUserRead = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Ordner & "\RENBEDORPruef6User.fgd"
        LormeRex.strConnectionUserWrite = LormeRex.strConnectionUserRead
        LormeRex.strSYSArbeitsplatz = "PC\tester"
    End Sub

    ''' <summary>Runs sql with positional ? values on the main (User False) or user database.</summary>
    Public Sub Exec(ByVal bolUser As Boolean, ByVal strSQL As String, ParamArray werte As Object())
        ' Each call opens and closes its own connection; the values are added as positional
        ' parameters in the order of the ? placeholders.
        Using cn As New SqliteConnection("Data Source=" & Path.Combine(Ordner, If(bolUser, "RENBEDORPruef6User.fgd", "RENBEDORPruef6.fgd")))
            cn.Open()
            Using cmd As New SqliteCommand(strSQL, cn)
                For Each w In werte
                    cmd.Parameters.Add(New SqliteParameter With {.Value = w})
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Function Query(ByVal bolUser As Boolean, ByVal strSQL As String) As DataTable
        Dim dt As New DataTable
        ' The connection is not opened here; the data adapter's Fill opens a closed connection
        ' itself and closes it again.
        Using cn As New SqliteConnection("Data Source=" & Path.Combine(Ordner, If(bolUser, "RENBEDORPruef6User.fgd", "RENBEDORPruef6.fgd")))
            Using da As New SqliteDataAdapter(strSQL, cn)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    Public Sub AddPruefbuch(ByVal strID As String, ByVal strBezeichnung As String, Optional ByVal bolInaktiv As Boolean = False, Optional ByVal strSchemaBase64 As String = "", Optional ByVal strNamespace As String = "")
        ' The value of bolInaktiv is written to the nAktiv column; LBVIVersion is always "6" and
        ' GueltigAb a fixed date.
        Exec(False, "INSERT INTO staPruefbuch (IDPruefbuch, Bezeichnung, LBVIVersion, ONLVSchema, ONLVSchemaNamespaceUri, GueltigAb, nAktiv) VALUES (?,?,?,?,?,?,?)",
             strID, strBezeichnung, "6", strSchemaBase64, strNamespace, New Date(2020, 1, 1), bolInaktiv)
    End Sub

    Public Sub AddPruefbuchDaten(ByVal strIDBuch As String, ByVal strLG As String, ByVal strULG As String, ByVal strPos As String, ByVal strFPos As String, ByVal strPruefgut As String)
        ' The ID is a new GUID, so rows cannot be named by it; LGULFPos is the concatenation, for
        ' example "01","02","03","" gives "010203", and Pruefart is always "Sichtprüfung".
        Exec(False, "INSERT INTO staPruefbuchDaten (IDPruefbuchDaten, IDPruefbuch, LG, ULG, Pos, FPos, LGULFPos, Pruefgut, Pruefart) VALUES (?,?,?,?,?,?,?,?,?)",
             Guid.NewGuid.ToString, strIDBuch, strLG, strULG, strPos, strFPos, strLG & strULG & strPos & strFPos, strPruefgut, "Sichtprüfung")
    End Sub
End Class
