''' <summary>
''' The comparison of the online Prüfbuch update (behind the licence check), on a database the test
''' fills and a server set built from it, the writing of its result, and the form that runs the update.
''' </summary>
Public Class UpdateAbgleichTests

    ''' <summary>Fills the database and returns a server set equal to it.</summary>
    Private Shared Function Vorbereiten(ByVal db As TestDb) As DataSet
        ' Four books; B_CHG, B_SAME and B_DEL get one row each, B_INA gets none.
        db.AddPruefbuch("B_CHG", "Buch alt")
        db.AddPruefbuch("B_INA", "Buch wird inaktiv")
        db.AddPruefbuch("B_SAME", "Buch gleich")
        db.AddPruefbuch("B_DEL", "Buch entfällt")
        db.AddPruefbuchDaten("B_CHG", "01", "02", "03", "", "Fenster")
        db.AddPruefbuchDaten("B_SAME", "01", "02", "04", "", "Türen")
        db.AddPruefbuchDaten("B_DEL", "01", "02", "05", "", "Dach")

        ' The server set is a copy of the freshly filled tables, so it equals the database until
        ' Aendern changes it.
        Dim ds As New DataSet
        For Each strTabelle In {"staPruefbuch", "staPruefbuchDaten"}
            Dim dt As DataTable = db.Query(False, "SELECT * FROM " & strTabelle)
            dt.TableName = strTabelle
            ds.Tables.Add(dt)
        Next
        Return ds
    End Function

    ''' <summary>"key:flags" per row, N upNeu, D upDelete, A upAenderung, sorted.</summary>
    Private Shared Function Flags(ByVal dt As DataTable, ByVal strSchluessel As String, Optional ByVal namen As Dictionary(Of String, String) = Nothing) As String()
        ' For example a new book with upNeu and upAenderung set gives "B_NEU:N-A"; IDs found in
        ' namen are replaced by their Prüfgut.
        Return dt.Rows.Cast(Of DataRow).Select(Function(r)
                                                   Dim strID As String = CStr(r(strSchluessel))
                                                   If namen IsNot Nothing AndAlso namen.ContainsKey(strID) Then strID = namen(strID)
                                                   Return strID & ":" & If(r("upNeu"), "N", "-") & If(r("upDelete"), "D", "-") & If(r("upAenderung"), "A", "-")
                                               End Function).OrderBy(Function(s) s).ToArray()
    End Function

    <Fact>
    Public Sub AbgleichFlagsNewChangedInactiveAndDroppedBooksAndRows()
        Dim db As New TestDb()
        Dim dsServer As DataSet = Vorbereiten(db)
        ' Detail rows are named by their Prüfgut, as their ids are random.
        Dim namen = dsServer.Tables("staPruefbuchDaten").Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("IDPruefbuchDaten")), Function(r) CStr(r("Pruefgut")))
        Aendern(dsServer)

        Dim dsOut As New DataSet
        ' The comparison answers "YES" when the server set differs from the database.
        Assert.Equal("YES", LormeRex.MakePruefbuchServerClientAbgleich(dsOut, dsServer))

        ' B_SAME is missing because it is unchanged; the dropped B_DEL is flagged D and A, and
        ' B_INA, whose nAktiv changed, only A.
        Assert.Equal({"B_CHG:--A", "B_DEL:-DA", "B_INA:--A", "B_NEU:N-A"}, Flags(dsOut.Tables("staPruefbuch"), "IDPruefbuch"))
        Assert.Equal({"D_NEU:N-A", "Dach:-DA", "Fenster:--A"}, Flags(dsOut.Tables("staPruefbuchDaten"), "IDPruefbuchDaten", namen))
        ' Server values for a changed row, all columns of the database for the writer.
        Assert.Equal("Buch neu benannt", dsOut.Tables("staPruefbuch").Select("IDPruefbuch = 'B_CHG'")(0)("Bezeichnung"))
        ' The output table has all database columns plus three, matching the three flag columns
        ' read by Flags.
        Assert.Equal(db.Query(False, "SELECT * FROM staPruefbuchDaten").Columns.Count + 3, dsOut.Tables("staPruefbuchDaten").Columns.Count)
    End Sub

    ''' <summary>A changed, an inactive, a dropped and a new book, a changed, a dropped and a new row.</summary>
    Private Shared Sub Aendern(ByVal dsServer As DataSet)
        Dim buecher As DataTable = dsServer.Tables("staPruefbuch")
        Dim daten As DataTable = dsServer.Tables("staPruefbuchDaten")
        buecher.Select("IDPruefbuch = 'B_CHG'")(0)("Bezeichnung") = "Buch neu benannt"
        ' B_INA was stored with bolInaktiv False, so setting nAktiv True on the server is a
        ' change.
        buecher.Select("IDPruefbuch = 'B_INA'")(0)("nAktiv") = True
        buecher.Rows.Remove(buecher.Select("IDPruefbuch = 'B_DEL'")(0))
        Dim rowBuch As DataRow = buecher.NewRow()
        rowBuch("IDPruefbuch") = "B_NEU" : rowBuch("Bezeichnung") = "Buch neu" : rowBuch("nAktiv") = False
        buecher.Rows.Add(rowBuch)
        daten.Select("Pruefgut = 'Fenster'")(0)("Pruefart") = "Funktionsprüfung"
        daten.Rows.Remove(daten.Select("Pruefgut = 'Dach'")(0))
        Dim rowDaten As DataRow = daten.NewRow()
        rowDaten("IDPruefbuchDaten") = "D_NEU" : rowDaten("IDPruefbuch") = "B_NEU" : rowDaten("Pruefgut") = "Boden"
        daten.Rows.Add(rowDaten)
    End Sub

    <Fact>
    Public Sub AbgleichOfAnIdenticalServerSetAnswersNo()
        Dim db As New TestDb()
        Dim dsOut As New DataSet
        ' An identical server set answers "NO", and both output tables exist but are empty.
        Assert.Equal("NO", LormeRex.MakePruefbuchServerClientAbgleich(dsOut, Vorbereiten(db)))
        Assert.Equal(0, dsOut.Tables("staPruefbuch").Rows.Count)
        Assert.Equal(0, dsOut.Tables("staPruefbuchDaten").Rows.Count)
    End Sub

    ''' <summary>The rows of a table as text, sorted, for comparing a server table with a local one.</summary>
    Private Shared Function Inhalt(ByVal dt As DataTable) As String()
        ' Each row as "column=value" pairs in column order, with the rows sorted, so row order
        ' does not matter but column order does.
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName & "=" & r(c).ToString()))).OrderBy(Function(s) s).ToArray()
    End Function

    <Fact>
    Public Sub WriteOfTheAbgleichLeavesTheLocalTablesEqualToTheServers()
        Dim db As New TestDb()
        Dim dsServer As DataSet = Vorbereiten(db)
        Aendern(dsServer)
        Dim dsOut As New DataSet
        LormeRex.MakePruefbuchServerClientAbgleich(dsOut, dsServer)

        Using w As New DialogWaechter(), f As New LormeRex.frmLokalWebUpdate(), bgw As New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True}
            ' The writer takes the output set with the form and worker it reports to; an empty
            ' Meldungen means it showed no messages.
            LormeRex.WriteUpdatePruefbuchServerClient(dsOut, f, bgw)
            Assert.Empty(w.Meldungen)
        End Using

        ' Each server table, including its dropped and new rows, must now equal the local table of
        ' the same name.
        For Each dtServer As DataTable In dsServer.Tables
            Assert.Equal(Inhalt(dtServer), Inhalt(db.Query(False, "SELECT * FROM " & dtServer.TableName)))
        Next
    End Sub

    <Fact>
    Public Sub FormWithAutoupdateRunsToItsEndAndLogsTheLicenceRefusal()
        Dim db As New TestDb()
        ' With this key set, the form's update is expected to end with the licence refusal in its
        ' log.
        LormeRex.strSYSAppLizenzkey = "KEY"
        Using w As New DialogWaechter(), f As New LormeRex.frmLokalWebUpdate With {.bolAutoupdate = True}
            f.Show()
            Dim ende As Date = Now.AddSeconds(20)
            ' Waits up to 20 seconds until the worker is idle and the log holds the refusal.
            Do While Now < ende AndAlso (f.BackgroundWorker1.IsBusy OrElse Not f.txtLog.Text.Contains("nicht gültig"))
                DialogWaechter.Warten(50)
            Loop
            Assert.False(f.BackgroundWorker1.IsBusy)
            Assert.Contains("Der Lizenzschlüssel ist nicht gültig.", f.txtLog.Text)
            ' The refusal is only written to the log; no message box is shown.
            Assert.Empty(w.Meldungen)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub OperatingSystemInformationNamesMachineAndUser()
        Dim dt As New DataTable
        ' The filled table needs the Name and Inhalt columns before the call.
        dt.Columns.Add("Name", GetType(String))
        dt.Columns.Add("Inhalt", GetType(String))
        LormeRex.MakeOperatingSystemInformation(dt)
        Assert.Equal(Environment.MachineName, dt.Select("Name = 'Rechner'")(0)("Inhalt"))
        Assert.Contains(Environment.UserName, CStr(dt.Select("Name = 'Benutzer'")(0)("Inhalt")))
    End Sub

End Class
