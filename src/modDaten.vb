' Loads configuration and license data from OleDb databases into shared tables and globals, and
' writes or deletes license rows. MakeStart is the full load. It opens a read connection and a
' user connection, recreates the shared tables, and reads proxy settings, licenses, license
' articles, active test books and projects. It then calls PrintTabelleConfigDatenlesen with
' bolStart True, which reuses the still-open myConn, and only afterwards closes both connections.
' LizenzDatenlesen and ProxyDatenlesen each reload one part over their own connection and fill the
' same globals. LizenzDatenschreiben and LizenzLoeschen use a separate write connection and push
' changes through an OleDbCommandBuilder.
Imports System.Data.OleDb
Imports System.IO
Imports System.Xml
Imports C1.C1Excel
Module modDaten

    ''' <summary>
    ''' Module-wide read connection. MakeStart, LizenzDatenlesen, ProxyDatenlesen and
    ''' PrintTabelleConfigDatenlesen each assign a new connection to it.
    ''' PrintTabelleConfigDatenlesen with bolStart True expects it to be open already.
    ''' </summary>
    Private myConn As OleDbConnection
    ''' <summary>
    ''' Second connection, built from strConnectionUserRead and opened only by MakeStart; it serves
    ''' the staProjekte query.
    ''' </summary>
    Private myConnUser As OleDbConnection

    ''' <summary>
    ''' Returns an empty string when both connections open and "Conn" when either fails. Query
    ''' errors only show a critical message box and leave the result empty, so callers cannot tell a
    ''' partial load from a full one.
    ''' </summary>
    Public Function MakeStart() As String

        Dim strSQL As String
        Dim myCommand As OleDbCommand
        Dim daAthleten As OleDbDataAdapter
        Dim drAthlet As DataRow
        Dim colDataColumn As DataColumn

        MakeStart = ""

        'Start schreiben, erster Teil
        myConn = New OleDbConnection(strConnectionRead)
        Try
            myConn.Open()
        Catch ex As Exception
            ' At this point only myConn exists, so it is the only object released before
            ' returning.
            MakeStart = "Conn"
            myConn.Dispose()
            Exit Function
        End Try

        ' The user connection is tried only after the read connection opened, which is why its
        ' failure branch must dispose both.
        myConnUser = New OleDbConnection(strConnectionUserRead)
        Try
            myConnUser.Open()
        Catch ex As Exception
            MakeStart = "Conn"
            myConnUser.Dispose()
            myConn.Dispose()
            Exit Function
        End Try

        'Eventuell neue Datentablen anlegen
        dtProxy.Dispose()
        dtAppLizenzen.Dispose()
        dtAppLizenzenArtikel.Dispose()
        dtProjekte.Dispose()
        dtPruefbuch.Dispose()
        dsPrintTabelleConfig.Dispose()
        ' Fresh tables replace the old ones so that a repeated call does not append rows or add
        ' the extra license columns a second time, which would throw on the duplicate column
        ' names.
        dtProxy = New DataTable
        dtAppLizenzen = New DataTable
        dtAppLizenzenArtikel = New DataTable
        dtProjekte = New DataTable
        dtPruefbuch = New DataTable
        dsPrintTabelleConfig = New DataSet

        ' **********************************************************************************************
        'Proxy Einstellungen 
        'staProxy lesen 
        ' Select Anweisung zsammenstellen
        strSQL = "SELECT IDProxy, ProxyServer, ProxyUser, ProxyPassword, ProxyDomain, ProxyAuthType"
        strSQL += " FROM vgProxy"

        ' Command erzeugen           
        myCommand = New OleDbCommand(strSQL, myConn)

        ' If the fill fails, a message is shown and dtProxy stays empty, so the proxy globals
        ' below keep their blank or zero defaults.
        Try
            daAthleten = New OleDbDataAdapter(myCommand)
            daAthleten.Fill(dtProxy)
            daAthleten.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
        Finally
            daAthleten.Dispose()
            myCommand.Dispose()
        End Try


        'Proxydaten initialisieren
        strSYSProxyServer = ""
        strSYSProxyUser = ""
        strSYSProxyPassword = ""
        strSYSProxyDomain = ""
        strSYSProxyAuthType = 0

        'Proxydaten sammeln
        If dtProxy.Rows.Count > 0 Then
            ' Only the first proxy row is used. Each DBNull field leaves its global at the default
            ' set just above.
            drAthlet = dtProxy.Rows(0)

            If Not IsDBNull(drAthlet("ProxyServer")) Then
                strSYSProxyServer = drAthlet("ProxyServer")
            End If
            If Not IsDBNull(drAthlet("ProxyUser")) Then
                strSYSProxyUser = drAthlet("ProxyUser")
            End If
            If Not IsDBNull(drAthlet("ProxyPassword")) Then
                strSYSProxyPassword = drAthlet("ProxyPassword")
            End If
            ' strDecrypt runs only on a non-empty value, so a missing password stays an empty
            ' string instead of being passed through decryption.
            If strSYSProxyPassword <> "" Then
                strSYSProxyPassword = strDecrypt(strSYSProxyPassword)
            End If
            If Not IsDBNull(drAthlet("ProxyDomain")) Then
                strSYSProxyDomain = drAthlet("ProxyDomain")
            End If
            If Not IsDBNull(drAthlet("ProxyAuthType")) Then
                strSYSProxyAuthType = drAthlet("ProxyAuthType")
            End If
        End If

        ' **********************************************************************************************
        'staAppLizenzen lesen erster Teil
        ' Select Anweisung zsammenstellen
        strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication, Aenderung"
        strSQL += " FROM staAppLizenzen"
        strSQL += " ORDER BY AppLizenznummer"

        ' Command erzeugen           
        myCommand = New OleDbCommand(strSQL, myConn)

        ' DefaultView.Sort affects only the view, not Rows. Rows(0) further down is therefore the
        ' first row in the query's ORDER BY AppLizenznummer order.
        Try
            daAthleten = New OleDbDataAdapter(myCommand)
            daAthleten.Fill(dtAppLizenzen)
            dtAppLizenzen.DefaultView.Sort = "AppLizenznummer"
            daAthleten.Dispose()
            myCommand.Dispose()

            'Zusätzliche, sp. Spalten hinzufügen
            dtAppLizenzen.Columns.Add("Schulversion", Type.GetType("System.Boolean"))
            ' These seven columns exist only in memory. They are not part of the SELECT, are
            ' filled by MakeAuswertungAppLizenzenZusatz, and are never written back to the
            ' database by this module.
            dtAppLizenzen.Columns.Add("PDFDrucken", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("PDFSpeichern", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("PDFTextKopieren", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("Drucken", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("GueltigAb", Type.GetType("System.DateTime"))
            dtAppLizenzen.Columns.Add("Gueltig", Type.GetType("System.Boolean"))

            'Datensätze auswerten
            MakeAuswertungAppLizenzenZusatz(dtAppLizenzen)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
        Finally
            daAthleten.Dispose()
            myCommand.Dispose()
        End Try
        ' AcceptChanges marks the computed column values as original, so the table holds no
        ' pending row states afterwards.
        dtAppLizenzen.AcceptChanges()

        'Daten Prüfbuchlizenz sammeln
        If dtAppLizenzen.Rows.Count > 0 Then
            ' Only the first license row, the one with the lowest AppLizenznummer, decides the
            ' program-wide license. Its raw fields are copied into the strSYSApp globals before
            ' the license is validated.
            drAthlet = dtAppLizenzen.Rows(0)

            If Not IsDBNull(drAthlet("Name")) Then
                strSYSAppKunde = drAthlet("Name")
            End If
            If Not IsDBNull(drAthlet("Ort")) Then
                strSYSAppOrt = drAthlet("Ort")
            End If
            If Not IsDBNull(drAthlet("Lizenzkey")) Then
                strSYSAppLizenzkey = drAthlet("Lizenzkey")
            End If
            If Not IsDBNull(drAthlet("Registrierung")) Then
                strSYSAppRegistrierkey = drAthlet("Registrierung")
            End If
            If Not IsDBNull(drAthlet("Freischaltung")) Then
                strSYSAppFreischaltkey = drAthlet("Freischaltung")
            End If

            'Lizenzdetils (komplett: versionsunabhängig)
            Dim aktAppLizenzDetailGesamt As modAppLizenz.AppLizenzDetail = GetAppLizenzGesamtDetail(strSYSAppKunde, strSYSAppOrt, strSYSAppLizenzkey, _
                                                                                                    strSYSAppRegistrierkey, strSYSAppFreischaltkey)

            'Prüfbuchlizenz eintragen
            If aktAppLizenzDetailGesamt.strMeldung = "" Then
                'Daten werden zurückgegeben
                If aktAppLizenzDetailGesamt.bolGueltig = True Then

                    'Lizenz ist gültig
                    If aktAppLizenzDetailGesamt.intLizenzart = 1 Or aktAppLizenzDetailGesamt.intLizenzart = 2 Or _
                        aktAppLizenzDetailGesamt.intLizenzart = 3 Or aktAppLizenzDetailGesamt.intLizenzart = 4 Then

                        'Lizenzart ist unterstützt
                        'Noch Hardwarenummer prüfen
                        If aktAppLizenzDetailGesamt.intHDNrGesamt = CLng(strSYSMachineID) Then

                            'Lizenzdaten sichern
                            intSYSAppLizenzart = aktAppLizenzDetailGesamt.intLizenzart
                            ' License type, application number and license number are stored for
                            ' any supported license whose hardware number matches, even when the
                            ' application number check below then fails.
                            intSYSAppIDINTApplication = aktAppLizenzDetailGesamt.intApplicationnummer
                            intSYSAppLizenznummer = aktAppLizenzDetailGesamt.intAppLizenznummer

                            ' bolSYSAppLizenzGueltig becomes True only when there is no message,
                            ' the license is valid, its type is 1 to 4, the hardware number
                            ' matches, and the application number is 9 or 10. Example: type 3,
                            ' matching hardware, application 7 stores type 3 and number 7 but
                            ' leaves the flag unchanged.
                            If intSYSAppIDINTApplication = 9 Or intSYSAppIDINTApplication = 10 Then

                                bolSYSAppLizenzGueltig = True

                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' **********************************************************************************************
        'staAppLizenzenArtikel lesen 
        ' Select Anweisung zsammenstellen
        strSQL = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
        strSQL += " FROM staAppLizenzenArtikel"

        ' Command erzeugen           
        myCommand = New OleDbCommand(strSQL, myConn)

        Try
            daAthleten = New OleDbDataAdapter(myCommand)
            daAthleten.Fill(dtAppLizenzenArtikel)
            ' The articles view lists the newest Ausgabedatum first. Nothing in this module reads
            ' these rows, so other users of dtAppLizenzenArtikel.DefaultView see that order.
            dtAppLizenzenArtikel.DefaultView.Sort = "Ausgabedatum DESC"
            daAthleten.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
        Finally
            daAthleten.Dispose()
            myCommand.Dispose()
        End Try

        ' **********************************************************************************************
        'staPruefbuch lesen 
        ' Select Anweisung zsammenstellen
        strSQL = "SELECT IDPruefbuch, Bezeichnung, ONLVSchemaNamespaceUri, GueltigAb, GueltigBis"
        strSQL += " FROM staPruefbuch"
        ' Only rows whose nAktiv is NULL or 0 are loaded. The view repeats the ORDER BY, so each
        ' Bezeichnung lists its most recent GueltigAb first.
        strSQL += " WHERE (nAktiv IS NULL OR nAktiv = 0)"
        strSQL += " ORDER BY Bezeichnung, GueltigAb DESC"

        ' Command erzeugen           
        myCommand = New OleDbCommand(strSQL, myConn)

        Try
            'Übeltragung zum DataTable
            daAthleten = New OleDbDataAdapter(myCommand)
            daAthleten.Fill(dtPruefbuch)
            dtPruefbuch.DefaultView.Sort = "Bezeichnung, GueltigAb DESC"

            daAthleten.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            daAthleten.Dispose()
            myCommand.Dispose()
        End Try

        'staProjekte lesen 
        ' Select Anweisung zsammenstellen
        strSQL = "SELECT IDProjekt, IDPruefbuch, Projektkennung, Erstelldatum"
        strSQL += " FROM staProjekte"
        strSQL += " ORDER BY Projektkennung, Erstelldatum DESC"

        ' Command erzeugen           
        myCommand = New OleDbCommand(strSQL, myConnUser)

        ' Projects are read over myConnUser, the only query here that uses the user database. The
        ' view repeats the query's sort by Projektkennung, newest Erstelldatum first.
        Try
            'Übertragung zum DataTable
            daAthleten = New OleDbDataAdapter(myCommand)
            daAthleten.Fill(dtProjekte)
            dtProjekte.DefaultView.Sort = "Projektkennung, Erstelldatum DESC"

            daAthleten.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            daAthleten.Dispose()
            myCommand.Dispose()
        End Try

        '**************************************************************************************************************-
        ' Lizenznews lesen staLizenzenNews
        PrintTabelleConfigDatenlesen(True)

        ' The connections are closed only after PrintTabelleConfigDatenlesen(True) has run,
        ' because that call uses myConn without opening it.
        myConn.Close()
        myConn.Dispose()

        myConnUser.Close()
        myConnUser.Dispose()

    End Function

    'Routine um die Auswertungen nlesen die sich verändert aben künnen: Lizenzdaten inkl. spez. Status
    Private Sub MakeAuswertungAppLizenzenZusatz(ByRef dtAkt As DataTable)

        ' Every row starts with Schulversion True and Gueltig and all print flags False. A license
        ' that decodes successfully can then set Gueltig True and clear Schulversion. The
        ' GueltigAb column is left unset.
        Dim dra As DataRow
        Dim aktAppLizenzDetail As modAppLizenz.AppLizenzDetail

        'Spezielle Spalten dazunehmen
        For Each dra In dtAkt.Rows
            dra("Schulversion") = True
            dra("PDFDrucken") = False
            dra("PDFSpeichern") = False
            dra("PDFTextKopieren") = False
            dra("Drucken") = False
            dra("Gueltig") = False

            Dim bolGueltigOldRENBEDOR6 As Boolean = False

            'Einzelnen Satz lesen, entschlüsseln ect.
            aktAppLizenzDetail = GetAppLizenzGesamtDetail(dra("Name"), dra("Ort"), dra("Lizenzkey"), _
                                                               dra("Registrierung"), dra("Freischaltung"))

            ' A non-empty strMeldung means the row's keys could not be evaluated, so that row
            ' keeps its defaults.
            If aktAppLizenzDetail.strMeldung = "" Then
                'Daten wurden korrekt zurückgegeben

                'Daten eintragen
                If aktAppLizenzDetail.bolGueltig = True Then
                    ' Types 1 and 2 count as valid only when the decoded hardware number equals
                    ' this machine's ID; types 3 and 4 are valid on any machine. Example: type 2
                    ' with a different hardware number keeps Gueltig False, while type 4 sets it
                    ' True.
                    If aktAppLizenzDetail.intLizenzart = 1 Or aktAppLizenzDetail.intLizenzart = 2 Then
                        'Nur gültig für spezielle Hardware
                        If aktAppLizenzDetail.intHDNrGesamt = CLng(strSYSMachineID) Then
                            dra("PDFDrucken") = False
                            dra("PDFSpeichern") = False
                            dra("PDFTextKopieren") = False
                            dra("Drucken") = False
                            dra("Gueltig") = True
                        End If    'intHDNrGesamt
                    Else
                        If aktAppLizenzDetail.intLizenzart = 3 Or aktAppLizenzDetail.intLizenzart = 4 Then
                            dra("PDFDrucken") = False
                            dra("PDFSpeichern") = False
                            dra("PDFTextKopieren") = False
                            dra("Drucken") = False
                            dra("Gueltig") = True
                        End If
                    End If   'intLizenzart

                    ' Schulversion is cleared for types 1 and 3 whenever the license decodes as
                    ' valid, regardless of the hardware check above. A type 1 license from another
                    ' machine therefore ends with both Gueltig and Schulversion False.
                    If aktAppLizenzDetail.intLizenzart = 1 Or aktAppLizenzDetail.intLizenzart = 3 Then
                        dra("Schulversion") = False
                    End If

                End If    'bolgueltig
            End If    'strMeldung
        Next

        '******************************
        dtAkt.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Always returns 0, including when the connection fails. The real outcome is reported through
    ''' bolSYSAppLizenzGueltig and the strSYSApp and intSYSApp globals.
    ''' </summary>
    Public Function LizenzDatenlesen() As Short
        'Lizenzdaten aus DB lesen und Auswertungen machen

        Dim strSQL As String
        Dim drAthlet As DataRow
        Dim daAthleten As OleDbDataAdapter
        Dim myCommand As OleDbCommand
        Dim aktAppLizenzDetail As modAppLizenz.AppLizenzDetail

        LizenzDatenlesen = 0

        'Connection aufbauen
        myConn = New OleDbConnection(strConnectionRead)

        Try
            myConn.Open()
        Catch ex As Exception
            ' When the connection fails, the globals keep their previous values, because the reset
            ' below has not run yet.
            myConn.Dispose()
            Exit Function
        End Try

        'Lizenzdaten intitialisieren
        bolSYSAppLizenzGueltig = False
        ' Clearing everything first means that a missing row, a failed fill or a failed check
        ' leaves the license invalid, rather than carrying over the result of an earlier call.
        strSYSAppKunde = ""
        strSYSAppOrt = ""
        strSYSAppLizenzkey = ""
        strSYSAppRegistrierkey = ""
        strSYSAppFreischaltkey = ""
        intSYSAppLizenznummer = 0
        intSYSAppLizenzart = 0
        intSYSAppIDINTApplication = 0
        strSYSAppIDAppLizenzen = ""

        'MachineID sammeln
        strSYSMachineID = GetMachineID()

        'Datentable leeren
        dtAppLizenzen.Dispose()
        ' The table must be recreated because the extra columns are added to it again below.
        dtAppLizenzen = New DataTable

        'staAppLizenzen lesen  erster Teil
        ' Select Anweisung zsammenstellen
        strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication, Aenderung"
        strSQL += " FROM staAppLizenzen"
        strSQL += " ORDER BY AppLizenznummer"

        ' Command erzeugen           
        myCommand = New OleDbCommand(strSQL, myConn)

        ' This is the same load and row evaluation as in MakeStart. A fill error shows a message
        ' and leaves the table without rows, so the license stays invalid.
        Try
            daAthleten = New OleDbDataAdapter(myCommand)
            daAthleten.Fill(dtAppLizenzen)
            dtAppLizenzen.DefaultView.Sort = "AppLizenznummer"

            daAthleten.Dispose()
            myCommand.Dispose()

            'Zusätzliche, sp. Spalten hinzufügen
            dtAppLizenzen.Columns.Add("Schulversion", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("PDFDrucken", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("PDFSpeichern", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("PDFTextKopieren", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("Drucken", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("GueltigAb", Type.GetType("System.DateTime"))
            dtAppLizenzen.Columns.Add("Gueltig", Type.GetType("System.Boolean"))

            'Datensätze auswerten
            MakeAuswertungAppLizenzenZusatz(dtAppLizenzen)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
        Finally
            daAthleten.Dispose()
            myCommand.Dispose()
        End Try

        'Änderungen eintragen
        dtAppLizenzen.AcceptChanges()

        'Daten Prüfbuchlizenz sammeln
        If dtAppLizenzen.Rows.Count > 0 Then
            ' This follows the same decision path as MakeStart, but all globals were cleared
            ' above, so any DBNull field ends up as an empty string.
            drAthlet = dtAppLizenzen.Rows(0)

            If Not IsDBNull(drAthlet("Name")) Then
                strSYSAppKunde = drAthlet("Name")
            End If
            If Not IsDBNull(drAthlet("Ort")) Then
                strSYSAppOrt = drAthlet("Ort")
            End If
            If Not IsDBNull(drAthlet("Lizenzkey")) Then
                strSYSAppLizenzkey = drAthlet("Lizenzkey")
            End If
            If Not IsDBNull(drAthlet("Registrierung")) Then
                strSYSAppRegistrierkey = drAthlet("Registrierung")
            End If
            If Not IsDBNull(drAthlet("Freischaltung")) Then
                strSYSAppFreischaltkey = drAthlet("Freischaltung")
            End If

            'Lizenzdetils (komplett: versionsunabhängig)
            aktAppLizenzDetail = GetAppLizenzGesamtDetail(strSYSAppKunde, strSYSAppOrt, strSYSAppLizenzkey, _
                                                                strSYSAppRegistrierkey, strSYSAppFreischaltkey)

            'Prüfbuchlizenz eintragen
            If aktAppLizenzDetail.strMeldung = "" Then
                'Daten werden zurückgegeben
                If aktAppLizenzDetail.bolGueltig = True Then

                    'Lizenz ist gültig
                    If aktAppLizenzDetail.intLizenzart = 1 Or aktAppLizenzDetail.intLizenzart = 2 Or _
                        aktAppLizenzDetail.intLizenzart = 3 Or aktAppLizenzDetail.intLizenzart = 4 Then

                        'Lizenzart ist unterstützt
                        'Noch Hardwarenummer prüfen
                        If aktAppLizenzDetail.intHDNrGesamt = CLng(strSYSMachineID) Then

                            'Lizenzdaten sichern
                            intSYSAppLizenzart = aktAppLizenzDetail.intLizenzart
                            intSYSAppIDINTApplication = aktAppLizenzDetail.intApplicationnummer
                            intSYSAppLizenznummer = aktAppLizenzDetail.intAppLizenznummer

                            ' Only application numbers 9 and 10 set the license flag. The other
                            ' stored values remain set even when it stays False.
                            If intSYSAppIDINTApplication = 9 Or intSYSAppIDINTApplication = 10 Then
                                '*** Prüfbuch
                                bolSYSAppLizenzGueltig = True
                            End If

                        End If
                    End If
                End If
            End If
        End If

        myConn.Close()
        myConn.Dispose()

    End Function

    ''' <summary>
    ''' Reloads only the proxy settings into the strSYSProxy globals over its own connection. If the
    ''' connection cannot be opened, the sub returns before the reset, so the previous values
    ''' remain.
    ''' </summary>
    Public Sub ProxyDatenlesen()

        Dim daDaten As OleDbDataAdapter
        Dim strSQL As String

        myConn = New OleDbConnection(strConnectionRead)

        'Connection aufbauen
        Try
            myConn.Open()
        Catch ex As Exception
            myConn.Dispose()

            Exit Sub
        End Try

        'Proxydatne sammeln
        'staProxy lesen 
        'Proxydaten initialisieren
        strSYSProxyServer = ""
        ' The reset runs before the query, so an empty table or a failed fill leaves blank strings
        ' and an authentication type of 0.
        strSYSProxyUser = ""
        strSYSProxyPassword = ""
        strSYSProxyDomain = ""
        strSYSProxyAuthType = 0

        'Datentable leeren
        dtProxy.Dispose()
        dtProxy = New DataTable

        ' Select Anweisung zsammenstellen
        strSQL = "SELECT IDProxy, ProxyServer, ProxyUser, ProxyPassword, ProxyDomain, ProxyAuthType"
        strSQL += " FROM vgProxy"

        ' Command erzeugen           
        Dim myCommand As New OleDbCommand(strSQL, myConn)

        Try
            daDaten = New OleDbDataAdapter(myCommand)
            daDaten.Fill(dtProxy)
            daDaten.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
        Finally
            daDaten.Dispose()
            myCommand.Dispose()
        End Try

        'Proxydatne sammeln
        If dtProxy.Rows.Count > 0 Then
            Dim dra As DataRow
            dra = dtProxy.Rows(0)

            If Not IsDBNull(dra("ProxyServer")) Then
                strSYSProxyServer = dra("ProxyServer")
            End If
            If Not IsDBNull(dra("ProxyUser")) Then
                strSYSProxyUser = dra("ProxyUser")
            End If
            If Not IsDBNull(dra("ProxyPassword")) Then
                strSYSProxyPassword = dra("ProxyPassword")
            End If
            If strSYSProxyPassword <> "" Then
                ' The password is decrypted only when a non-empty value was read, which matches
                ' the handling in MakeStart.
                strSYSProxyPassword = strDecrypt(strSYSProxyPassword)
            End If
            If Not IsDBNull(dra("ProxyDomain")) Then
                strSYSProxyDomain = dra("ProxyDomain")
            End If
            If Not IsDBNull(dra("ProxyAuthType")) Then
                strSYSProxyAuthType = dra("ProxyAuthType")
            End If
        End If

        myConn.Close()
        myConn.Dispose()

    End Sub

    ''' <summary>
    ''' Rebuilds dsPrintTabelleConfig from XML stored in staLizenzenNews for the current
    ''' workstation, or as an empty tabPrintConfig table when no XML is stored. With bolStart True
    ''' it neither opens nor closes myConn.
    ''' </summary>
    Public Sub PrintTabelleConfigDatenlesen(Optional ByVal bolStart As Boolean = False)

        Dim dtLokal As New DataTable
        Dim myCommand As OleDbCommand
        Dim strSQL As String
        Dim strInhalt As String
        Dim daDaten As OleDbDataAdapter

        'Connection aufbauen
        If bolStart = False Then
            ' Only a standalone call opens its own connection. If opening fails, the sub returns
            ' before the DataSet is replaced, so the previous configuration stays in place.
            myConn = New OleDbConnection(strConnectionRead)
            Try
                myConn.Open()
            Catch ex As Exception
                myConn.Dispose()
                Exit Sub
            End Try
        End If

        'DataSet ist in der Form veraltet also neu anlegen
        dsPrintTabelleConfig.Dispose()
        ' Recreating the DataSet drops tables from an earlier read, so ReadXml and the fallback
        ' below both start from an empty set.
        dsPrintTabelleConfig = New DataSet

        '**************************************************************************************************************-
        ' Lizenznews lesen staLizenzenNews
        ' Select Anweisung zsammenstellen
        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Von, Aenderung, AenderungVon"
        strSQL += " FROM staLizenzenNews"
        strSQL += " WHERE Bezeichnung ='PrintTabelleConfig' AND AenderungVon=?"

        myCommand = New OleDbCommand(strSQL, myConn)
        ' OleDb binds parameters by position, so this value fills the single ? and its name has no
        ' effect. A Nothing workstation name is sent as an empty string.
        myCommand.Parameters.AddWithValue("@AenderungVon", If(strSYSArbeitsplatz, ""))

        Try
            'Übeltragung zum DataTable
            daDaten = New OleDbDataAdapter(myCommand)
            daDaten.Fill(dtLokal)

            daDaten.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
        Finally
            daDaten.Dispose()
            myCommand.Dispose()
        End Try

        'Dataset füllen wenn Stringeintrag vorhanden ist
        strInhalt = ""
        ' Only the first matching row is used. ToString turns a DBNull Inhalt into an empty
        ' string, which leads to the fallback branch.
        If dtLokal.Rows.Count > 0 Then
            Dim drLizenzenNews As DataRow
            drLizenzenNews = dtLokal.Rows(0)
            strInhalt = drLizenzenNews("Inhalt").ToString
        End If

        'Lesen String leer -> DataSet neu anlegen
        ''ACHTUNG: Dataset muss mit Erzeugung fertig sein also DS neu und DT Grundzeilsruktur
        If strInhalt <> "" Then
            ' ReadSchema takes the table and column definitions from the schema embedded in the
            ' stored XML, so the DataSet gets whatever structure was saved. With XmlResolver set
            ' to Nothing, the reader does not fetch external resources that the XML refers to.
            Dim xmlLeser As New XmlTextReader(New StringReader(strInhalt))
            xmlLeser.XmlResolver = Nothing
            dsPrintTabelleConfig.ReadXml(xmlLeser, XmlReadMode.ReadSchema)
        Else

            ' Without stored XML, the DataSet gets one empty table with the four columns
            ' intPosition, strKey, strBezeichnung and bolAnzeigen, so callers find tabPrintConfig
            ' even on a first run.
            dsPrintTabelleConfig.Tables.Add("tabPrintConfig")
            dsPrintTabelleConfig.Tables("tabPrintConfig").Columns.Add("intPosition", Type.GetType("System.Int16"))
            dsPrintTabelleConfig.Tables("tabPrintConfig").Columns.Add("strKey", Type.GetType("System.String"))
            dsPrintTabelleConfig.Tables("tabPrintConfig").Columns.Add("strBezeichnung", Type.GetType("System.String"))
            dsPrintTabelleConfig.Tables("tabPrintConfig").Columns.Add("bolAnzeigen", Type.GetType("System.Boolean"))
        End If

        'Connection abbauen
        If bolStart = False Then
            myConn.Close()
            myConn.Dispose()
        End If
        dtLokal.Dispose()

    End Sub


    ''' <summary>
    ''' Inserts or updates the staAppLizenzen row whose Lizenzkey equals the detail's AppLizenzkey.
    ''' Returns True once the update succeeds; any database error shows a message and returns False.
    ''' </summary>
    Public Function LizenzDatenschreiben(ByVal strKunde As String, ByVal strOrt As String, ByVal aktAppLizenzGesamtDetail As modAppLizenz.AppLizenzDetail) As Boolean

        '*** APPLizenzen schreiben ***
        Dim myCommand As OleDbCommand
        Dim daData As OleDbDataAdapter
        Dim cbData As OleDbCommandBuilder

        Dim bolResult As Boolean = False

        'Zeile ermitteln
        Dim dtAthleten As New DataTable
        Dim connWriteLocal As New OleDbConnection(strConnectionWrite)
        Dim strSQL As String
        Dim drAthleten As DataRow
        Dim rowsAthleten As DataRow()

        ' The first pass loads all license rows and then closes the connection. Matching and
        ' editing happen on the disconnected table, and the same connection object is reopened
        ' only for the update.
        Try
            connWriteLocal.Open()

            'Daten senden
            ' Select Anweisung zsammenstellen
            dtAthleten.Dispose()
            dtAthleten = New DataTable

            'Neues Lesen
            strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication, Aenderung"
            strSQL += " FROM staAppLizenzen"

            ' Command erzeugen           
            myCommand = New OleDbCommand(strSQL, connWriteLocal)

            'Übeltragung zum DataTable
            daData = New OleDbDataAdapter(myCommand)
            daData.Fill(dtAthleten)
            daData.Dispose()
            myCommand.Dispose()

            'Verbindung schließen da 
            connWriteLocal.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
            ' The Nothing checks release only the objects that existed before the failure, for
            ' example when Open itself throws.
            If daData IsNot Nothing Then daData.Dispose()
            If myCommand IsNot Nothing Then myCommand.Dispose()

            connWriteLocal.Close()
            connWriteLocal.Dispose()

            Exit Function

        Finally
        End Try


        ' *** Daten setzen *** '
        'Neue Zeile setzten
        rowsAthleten = dtAthleten.Select("Lizenzkey='" & aktAppLizenzGesamtDetail.AppLizenzkey & "'", "")
        ' An existing row with the same key is edited in place. Otherwise a new row gets a fresh
        ' GUID string as IDAppLizenzen and the current time as FreischaltungAm, and later updates
        ' do not change that time.
        If rowsAthleten.Length > 0 Then
            drAthleten = rowsAthleten(0)
        Else
            drAthleten = dtAthleten.NewRow
            drAthleten("IDAppLizenzen") = Guid.NewGuid.ToString
            drAthleten("FreischaltungAm") = Now()
            dtAthleten.Rows.Add(drAthleten)
        End If

        'Daten eintragen (für Insert und Update)
        drAthleten("AppLizenznummer") = aktAppLizenzGesamtDetail.intAppLizenznummer
        drAthleten("Name") = strKunde
        drAthleten("Ort") = strOrt
        drAthleten("Lizenzkey") = aktAppLizenzGesamtDetail.AppLizenzkey
        drAthleten("Registrierung") = aktAppLizenzGesamtDetail.AppRegistrierkey
        drAthleten("Freischaltung") = aktAppLizenzGesamtDetail.AppFreischaltkey
        drAthleten("IDLizenzart") = aktAppLizenzGesamtDetail.intLizenzart
        drAthleten("IDINTApplication") = aktAppLizenzGesamtDetail.intApplicationnummer

        Try
            connWriteLocal.Open()

            ' Select/Insert Anweisung zsammenstellen
            strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication"
            ' The command builder derives its INSERT and UPDATE statements from this SELECT, so
            ' the query must return a key column of the table. Aenderung is left out, so it is
            ' never written even though the loaded table contains it.
            strSQL += " FROM staAppLizenzen"

            ' DataAdapter erzeugen           
            daData = New OleDbDataAdapter(strSQL, connWriteLocal)
            ' FrdataAdapter
            cbData = New OleDbCommandBuilder(daData)

            'InsertCommand und UpdateCommand erzeugen
            daData.InsertCommand = cbData.GetInsertCommand()
            daData.UpdateCommand = cbData.GetUpdateCommand()

            'Update an die DB senden
            daData.Update(dtAthleten)
            dtAthleten.AcceptChanges()

            'Connection/ DadAdapter abbauen
            connWriteLocal.Close()
        Catch ex As Exception
            If cbData IsNot Nothing Then cbData.Dispose()
            daData.Dispose()

            connWriteLocal.Close()
            connWriteLocal.Dispose()

            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
            Exit Function

        Finally
        End Try

        'Connection/ DadAdapter abbauen
        connWriteLocal.Dispose()

        'Erfolreich schreiben 
        bolResult = True

        LizenzDatenschreiben = bolResult
    End Function
    ''' <summary>
    ''' Deletes every row of staAppLizenzen. It loads the keys, marks each row Deleted, and sends
    ''' the table through a command-builder adapter. It returns True on success, including when the
    ''' table was already empty, and False after any database error.
    ''' </summary>
    Public Function LizenzLoeschen() As Boolean

        '*** APPLizenzen lsöchen ***
        Dim myCommand As OleDbCommand
        Dim daData As OleDbDataAdapter
        Dim cbData As OleDbCommandBuilder

        Dim bolResult As Boolean = False

        'Zeile ermitteln
        Dim dtAthleten As New DataTable
        Dim connWriteLocal As New OleDbConnection(strConnectionWrite)
        Dim strSQL As String
        Dim drAthleten As DataRow

        Try
            connWriteLocal.Open()

            'Daten senden
            ' Select Anweisung zsammenstellen
            dtAthleten.Dispose()
            dtAthleten = New DataTable

            'Neues Lesen
            strSQL = "SELECT IDAppLizenzen, AppLizenznummer"
            strSQL += " FROM staAppLizenzen"

            myCommand = New OleDbCommand(strSQL, connWriteLocal)

            'Übeltragung zum DataTable
            daData = New OleDbDataAdapter(myCommand)
            daData.Fill(dtAthleten)
            daData.Dispose()
            myCommand.Dispose()

            'Verbindung schließen da 
            connWriteLocal.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
            If daData IsNot Nothing Then daData.Dispose()
            If myCommand IsNot Nothing Then myCommand.Dispose()

            connWriteLocal.Close()
            connWriteLocal.Dispose()

            Exit Function

        Finally
        End Try


        ' *** Daten löschen *** '
        'Neue Zeile setzten
        For Each drAthleten In dtAthleten.Rows
            ' Delete only marks each loaded row as Deleted, so the loop does not change Rows while
            ' enumerating it. The rows are removed from the collection only by AcceptChanges after
            ' the update.
            drAthleten.Delete()
        Next

        Try
            connWriteLocal.Open()

            ' Select/Insert Anweisung zsammenstellen
            strSQL = "SELECT IDAppLizenzen, AppLizenznummer"
            ' The builder generates the DELETE statements from this SELECT, so it must return the
            ' table's key. That is why the query matches the columns loaded above.
            strSQL += " FROM staAppLizenzen"

            ' DataAdapter erzeugen           
            daData = New OleDbDataAdapter(strSQL, connWriteLocal)
            ' FrdataAdapter
            cbData = New OleDbCommandBuilder(daData)

            'InsertCommand und UpdateCommand erzeugen
            daData.InsertCommand = cbData.GetInsertCommand()
            daData.UpdateCommand = cbData.GetUpdateCommand()

            'Update an die DB senden
            daData.Update(dtAthleten)
            dtAthleten.AcceptChanges()

            'Connection/ DadAdapter abbauen
            connWriteLocal.Close()
        Catch ex As Exception
            If cbData IsNot Nothing Then cbData.Dispose()
            daData.Dispose()

            connWriteLocal.Close()
            connWriteLocal.Dispose()

            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
            Exit Function

        Finally
        End Try

        'Connection/ DadAdapter abbauen
        connWriteLocal.Dispose()

        'Erfolreich schreiben 
        bolResult = True

        LizenzLoeschen = bolResult
    End Function

End Module
