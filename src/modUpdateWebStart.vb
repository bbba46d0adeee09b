' Runs the web update of a single-user licence from a BackgroundWorker. UpdateWebStart checks that
' the local database can be opened and that the stored licence fits this machine.
' GetWebdatenPruefbuch then opens a session with the RENBEDOR server, fetches server data,
' compares it with local data and writes any differences. Both methods report progress by writing
' into fields of the passed frmLokalWebUpdate and calling ReportProgress(0), so the form carries
' the shared state between worker and UI. Log entries are prepended, so strCopyTxtLogText reads
' newest first.
Option Explicit On
Imports System.Data.OleDb
Module modUpdateWebStart
    ''' <summary>
    ''' Result of GetWebdatenPruefbuch. The caller reads only bolNeueDaten, which is set True only
    ''' in the branch that writes updates.
    ''' </summary>
    Private Structure Aktivierung
        Public bolNeueDaten As Boolean
        Public strMeldung As String
    End Structure

    ''' <summary>
    ''' Returns False when the database cannot be opened or a cancellation is pending before the
    ''' licence check; otherwise it returns True, even when the licence is rejected, because
    ''' rejections are only logged. bolNeueDaten is an output telling the caller whether new data
    ''' was written. It is reset only after the database check, so on that early exit it keeps the
    ''' caller's value.
    ''' </summary>
    Public Function UpdateWebStart(ByRef frmAktLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As System.ComponentModel.BackgroundWorker, ByRef bolNeueDaten As Boolean) As Boolean
        Dim bolReturn As Boolean = False

        'Variablen deklarieren
        Dim connReturn As OleDbConnection
        ' The connection is opened only to prove the database is reachable and is closed again
        ' right after without being used.
        Try
            'Verbindung zur Datenbank aufnehmen
            connReturn = New OleDbConnection(strConnectionRead)
            'Datenbank öffnen
            connReturn.Open()
        Catch ex As Exception
            ' On failure the error is shown and bolCopyFehler marks the run as failed for the
            ' form; the function then returns its default False.
            MsgBox(ex.Message)
            frmAktLokalWebUpdate.bolCopyFehler = True
            Exit Function
        End Try

        bolNeueDaten = False

        connReturn.Close()
        connReturn.Dispose()

        ' The machine ID is refreshed into the shared strSYSMachineID before the licence's
        ' hardware number is compared with it.
        strSYSMachineID = GetMachineID()

        Dim tmpAppLizenz As AppLizenzDetail
        Dim bolFehler As Boolean

        ' Returning here on a pending cancellation gives False and skips the licence check and the
        ' server exchange.
        If bgwCopyThread.CancellationPending = True Then
            Exit Function
        End If

        bolFehler = False

        tmpAppLizenz = GetAppLizenzGesamtDetail(strSYSAppKunde, strSYSAppOrt, strSYSAppLizenzkey, strSYSAppRegistrierkey, strSYSAppFreischaltkey)

        ' Each condition must hold in turn: no message, a valid licence, licence type 1 to 4,
        ' application number 9 or 10, and a hardware number equal to this machine's ID. A message
        ' is logged as given; the three type-related failures share one log text, and a hardware
        ' mismatch has its own.
        If tmpAppLizenz.strMeldung = "" Then
            If tmpAppLizenz.bolGueltig = True Then
                If tmpAppLizenz.intLizenzart = 1 Or tmpAppLizenz.intLizenzart = 2 Or tmpAppLizenz.intLizenzart = 3 Or tmpAppLizenz.intLizenzart = 4 Then
                    If tmpAppLizenz.intApplicationnummer = 9 Or tmpAppLizenz.intApplicationnummer = 10 Then
                        ' CLng needs strSYSMachineID to hold a whole number; for example "12345"
                        ' compares equal to an intHDNrGesamt of 12345.
                        If tmpAppLizenz.intHDNrGesamt = CLng(strSYSMachineID) Then

                            ' The new entry and a blank line go in front of the existing log text,
                            ' keeping the newest entry on top. ReportProgress(0) then signals the
                            ' form to pick up the changed fields; the percentage itself is always
                            ' 0 and carries nothing.
                            frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Update der Einzelbezugs-Lizenz: " & strSYSAppLizenzkey & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                            bgwCopyThread.ReportProgress(0)
                            Application.DoEvents()

                            ' The server exchange receives the same stored licence values plus the
                            ' machine ID. Only a True bolNeueDaten is copied back, so a False
                            ' result leaves the earlier reset in place.
                            Dim tmpAkt As Aktivierung = GetWebdatenPruefbuch(frmAktLokalWebUpdate, bgwCopyThread, strSYSMachineID, strSYSAppKunde, strSYSAppOrt, strSYSAppLizenzkey, strSYSAppRegistrierkey, strSYSAppFreischaltkey)
                            'Rückgabe an Update Form übergeben
                            If tmpAkt.bolNeueDaten = True Then
                                bolNeueDaten = True
                            End If

                            frmAktLokalWebUpdate.strCopyTxtLogText = vbCrLf & Now & " Ende Update der Einzelbezugs-Lizenz: " & strSYSAppLizenzkey & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                            bgwCopyThread.ReportProgress(0)
                            Application.DoEvents()
                        Else
                            frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Rechner nicht mit Lizenz konform" & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                            bgwCopyThread.ReportProgress(0)
                            Application.DoEvents()
                        End If
                    Else
                        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Lizenzart ungültig" & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                        bgwCopyThread.ReportProgress(0)
                        Application.DoEvents()
                    End If
                Else
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Lizenzart ungültig" & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    bgwCopyThread.ReportProgress(0)
                    Application.DoEvents()
                End If
            Else
                frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Lizenzart ungültig" & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                bgwCopyThread.ReportProgress(0)
                Application.DoEvents()
            End If
        Else
            frmAktLokalWebUpdate.strCopyTxtLogText = Now & " " & tmpAppLizenz.strMeldung & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
            bgwCopyThread.ReportProgress(0)
            Application.DoEvents()
        End If

        ' Reached after every licence outcome, so True means only that the check ran, not that
        ' data was updated.
        bolReturn = True

        UpdateWebStart = bolReturn
    End Function

    ''' <summary>
    ''' Runs one server session: validate access, compare the required software version, recheck the
    ''' licence on the server, download data, compare it locally and write the differences. Exits
    ''' after UpdateStart report an outcome with UpdateEnde: JA when updates were written, LEER when
    ''' none were found, NEIN on a version demand, server message or error, ABBRUCH on cancellation.
    ''' The overall progress value goes 1 connecting, 2 fetching, 3 comparing, 4 writing, and 5 for
    ''' any ending.
    ''' </summary>
    Private Function GetWebdatenPruefbuch(ByRef frmAktLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As System.ComponentModel.BackgroundWorker, _
                                               ByVal strLocalMachineID As String, ByVal strLocalName As String, ByVal strLocalOrt As String, _
                                               ByVal strLocalLizenzkey As String, ByVal strLocalRegistrierkey As String, ByVal strLocalFreischaltkey As String) As Aktivierung
        'Neue Updates holen
        Dim tmpAkt As New Aktivierung
        ' Returned value; bolNeueDaten stays at its default False unless the write branch sets it.
        Dim tmpAktReturn As New Aktivierung

        ' Stays empty and is passed as the ident number to UpdateServerDaten.
        Dim strIdentnummer As String = ""

        Dim strName As String
        Dim strOrt As String
        Dim strLizenzkey As String
        Dim strRegistrierkey As String
        Dim strFreischaltkey As String
        Dim strMachineID As String

        Dim tmpAppLizenz As CheckAppLizenzDetail
        Dim dblUpdateVersion2 As Double
        Dim tmpUpdate As UpdateWebDetail

        Dim dsServerDaten As DataSet

        Dim strServerUpdate As String = ""

        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Updateabfrage wird gestartet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText

        strName = strLocalName
        strOrt = strLocalOrt
        strLizenzkey = strLocalLizenzkey
        strRegistrierkey = strLocalRegistrierkey
        strFreischaltkey = strLocalFreischaltkey
        strMachineID = strLocalMachineID

        Dim strZugriffID As String = ""

        Try
            ' Server client used by every step; it is disposed in the inner Finally.
            Dim dfrMP As RENBEDORPruefbuch
            Dim clientInfoDS As DataSet
            Dim clientInfoTable As DataTable
            '******************************************************************************
            'Zugriff Validieren
            Try
                frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Verbindung mit dem RENBEDOR Server wird aufgenommen" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Verbindung mit dem RENBEDOR Server wird aufgenommen"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 1
                bgwCopyThread.ReportProgress(0)
                Application.DoEvents()

                dfrMP = New RENBEDORPruefbuch
                Dim rueckAntwort As UpdateWebServStart

                ' Client information goes as a one-table DataSet with string columns Name and
                ' Inhalt, filled by MakeOperatingSystemInformation before it is sent with
                ' UpdateStart.
                clientInfoDS = New DataSet
                clientInfoDS.Tables.Add("ClientInfo")
                clientInfoDS.Tables("ClientInfo").Columns.Add("Name", System.Type.GetType("System.String"))
                clientInfoDS.Tables("ClientInfo").Columns.Add("Inhalt", System.Type.GetType("System.String"))
                clientInfoTable = clientInfoDS.Tables("ClientInfo")

                MakeOperatingSystemInformation(clientInfoTable)

                rueckAntwort = dfrMP.UpdateStart(strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, clientInfoDS)
                ' strIntern serves as the session ID; every later UpdateEnde call passes it back,
                ' so UpdateStart has to come first.
                strZugriffID = rueckAntwort.strIntern
                clientInfoDS.Dispose()

                ' CheckSoftware(8) returns the version the server asks for; 0 or less skips the
                ' comparison. For example, 2.5 from the server against a local dblSoftwareVersion
                ' of 2.4 ends the run with NEIN, while 2.4 against 2.4 continues.
                dblUpdateVersion2 = dfrMP.CheckSoftware(8)

                If dblUpdateVersion2 > 0 Then
                    If dblUpdateVersion2 > dblSoftwareVersion Then
                        ' strServerUpdate holds the new entry followed by the whole log, and this
                        ' same text is sent encrypted with UpdateEnde.
                        strServerUpdate = Now & " Es wird eine neue Softwareversion benötigt!" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyTxtLogText = strServerUpdate

                        frmAktLokalWebUpdate.strCopyPgbGesamtText = "Es wird eine neue Softwareversion benötigt!"
                        frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                        frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0

                        dfrMP.UpdateEnde(strZugriffID, strClientInfoEncrypt("NEIN"), strClientInfoEncrypt(strServerUpdate))

                        bgwCopyThread.ReportProgress(0)
                        Application.DoEvents()

                        dfrMP.Dispose()
                        ' Exit Try leaves the inner Try, so its Finally still runs and the result
                        ' returned keeps bolNeueDaten False.
                        Exit Try
                    End If
                End If

                ' Cancellation is checked between server calls; each check reports ABBRUCH and
                ' leaves through Exit Try, skipping the remaining steps.
                If bgwCopyThread.CancellationPending = True Then
                    strServerUpdate = Now & " Abbruch" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    dfrMP.UpdateEnde(strZugriffID, strClientInfoEncrypt("ABBRUCH"), strClientInfoEncrypt(strServerUpdate))
                    Exit Try
                End If

                ' The licence is checked again on the server, and its datStichdatum is used below
                ' to request the data.
                tmpAppLizenz = dfrMP.CheckAppLizenz(strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)

                If tmpAppLizenz.strMeldung <> "" Then
                    strServerUpdate = Now & " Serverabfrage wurde mit der Meldung" & vbCrLf & vbCrLf & tmpAppLizenz.strMeldung & vbCrLf & vbCrLf & "beendet!" & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyTxtLogText = strServerUpdate

                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Serverabfrage wurde mit einer Meldung beendet (siehe Details)!"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                    frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0

                    dfrMP.UpdateEnde(strZugriffID, strClientInfoEncrypt("NEIN"), strClientInfoEncrypt(strServerUpdate))

                    bgwCopyThread.ReportProgress(0)
                    Application.DoEvents()
                Else
                    'Fortsetzen

                    '*****************************************************************************************************************
                    '*****************************************************************************************************************

                    frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Serverabfrage wird gestartet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Updates werden abgeholt" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText

                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden abgeholt"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 2
                    bgwCopyThread.ReportProgress(0)
                    Application.DoEvents()

                    '******************************************************************************
                    'UpdateServerDaten()
                    tmpUpdate = dfrMP.UpdateServerDaten(strIdentnummer, tmpAppLizenz.datStichdatum, tmpAppLizenz.datStichdatum, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)

                    ' tmpUpdate came from UpdateServerDaten, called with the empty ident number
                    ' and the server licence's datStichdatum for both date arguments. Cancellation
                    ' is checked before its result is used.
                    If bgwCopyThread.CancellationPending = True Then
                        strServerUpdate = Now & " Abbruch" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                        dfrMP.UpdateEnde(strZugriffID, strClientInfoEncrypt("ABBRUCH"), strClientInfoEncrypt(strServerUpdate))
                        Exit Try
                    End If

                    bgwCopyThread.ReportProgress(0)
                    Application.DoEvents()

                    ' A server message means the downloaded data is not used and the run ends with
                    ' NEIN.
                    If tmpUpdate.strMeldung <> "" Then
                        strServerUpdate = Now & " Serverabfrage wurde mit der Meldung" & vbCrLf & vbCrLf & tmpUpdate.strMeldung & vbCrLf & vbCrLf & _
                        "beendet!" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyTxtLogText = strServerUpdate

                        frmAktLokalWebUpdate.strCopyPgbGesamtText = "Serverabfrage wurde mit einer Meldung beendet (siehe Details)!"
                        frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                        frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0

                        dfrMP.UpdateEnde(strZugriffID, strClientInfoEncrypt("NEIN"), strClientInfoEncrypt(strServerUpdate))

                        bgwCopyThread.ReportProgress(0)
                        Application.DoEvents()
                    Else
                        'Fortsetzen
                        dsServerDaten = tmpUpdate.dsServerDaten

                        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Lokaler Datenabgleich wurde gestartet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText

                        frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden abgeglichen"
                        frmAktLokalWebUpdate.intCopyPgbGesamtValue = 3
                        bgwCopyThread.ReportProgress(0)
                        Application.DoEvents()

                        ' MakePruefbuchServerClientAbgleich fills dsMakeAbgleichData from the
                        ' server data and returns a string; only "YES" leads to writing, and any
                        ' other value is treated as no updates.
                        Dim dsMakeAbgleichData As New DataSet
                        Dim strMakeAbgleichReturn As String

                        strMakeAbgleichReturn = MakePruefbuchServerClientAbgleich(dsMakeAbgleichData, dsServerDaten)

                        If strMakeAbgleichReturn = "YES" Then

                            frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Es sind Updates verfügbar" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                            frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Updates werden geschrieben" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText

                            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden geschrieben, Download von Dateien wird durchgeführt"
                            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 4

                            bgwCopyThread.ReportProgress(0)
                            Application.DoEvents()

                            ' WriteUpdatePruefbuchServerClient also receives the form and the
                            ' worker, so it can report its own progress through them while
                            ' writing.
                            WriteUpdatePruefbuchServerClient(dsMakeAbgleichData, frmAktLokalWebUpdate, bgwCopyThread)

                            frmAktLokalWebUpdate.strCopyTxtLogText = frmAktLokalWebUpdate.strCopyTxtLogText

                            bgwCopyThread.ReportProgress(0)
                            Application.DoEvents()

                            ' Only this branch marks new data, which UpdateWebStart passes on to
                            ' its caller.
                            tmpAktReturn.bolNeueDaten = True

                            strServerUpdate = Now & " Updatevorgang beendet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                            frmAktLokalWebUpdate.strCopyTxtLogText = strServerUpdate

                            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Updatevorgang beendet"
                            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                            frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0

                            dfrMP.UpdateEnde(strZugriffID, strClientInfoEncrypt("JA"), strClientInfoEncrypt(strServerUpdate))

                            bgwCopyThread.ReportProgress(0)
                            Application.DoEvents()

                        Else

                            strServerUpdate = Now & " Es wurden keine Updates gefunden" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText

                            frmAktLokalWebUpdate.strCopyTxtLogText = strServerUpdate

                            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Updatevorgang beendet"
                            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                            frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0

                            ' LEER reports a finished session in which nothing was written.
                            dfrMP.UpdateEnde(strZugriffID, strClientInfoEncrypt("LEER"), strClientInfoEncrypt(strServerUpdate))

                            bgwCopyThread.ReportProgress(0)
                            Application.DoEvents()

                            tmpAktReturn.bolNeueDaten = False

                        End If

                        ' The compare DataSet is disposed after both the write and the no-update
                        ' branch.
                        dsMakeAbgleichData.Dispose()
                    End If
                End If

                '*****************************************************************************************************************
                '*****************************************************************************************************************

                If bgwCopyThread.CancellationPending = True Then
                    ' This last check runs after a JA, LEER or NEIN report may already have been
                    ' sent, so a cancellation requested during the exchange adds an ABBRUCH report
                    ' for the same session.
                    strServerUpdate = Now & " Abbruch" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    dfrMP.UpdateEnde(strZugriffID, strClientInfoEncrypt("ABBRUCH"), strClientInfoEncrypt(strServerUpdate))
                    Exit Try
                End If

            Catch ex As Exception
                ' Any exception in the steps ends the run with the error message in the log,
                ' overall state 5 and bolCopyFehler set.
                strServerUpdate = Now & " Fehler  " & ex.Message & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyTxtLogText = strServerUpdate

                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Es ist ein Fehler aufgetreten"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                ' The closing report has its own Try with an empty Catch, because the failure may
                ' have come from the server connection itself; an error here is dropped so the
                ' error handling below still runs.
                Try
                    dfrMP.UpdateEnde(strZugriffID, strClientInfoEncrypt("NEIN"), strClientInfoEncrypt(strServerUpdate))
                Catch

                End Try

                frmAktLokalWebUpdate.bolCopyFehler = True

                bgwCopyThread.ReportProgress(0)
                Application.DoEvents()
            Finally
                ' Disposes the server client on every way out of the inner Try, including Exit Try
                ' and exceptions.
                dfrMP.Dispose()
            End Try
        Finally

        End Try

        '*****************************************************************************************************************
        '*****************************************************************************************************************
        GetWebdatenPruefbuch = tmpAktReturn
    End Function

End Module
