' Pushes client-side changes from a DataSet into the staPruefbuch and staPruefbuchDaten tables of
' an OLE DB database, reporting progress to a frmLokalWebUpdate through a BackgroundWorker.
' WriteUpdatePruefbuchServerClient opens the shared connection and stores the dataset, form and
' worker in module fields, then calls WritePruefbuch and WritePruefbuchDaten in that order; both
' helpers read those fields, so they must not run before it sets them. For each client row the
' helpers choose insert, delete or update from the upNeu and upDelete flags, load the matching
' server rows into a DataTable, change it, and let an OleDbCommandBuilder generate the SQL for the
' adapter's Update. Each written row is reported through subMeldung, and the worker's
' CancellationPending is checked before each row and between the two tables.
Imports System.Data.OleDb
Imports System.ComponentModel

Module modUpdatePruefbuchServerClientSchreiben

    ''' <summary>
    ''' Shared by both write helpers; opened and finally closed and disposed only by
    ''' WriteUpdatePruefbuchServerClient.
    ''' </summary>
    Private myConnData As OleDbConnection
    ''' <summary>
    ''' Caller's dataset; must contain staPruefbuch and staPruefbuchDaten tables with the selected
    ''' server columns plus the upAenderung, upNeu and upDelete flag columns.
    ''' </summary>
    Private dsUpdate As DataSet
    ''' <summary>
    ''' Target for log and progress-bar text; subMeldung writes into its public fields.
    ''' </summary>
    Private frmAktLokalWebUpdate As frmLokalWebUpdate
    ''' <summary>
    ''' Worker whose CancellationPending is polled and whose ReportProgress tells the form to
    ''' refresh.
    ''' </summary>
    Private bgwAktCopyThread As BackgroundWorker

    ''' <summary>
    ''' Writes staPruefbuch and then staPruefbuchDaten over one connection opened with
    ''' strConnectionWrite. No transaction wraps the steps, so rows already written stay written
    ''' after a cancel or an error. Returns True only when both tables were written without
    ''' a cancel or an error.
    ''' </summary>
    Public Function WriteUpdatePruefbuchServerClient(ByRef dsClientUPDaten As DataSet, ByRef aktFRMLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As BackgroundWorker) As Boolean

        ' If opening fails, the function leaves without assigning its result, so it returns False.
        Try
            myConnData = New OleDbConnection(strConnectionWrite)
            myConnData.Open()
        Catch ex As Exception
            myConnData.Dispose()
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "RENBEDOR Prüfbuch")
            Exit Function
        End Try

        ' A cancel requested before any write also returns False, and nothing has been written
        ' yet.
        If bgwCopyThread.CancellationPending Then
            ' bei Anforderung abbrechen
            myConnData.Dispose()
            Exit Function
        Else
            ' These fields must be set before the helper calls below, because the helpers and
            ' subMeldung reach the dataset, form and worker only through them.
            dsUpdate = dsClientUPDaten
            frmAktLokalWebUpdate = aktFRMLokalWebUpdate
            bgwAktCopyThread = bgwCopyThread

            Try
                ' staPruefbuch goes first because staPruefbuchDaten rows carry an IDPruefbuch
                ' value.
                Call WritePruefbuch()
                ' The helpers leave their loops on cancel without throwing, so this check is what
                ' turns a partial run into a False result.
                If bgwCopyThread.CancellationPending Then
                    ' bei Anforderung abbrechen
                    myConnData.Dispose()
                    Exit Function
                End If

                Call WritePruefbuchDaten()
                If bgwCopyThread.CancellationPending Then
                    ' bei Anforderung abbrechen
                    myConnData.Dispose()
                    Exit Function
                End If

                ' Close may be called again on a closed OleDbConnection without error, so the
                ' success path still reaches the Close and Dispose below.
                myConnData.Close()
                WriteUpdatePruefbuchServerClient = True

            Catch ex As Exception
                ' Exceptions from the helpers, such as a failed adapter Update or a column missing
                ' in the client row, land here; the result stays False.
                Call subMeldung("Fehler Datenschreiben")
                MsgBox(ex.Message)
            End Try

            myConnData.Close()
            myConnData.Dispose()
        End If

    End Function
    ''' <summary>
    ''' Prepends a timestamped line so the newest message is at the top of the log, sets the detail
    ''' label text, then calls ReportProgress(0) so the form's ProgressChanged handler can show
    ''' both; ReportProgress requires the worker to allow progress reporting.
    ''' </summary>
    Private Sub subMeldung(ByVal strMeldung As String)
        frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " " & strMeldung & vbNewLine & frmAktLokalWebUpdate.strCopyTxtLogText
        frmAktLokalWebUpdate.strCopyPgbDetailText = strMeldung
        Application.DoEvents()
        bgwAktCopyThread.ReportProgress(0)
    End Sub

    ''' <summary>
    ''' Visits every client staPruefbuch row: upNeu rows are inserted, other rows are looked up on
    ''' the server by IDPruefbuch and then deleted when upDelete is set or overwritten column by
    ''' column otherwise.
    ''' </summary>
    Private Function WritePruefbuch() As String

        ' alle gesetzten Veränderungen oder Löschungen in Pruefbuch
        ' oder Anlegung neuer Prüfbücher übernehmen
        Dim dtWrite As DataTable = New DataTable
        Dim cmdAccess As OleDbCommand
        Dim adpAccess As OleDbDataAdapter
        Dim strSQL As String
        Dim cmdAccessUpdate As OleDbCommandBuilder
        Dim dcUpdateData As DataColumn
        Dim rowNeu As DataRow
        Dim rowClient As DataRow
        Dim icount As Long
        Dim rowArray() As DataRow

        ' Used only for its Length as the progress maximum; the loop below visits all rows, not
        ' just those with upAenderung set.
        rowArray = dsUpdate.Tables("staPruefbuch").Select("upAenderung = True")

        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = rowArray.Length

        icount = 0
        Call subMeldung("Prüfbücher werden überprüft")

        ' One round trip per client row: a Fill, then an Update on a freshly built adapter.
        For Each rowClient In dsUpdate.Tables("staPruefbuch").Rows
            If bgwAktCopyThread.CancellationPending Then
                ' bei Anforderung Schleife verlassen
                Exit For
            End If

            ' für jede Zeile ein Neue Zeile in der Tabelle anlegen
            ' mit Daten füllen und erst dann aktualisieren
            If rowClient.Item("upNeu") = True Then
                ' For an insert the whole server table is loaded only so dtWrite gets the right
                ' columns for NewRow.
                Try
                    ' oben DataSet füllen
                    strSQL = "SELECT IDPruefbuch, AppLizenznummer, Bezeichnung, LBVIVersion, ONLVSchema, ONLVSchemaNamespaceUri, GueltigAb, GueltigBis, nAktiv, Aenderung, AenderungVon"
                    strSQL = strSQL & " FROM staPruefbuch"

                    cmdAccess = New OleDbCommand(strSQL, myConnData)

                    ' dtWrite is rebuilt for each row, so rows from the previous iteration are
                    ' never sent again.
                    dtWrite.Dispose()
                    dtWrite = New DataTable
                    adpAccess = New OleDbDataAdapter(cmdAccess)
                    ' Fill accepts the loaded rows, so they stay Unchanged and Update below sends
                    ' none of them.
                    Call adpAccess.Fill(dtWrite)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "RENBEDOR Prüfbuch")
                Finally
                    adpAccess.Dispose()
                    cmdAccess.Dispose()
                End Try

                ' Each server column is copied by name from the client row; a column missing in
                ' the client table throws and ends the whole write in the caller's Catch.
                rowNeu = dtWrite.NewRow
                rowNeu.BeginEdit()

                For Each dcUpdateData In dtWrite.Columns
                    rowNeu(dcUpdateData.ColumnName) = rowClient.Item(dcUpdateData.ColumnName)
                Next

                rowNeu.EndEdit()

                ' The new row is Added, so it is the only row Update turns into an INSERT.
                dtWrite.Rows.Add(rowNeu)

                ' die Tabelle updaten
                strSQL = "SELECT IDPruefbuch, AppLizenznummer, Bezeichnung, LBVIVersion, ONLVSchema, ONLVSchemaNamespaceUri, GueltigAb, GueltigBis, nAktiv, Aenderung, AenderungVon"
                strSQL = strSQL & " FROM staPruefbuch"
                ' The command builder derives INSERT, UPDATE and DELETE from this SELECT; it needs
                ' the table's key among the selected columns to build UPDATE and DELETE.
                adpAccess = New OleDbDataAdapter(strSQL, myConnData)
                cmdAccessUpdate = New OleDbCommandBuilder(adpAccess)
                adpAccess.InsertCommand = cmdAccessUpdate.GetInsertCommand()
                adpAccess.UpdateCommand = cmdAccessUpdate.GetUpdateCommand()

                ' Only rows whose RowState is Added, Modified or Deleted are sent.
                adpAccess.Update(dtWrite)
                dtWrite.AcceptChanges()

                cmdAccessUpdate.Dispose()
                adpAccess.Dispose()

                ' Counts only rows actually written; client rows without a server match are not
                ' counted.
                icount = icount + 1
                frmAktLokalWebUpdate.intCopyPgbDetailValue = icount
                Call subMeldung("Prüfbuch " & rowClient.Item("Bezeichnung") & " hinzugefügt")

            Else
                ' die gesetzten Felder auf Löschen prüfen
                ' wenn ja dann löschen
                Try
                    ' oben DataSet füllen
                    strSQL = "SELECT IDPruefbuch, AppLizenznummer, Bezeichnung, LBVIVersion, ONLVSchema, ONLVSchemaNamespaceUri, GueltigAb, GueltigBis, nAktiv, Aenderung, AenderungVon"
                    strSQL = strSQL & " FROM staPruefbuch"
                    ' OleDb uses positional ? placeholders, so the parameter name below is not
                    ' matched and only its order counts.
                    strSQL = strSQL & " WHERE IDPruefbuch = ?"

                    cmdAccess = New OleDbCommand(strSQL, myConnData)
                    cmdAccess.Parameters.AddWithValue("@IDPruefbuch", rowClient.Item("IDPruefbuch"))

                    dtWrite.Dispose()
                    dtWrite = New DataTable
                    adpAccess = New OleDbDataAdapter(cmdAccess)
                    Call adpAccess.Fill(dtWrite)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "RENBEDOR Prüfbuch")
                Finally
                    adpAccess.Dispose()
                    cmdAccess.Dispose()
                End Try

                ' With no server row for this IDPruefbuch nothing is written and no message is
                ' logged; a changed row that is not flagged upNeu is not inserted.
                If dtWrite.Rows.Count > 0 Then
                    ' upDelete is read only here, so a row flagged both upNeu and upDelete takes
                    ' the insert branch above and is not deleted.
                    If rowClient.Item("upDelete") = True Then
                        ' die Zeile löschen
                        rowNeu = dtWrite.Rows.Item(0)
                        ' Delete only marks the row Deleted; the DELETE statement is issued by
                        ' Update below.
                        rowNeu.Delete()

                        ' die Tabelle updaten
                        strSQL = "SELECT IDPruefbuch, AppLizenznummer, Bezeichnung, LBVIVersion, ONLVSchema, ONLVSchemaNamespaceUri, GueltigAb, GueltigBis, nAktiv, Aenderung, AenderungVon"
                        strSQL = strSQL & " FROM staPruefbuch"
                        adpAccess = New OleDbDataAdapter(strSQL, myConnData)
                        cmdAccessUpdate = New OleDbCommandBuilder(adpAccess)
                        ' No DeleteCommand is assigned; the builder supplies it on demand when
                        ' Update meets the Deleted row.
                        adpAccess.InsertCommand = cmdAccessUpdate.GetInsertCommand()
                        adpAccess.UpdateCommand = cmdAccessUpdate.GetUpdateCommand()
                        adpAccess.Update(dtWrite)
                        dtWrite.AcceptChanges()

                        cmdAccessUpdate.Dispose()
                        adpAccess.Dispose()

                        icount = icount + 1
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = icount
                        Call subMeldung("Prüfbuch " & rowClient.Item("Bezeichnung") & " gelöscht")

                    Else
                        ' die Zeile ändern
                        rowNeu = dtWrite.Rows.Item(0)
                        ' All selected columns are overwritten, including IDPruefbuch with the
                        ' same value it was looked up by.
                        rowNeu.BeginEdit()

                        For Each dcUpdateData In dtWrite.Columns
                            rowNeu(dcUpdateData.ColumnName) = rowClient.Item(dcUpdateData.ColumnName)
                        Next

                        rowNeu.EndEdit()

                        ' die Tabelle updaten
                        strSQL = "SELECT IDPruefbuch, AppLizenznummer, Bezeichnung, LBVIVersion, ONLVSchema, ONLVSchemaNamespaceUri, GueltigAb, GueltigBis, nAktiv, Aenderung, AenderungVon"
                        strSQL = strSQL & " FROM staPruefbuch"
                        adpAccess = New OleDbDataAdapter(strSQL, myConnData)
                        cmdAccessUpdate = New OleDbCommandBuilder(adpAccess)
                        adpAccess.InsertCommand = cmdAccessUpdate.GetInsertCommand()
                        adpAccess.UpdateCommand = cmdAccessUpdate.GetUpdateCommand()
                        ' The generated UPDATE finds the row by the values just read, so a change
                        ' made on the server between Fill and Update raises a
                        ' DBConcurrencyException that reaches the caller's Catch.
                        adpAccess.Update(dtWrite)
                        dtWrite.AcceptChanges()

                        cmdAccessUpdate.Dispose()
                        adpAccess.Dispose()

                        icount = icount + 1
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = icount
                        Call subMeldung("Prüfbuch " & rowClient.Item("Bezeichnung") & " geändert")

                    End If

                End If

            End If
        Next

    End Function

    ''' <summary>
    ''' Same insert, delete and update pattern as WritePruefbuch, applied to staPruefbuchDaten and
    ''' keyed by IDPruefbuchDaten.
    ''' </summary>
    Private Function WritePruefbuchDaten() As String

        ' alle gesetzten Veränderungen oder Löschungen in Pruefbuchdaten
        ' oder Anlegung neuer Zeilen in Pruefbuchdaten übernehmen
        Dim dtWrite As DataTable = New DataTable
        Dim cmdAccess As OleDbCommand
        Dim adpAccess As OleDbDataAdapter
        Dim strSQL As String
        Dim cmdAccessUpdate As OleDbCommandBuilder
        Dim dcUpdateData As DataColumn
        Dim rowNeu As DataRow
        Dim rowClient As DataRow
        Dim icount As Long
        Dim rowArray() As DataRow

        ' As in WritePruefbuch, this count sets only the progress maximum; the loop visits every
        ' row.
        rowArray = dsUpdate.Tables("staPruefbuchDaten").Select("upAenderung = True")

        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        ' The detail progress bar is reset here, so the form shows the count for the second table
        ' only.
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = rowArray.Length

        icount = 0
        Call subMeldung("Prüfbücher Daten werden überprüft")

        For Each rowClient In dsUpdate.Tables("staPruefbuchDaten").Rows
            ' A cancel here ends the loop quietly; WriteUpdatePruefbuchServerClient sees the flag
            ' next and returns False, with earlier rows already written.
            If bgwAktCopyThread.CancellationPending Then
                ' bei Anforderung Schleife verlassen
                Exit For
            End If

            ' für jede Zeile ein Neue Zeile in der Tabelle anlegen
            ' mit Daten füllen und erst dann aktualisieren
            If rowClient.Item("upNeu") = True Then
                Try
                    ' erst einmal die DataTable füllen, damit die Spaltenstruktur stimmt
                    strSQL = "SELECT IDPruefbuchDaten, IDPruefbuch, LG, ULG, Pos, FPos, LGULFPos, Zeile, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
                    strSQL = strSQL & " FROM staPruefbuchDaten"

                    cmdAccess = New OleDbCommand(strSQL, myConnData)

                    dtWrite.Dispose()
                    dtWrite = New DataTable
                    adpAccess = New OleDbDataAdapter(cmdAccess)
                    ' The whole staPruefbuchDaten table is loaded to get the column layout for the
                    ' new row; the loaded rows stay Unchanged.
                    Call adpAccess.Fill(dtWrite)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "RENBEDOR Prüfbuch")
                Finally
                    adpAccess.Dispose()
                    cmdAccess.Dispose()
                End Try

                rowNeu = dtWrite.NewRow
                rowNeu.BeginEdit()

                For Each dcUpdateData In dtWrite.Columns
                    ' Every server column, including IDPruefbuchDaten, is taken from the client
                    ' row, so the client supplies the key of the inserted row.
                    rowNeu(dcUpdateData.ColumnName) = rowClient.Item(dcUpdateData.ColumnName)
                Next

                rowNeu.EndEdit()

                dtWrite.Rows.Add(rowNeu)

                ' die Tabelle updaten
                strSQL = "SELECT IDPruefbuchDaten, IDPruefbuch, LG, ULG, Pos, FPos, LGULFPos, Zeile, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
                strSQL = strSQL & " FROM staPruefbuchDaten"
                adpAccess = New OleDbDataAdapter(strSQL, myConnData)
                cmdAccessUpdate = New OleDbCommandBuilder(adpAccess)
                adpAccess.InsertCommand = cmdAccessUpdate.GetInsertCommand()
                adpAccess.UpdateCommand = cmdAccessUpdate.GetUpdateCommand()

                ' Sends only the one Added row as an INSERT.
                adpAccess.Update(dtWrite)
                dtWrite.AcceptChanges()

                cmdAccessUpdate.Dispose()
                adpAccess.Dispose()

                icount = icount + 1
                frmAktLokalWebUpdate.intCopyPgbDetailValue = icount
                ' Log lines for this table show IDPruefbuchDaten because the selected columns
                ' include no name such as Bezeichnung.
                Call subMeldung("Prüfbuch Daten " & rowClient.Item("IDPruefbuchDaten") & " hinzugefügt")

            Else
                ' die gesetzten Felder auf Löschen prüfen
                ' wenn ja dann löschen
                Try
                    ' erst einmal die DataTable füllen, damit die Spaltenstruktur stimmt
                    strSQL = "SELECT IDPruefbuchDaten, IDPruefbuch, LG, ULG, Pos, FPos, LGULFPos, Zeile, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
                    strSQL = strSQL & " FROM staPruefbuchDaten"
                    ' One positional ? placeholder, filled by the single parameter added next.
                    strSQL = strSQL & " WHERE IDPruefbuchDaten = ?"

                    cmdAccess = New OleDbCommand(strSQL, myConnData)
                    cmdAccess.Parameters.AddWithValue("@IDPruefbuchDaten", rowClient.Item("IDPruefbuchDaten"))

                    dtWrite.Dispose()
                    dtWrite = New DataTable
                    adpAccess = New OleDbDataAdapter(cmdAccess)
                    Call adpAccess.Fill(dtWrite)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "RENBEDOR Prüfbuch")
                Finally
                    adpAccess.Dispose()
                    cmdAccess.Dispose()
                End Try

                ' No server row with this key means nothing is written or logged for this client
                ' row.
                If dtWrite.Rows.Count > 0 Then
                    If rowClient.Item("upDelete") = True Then
                        ' die Zeile löschen
                        rowNeu = dtWrite.Rows.Item(0)
                        ' Marked Deleted here; the builder generates the DELETE when Update runs.
                        rowNeu.Delete()

                        ' die Tabelle updaten
                        strSQL = "SELECT IDPruefbuchDaten, IDPruefbuch, LG, ULG, Pos, FPos, LGULFPos, Zeile, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
                        strSQL = strSQL & " FROM staPruefbuchDaten"
                        adpAccess = New OleDbDataAdapter(strSQL, myConnData)
                        cmdAccessUpdate = New OleDbCommandBuilder(adpAccess)
                        adpAccess.InsertCommand = cmdAccessUpdate.GetInsertCommand()
                        adpAccess.UpdateCommand = cmdAccessUpdate.GetUpdateCommand()

                        adpAccess.Update(dtWrite)
                        dtWrite.AcceptChanges()

                        cmdAccessUpdate.Dispose()
                        adpAccess.Dispose()

                        icount = icount + 1
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = icount
                        Call subMeldung("Prüfbuch Daten " & rowClient.Item("IDPruefbuchDaten") & " gelöscht")

                    Else
                        ' die Zeile ändern
                        rowNeu = dtWrite.Rows.Item(0)
                        rowNeu.BeginEdit()

                        For Each dcUpdateData In dtWrite.Columns
                            ' Copies every selected column from the client row; the key is
                            ' unchanged, so the row stays the one that was read.
                            rowNeu(dcUpdateData.ColumnName) = rowClient.Item(dcUpdateData.ColumnName)
                        Next

                        rowNeu.EndEdit()

                        ' die Tabelle updaten
                        strSQL = "SELECT IDPruefbuchDaten, IDPruefbuch, LG, ULG, Pos, FPos, LGULFPos, Zeile, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
                        strSQL = strSQL & " FROM staPruefbuchDaten"
                        adpAccess = New OleDbDataAdapter(strSQL, myConnData)
                        cmdAccessUpdate = New OleDbCommandBuilder(adpAccess)
                        adpAccess.InsertCommand = cmdAccessUpdate.GetInsertCommand()
                        adpAccess.UpdateCommand = cmdAccessUpdate.GetUpdateCommand()

                        ' A row whose values all match the server still counts as Modified after
                        ' the copy and is sent as an UPDATE.
                        adpAccess.Update(dtWrite)
                        dtWrite.AcceptChanges()

                        cmdAccessUpdate.Dispose()
                        adpAccess.Dispose()

                        icount = icount + 1
                        ' The count rises only for written rows, so it can stay below the progress
                        ' maximum when rows are skipped.
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = icount
                        Call subMeldung("Prüfbuch Daten " & rowClient.Item("IDPruefbuchDaten") & " geändert")

                    End If

                End If

            End If
        Next

    End Function

End Module
