''' <summary>
''' Loads one test book and its catalog rows from the database through a single read connection,
''' opened with strConnectionRead. GetPruefbuch first reads the header row from staPruefbuch and
''' decodes its stored schema with LoadBase64ToText. It then reads every staPruefbuchDaten row with
''' the same ID into a DataTable. Failures are not thrown. Instead, the error text goes into
''' strMeldung and the partly filled PruefbuchDetail is returned, with the connection closed on each
''' return after it was opened.
''' </summary>
Module modPruefbuchDaten

    Public Function GetPruefbuch(ByVal strIDPruefbuch As String) As PruefbuchDetail

        Dim retGetPruefbuch As PruefbuchDetail
        ' Each field gets a defined default so callers can test the result even when nothing was
        ' found. Date.MinValue stands for an empty date, and an empty IDPruefbuch means no header
        ' row was loaded.
        With retGetPruefbuch
            .IDPruefbuch = ""
            .Bezeichnung = ""
            .LBVIVersion = ""
            .ONLVSchemaBase64 = ""
            .ONLVSchemaText = ""
            .ONLVSchemaNamespaceUri = ""
            .GueltigAb = Date.MinValue
            .GueltigBis = Date.MinValue
            .nAktiv = False
            .dtDaten = Nothing
            .strMeldung = ""
        End With

        Dim cn As OleDb.OleDbConnection
        Try
            cn = New OleDb.OleDbConnection(strConnectionRead)
            ' If opening fails, there is nothing to close, so the defaults are returned with only
            ' the message set.
            cn.Open()
        Catch ex As Exception
            retGetPruefbuch.strMeldung = ex.Message
            Return retGetPruefbuch
        End Try

        'Prüfbuch
        Dim drPruefbuch As DataRow
        Dim dtPruefbuch As New DataTable
        Dim strSQLPruefbuch As Object = ""
        strSQLPruefbuch = "SELECT IDPruefbuch, Bezeichnung, LBVIVersion, ONLVSchema, ONLVSchemaNamespaceUri, GueltigAb, GueltigBis, nAktiv"
        strSQLPruefbuch &= " FROM staPruefbuch"
        ' OleDb binds "?" placeholders by position, not by the "@IDPruefbuch" name, so the order
        ' in which parameters are added is what counts.
        strSQLPruefbuch &= " WHERE IDPruefbuch=?"
        Dim cmdPruefbuch As New OleDb.OleDbCommand(strSQLPruefbuch, cn)
        ' A Nothing ID is sent as an empty string, which simply matches no row.
        cmdPruefbuch.Parameters.AddWithValue("@IDPruefbuch", If(strIDPruefbuch, ""))
        Dim daPruefbuch As OleDb.OleDbDataAdapter
        Try
            daPruefbuch = New OleDb.OleDbDataAdapter(cmdPruefbuch)
            daPruefbuch.Fill(dtPruefbuch)
        Catch ex As Exception
            retGetPruefbuch.strMeldung = ex.Message
            cn.Close()
            cn.Dispose()
            Return retGetPruefbuch
        Finally
            daPruefbuch.Dispose()
            cmdPruefbuch.Dispose()
        End Try
        ' Fields are copied only when exactly one row matches. With zero or duplicate rows, the
        ' defaults stay in place and strMeldung stays empty, yet the catalog query below still
        ' runs.
        If dtPruefbuch.Rows.Count = 1 Then
            drPruefbuch = dtPruefbuch.Rows(0)
            retGetPruefbuch.IDPruefbuch = drPruefbuch("IDPruefbuch")
            If Not IsDBNull(drPruefbuch("Bezeichnung")) Then retGetPruefbuch.Bezeichnung = drPruefbuch("Bezeichnung")
            If Not IsDBNull(drPruefbuch("LBVIVersion")) Then retGetPruefbuch.LBVIVersion = drPruefbuch("LBVIVersion")
            If Not IsDBNull(drPruefbuch("ONLVSchema")) Then
                Dim strBase64 As String = drPruefbuch("ONLVSchema")
                retGetPruefbuch.ONLVSchemaBase64 = strBase64
                ' The raw Base64 and its UTF-8 text are both kept. LoadBase64ToText returns "" for
                ' invalid Base64, so ONLVSchemaText can be empty while ONLVSchemaBase64 is not.
                retGetPruefbuch.ONLVSchemaText = LoadBase64ToText(strBase64)
            End If
            If Not IsDBNull(drPruefbuch("ONLVSchemaNamespaceUri")) Then retGetPruefbuch.ONLVSchemaNamespaceUri = drPruefbuch("ONLVSchemaNamespaceUri")
            If Not IsDBNull(drPruefbuch("GueltigAb")) Then retGetPruefbuch.GueltigAb = drPruefbuch("GueltigAb")
            If Not IsDBNull(drPruefbuch("GueltigBis")) Then retGetPruefbuch.GueltigBis = drPruefbuch("GueltigBis")
            If Not IsDBNull(drPruefbuch("nAktiv")) Then retGetPruefbuch.nAktiv = drPruefbuch("nAktiv")
            retGetPruefbuch.strMeldung = ""
        End If

        'Prüfbuchkataloge
        Dim dtPruefbuchdaten As New DataTable
        Dim strSQLPruefbuchdaten As Object = ""
        strSQLPruefbuchdaten = "SELECT IDPruefbuchDaten, IDPruefbuch, LG, ULG, Pos, FPos, LGULFPos, Zeile, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
        strSQLPruefbuchdaten &= " FROM staPruefbuchDaten"
        strSQLPruefbuchdaten &= " WHERE IDPruefbuch=?"
        ' The sort keeps rows grouped by LG, then ULG, then Pos. Zeile and LGULFPos only order
        ' lines within one position.
        strSQLPruefbuchdaten &= " ORDER BY LG, ULG, Pos, Zeile, LGULFPos"
        Dim cmdPruefbuchdaten As New OleDb.OleDbCommand(strSQLPruefbuchdaten, cn)
        cmdPruefbuchdaten.Parameters.AddWithValue("@IDPruefbuch", If(strIDPruefbuch, ""))
        Dim daPruefbuchdaten As OleDb.OleDbDataAdapter
        Try
            daPruefbuchdaten = New OleDb.OleDbDataAdapter(cmdPruefbuchdaten)
            daPruefbuchdaten.Fill(dtPruefbuchdaten)
        Catch ex As Exception
            ' Header fields already filled are kept, but dtDaten stays Nothing, which tells this
            ' failure apart from an empty catalog.
            retGetPruefbuch.strMeldung = ex.Message
            cn.Close()
            cn.Dispose()
            Return retGetPruefbuch
        Finally
            daPruefbuchdaten.Dispose()
            cmdPruefbuchdaten.Dispose()
        End Try
        ' With no matching rows, this is still an empty table that carries the selected columns.
        retGetPruefbuch.dtDaten = dtPruefbuchdaten

        cn.Close()
        cn.Dispose()

        Return retGetPruefbuch

    End Function

    ''' <summary>
    ''' A value type, so each assignment of the struct copies its fields, while dtDaten still refers
    ''' to the same DataTable.
    ''' </summary>
    Structure PruefbuchDetail
        Dim IDPruefbuch As String
        Dim Bezeichnung As String
        Dim LBVIVersion As String
        Dim ONLVSchemaBase64 As String
        Dim ONLVSchemaText As String
        Dim ONLVSchemaNamespaceUri As String
        Dim GueltigAb As Date
        Dim GueltigBis As Date
        Dim nAktiv As Boolean
        Dim dtDaten As DataTable
        Dim strMeldung As String
    End Structure

End Module
