Imports System.IO
Imports System.Net
Imports System.Xml
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmHaupt

    ' *****************************************************************************
    ' Fensterposition: Settings.xml im gemeinsamen Programmordner
    ' *****************************************************************************

    ''' <summary>
    ''' The file frmHaupt.New names for the start settings: Settings.xml in the common program
    ''' folder.
    ''' </summary>
    Private Function GetFormStartDatei() As String
        Return System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) & "\RENBEDORPruef6\Settings.xml"
    End Function

    ''' <summary>
    ''' Restores the position, size and state the main window had when it was last closed. Without
    ''' the file (first start) the designer's values stay; a damaged file is ignored, as New runs
    ''' this inside the Try that would skip the rest of the start.
    ''' </summary>
    Private Sub GetFormStart()
        Dim strDatei As String = GetFormStartDatei()
        If File.Exists(strDatei) = False Then Exit Sub
        Try
            Dim xmlDoc As New XmlDocument
            xmlDoc.Load(strDatei)
            Dim xmlFenster As XmlElement = xmlDoc.DocumentElement
            Me.StartPosition = FormStartPosition.Manual
            Me.Bounds = New Rectangle(CInt(xmlFenster.GetAttribute("Left")), CInt(xmlFenster.GetAttribute("Top")), _
                                      CInt(xmlFenster.GetAttribute("Width")), CInt(xmlFenster.GetAttribute("Height")))
            If xmlFenster.GetAttribute("WindowState") = FormWindowState.Maximized.ToString Then
                Me.WindowState = FormWindowState.Maximized
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the position and size of the normal window (also when it is maximized or minimized)
    ''' and whether it is maximized; a minimized window starts normal again.
    ''' </summary>
    Private Sub SetFormStart()
        Dim rectFenster As Rectangle = Me.Bounds
        If Me.WindowState <> FormWindowState.Normal Then
            rectFenster = Me.RestoreBounds
        End If

        Dim xmlDoc As New XmlDocument
        Dim xmlFenster As XmlElement = xmlDoc.CreateElement("frmHaupt")
        xmlFenster.SetAttribute("Left", rectFenster.Left.ToString)
        xmlFenster.SetAttribute("Top", rectFenster.Top.ToString)
        xmlFenster.SetAttribute("Width", rectFenster.Width.ToString)
        xmlFenster.SetAttribute("Height", rectFenster.Height.ToString)
        xmlFenster.SetAttribute("WindowState", If(Me.WindowState = FormWindowState.Maximized, FormWindowState.Maximized, FormWindowState.Normal).ToString)
        xmlDoc.AppendChild(xmlFenster)
        xmlDoc.Save(GetFormStartDatei())
    End Sub

    ' *****************************************************************************
    ' Menübefehle des Ribbons
    ' *****************************************************************************

    ''' <summary>
    ''' The commands of the ribbon's groups. New attaches this handler. Tools on no ribbon group
    ''' (the hidden menu bars) are not reached and have no case.
    ''' </summary>
    Private Sub MainUltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        Select Case e.Tool.Key
            'Start
            Case "mnuPruefbuchProjekte"
                openFormShow("frmProjekteListe")
            Case "mnuPruefbuchPruefbuecher"
                openFormShow("frmPruefbuchListe")
            Case "mnuPruefbuchPruefbuecherZ"
                openFormShow("frmPruefbuchZListe")
            Case "mnuProtokolleListe"
                openFormShow("frmProtokolleListe")

            'Lizenz
            Case "mnuDatenLizenz"
                mnuLizenzOeffnen()
            Case "mnuDatenProxy"
                openFormShowDialogOhne("frmOPTKonfiguration")
            Case "mnuHelpOnlineVerbindungtesten"
                OnlineVerbindungTesten()
            Case "mnuHelpDBPfadBerechtigungenTesten"
                DBPfadBerechtigungenTesten()

            'Update
            Case "mnuDatenUpdateOnline"
                openFormShowDialogOhne("frmLokalWebUpdate")
            Case "mnuSoftwareUpdateOnline"
                SoftwareVersionPruefen()

            'RENBEDOR
            Case "mnuHilfeProblemmeldung senden"
                WebSeiteOeffnen(My.Settings.WebProblemmeldung)
            Case "mnuHilfeAngebotAbokunden"
                WebSeiteOeffnen(My.Settings.WebServicebereichAbo)
            Case "mnuRENBEDORNewsletter"
                WebSeiteOeffnen(My.Settings.WebNewsletter)
            Case "mnuRENBEDORShop"
                WebSeiteOeffnen(My.Settings.WebShop)
            Case "mnuRENBEDORVeranstaltungen"
                WebSeiteOeffnen(My.Settings.WebVeranstaltungen)
            Case "mnuRENBEDORPublikationen"
                WebSeiteOeffnen(My.Settings.WebPublikationen)
            Case "butRENBEDOREisenbahnwesen"
                WebSeiteOeffnen(My.Settings.WebRVE)
            Case "butRENBEDORStrassenwesen"
                WebSeiteOeffnen(My.Settings.WebRVS)
            Case "butRENBEDORWoerterbuch"
                WebSeiteOeffnen(My.Settings.WebWoerterbuch)
            Case "butRENBEDORLeistungsbeschreibungen"
                WebSeiteOeffnen(My.Settings.WebLeistungsbeschreibungen)
            Case "butRENBEDORAuthentischeInterpretationen"
                WebSeiteOeffnen(My.Settings.WebAuthentischeInterpretationen)
            Case "mnuRENBEDOROrganisation"
                WebSeiteOeffnen(My.Settings.WebOrganisation)

            'Info
            Case "mnuRENBEDORHomepage"
                WebSeiteOeffnen(My.Settings.WebHomepage)
            Case "mnuHilfeCopyright"
                WebSeiteOeffnen(My.Settings.WebAGB)
            Case "mnuRENBEDORKontakt"
                WebSeiteOeffnen(My.Settings.WebKontakt)
            Case "mnuHilfeHilfe"
                WebSeiteOeffnen(My.Settings.WebHilfe)
            Case "mnuHelpInfo"
                openFormShowDialog("frmInfo")
        End Select
    End Sub

    ''' <summary>
    ''' Opens a web page in the browser; the addresses come from the settings, and an empty one
    ''' opens nothing.
    ''' </summary>
    Private Sub WebSeiteOeffnen(ByVal strAdresse As String)
        If strAdresse = "" Then Exit Sub
        Try
            DateiOeffnen(strAdresse)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
        End Try
    End Sub

    ''' <summary>
    ''' Asks the update service for the current software version, as the data update does, and
    ''' says whether this version is current.
    ''' </summary>
    Private Sub SoftwareVersionPruefen()
        Dim dblServerVersion As Double
        Try
            Using dfrMP As New RENBEDORPruefbuch
                dblServerVersion = dfrMP.CheckSoftware(8)
            End Using
        Catch ex As Exception
            MsgBox("Der RENBEDOR Server ist nicht erreichbar: " & ex.Message, MsgBoxStyle.Critical, "Versions Update")
            Exit Sub
        End Try

        If dblServerVersion > dblSoftwareVersion Then
            MsgBox("Es ist eine neue Softwareversion verfügbar: " & CStr(dblServerVersion) & vbCrLf & _
                   "Installiert ist die Version " & strSYSFSVPruefbuchVersion & ".", MsgBoxStyle.Information, "Versions Update")
        Else
            MsgBox("Sie verwenden die aktuelle Softwareversion " & strSYSFSVPruefbuchVersion & ".", MsgBoxStyle.Information, "Versions Update")
        End If
    End Sub

    ''' <summary>
    ''' Sends a request to the vendor's server address (strSYSUpdateGetFile) through the proxy
    ''' settings, built as frmProtokollUpdate builds its request, and shows the answer or the
    ''' error.
    ''' </summary>
    Private Sub OnlineVerbindungTesten()
        Dim strAuthTypen() As String = {"Anonymous", "Basic", "Negotiate", "Ntlm", "Digest", "Sicily", "Dpa", "Msn", "External", "Kerberos"}
        Dim strText As String
        Dim msgIcon As MessageBoxIcon = MessageBoxIcon.Information

        Me.Cursor = Cursors.WaitCursor
        Try
            Dim objRequest As HttpWebRequest = CType(WebRequest.Create(strSYSUpdateGetFile), HttpWebRequest)
            If strSYSProxyServer <> "" Then
                Dim strProxy As String = strSYSProxyServer
                If InStr(LCase(strProxy), "https://") = 0 Then
                    strProxy = "http://" & Replace(strProxy, "http://", "")
                End If
                Dim strUser As String = strSYSProxyUser
                If Trim(strSYSProxyDomain) <> "" Then
                    strUser = Trim(strSYSProxyDomain) & "\" & strSYSProxyUser
                End If
                Dim strAuthType As String = If(strSYSProxyAuthType >= 0 And strSYSProxyAuthType <= 9, strAuthTypen(strSYSProxyAuthType), "")
                Dim objCredential As New NetworkCredential(strUser, strSYSProxyPassword)
                Dim reqCredentialCache As New CredentialCache()
                ' Mono looks proxy credentials up under the request's address, so the credential stands there too.
                reqCredentialCache.Add(New Uri(strProxy), strAuthType, objCredential)
                reqCredentialCache.Add(objRequest.RequestUri, strAuthType, objCredential)
                objRequest.Proxy = New WebProxy(strProxy, True)
                objRequest.Proxy.Credentials = reqCredentialCache
                objRequest.KeepAlive = False
                objRequest.ProtocolVersion = HttpVersion.Version10
            Else
                objRequest.Proxy.Credentials = CredentialCache.DefaultCredentials
            End If
            objRequest.UserAgent = "SellaRenClient"

            Using objResponse As HttpWebResponse = CType(objRequest.GetResponse(), HttpWebResponse)
                strText = "Die Verbindung zum RENBEDOR Server " & strSYSUpdateGetFile & " wurde hergestellt." & vbCrLf & vbCrLf & _
                          "Antwort: " & CInt(objResponse.StatusCode) & " " & objResponse.StatusDescription
                If objResponse.Headers("Meldung") <> "" Then
                    strText &= vbCrLf & strClientInfoDecrypt(objResponse.Headers("Meldung"))
                End If
            End Using
        Catch ex As Exception
            strText = "Die Verbindung zum RENBEDOR Server " & strSYSUpdateGetFile & " konnte nicht hergestellt werden." & vbCrLf & vbCrLf & ex.Message
            msgIcon = MessageBoxIcon.Warning
        End Try
        Me.Cursor = Cursors.Default

        MessageBox.Show(strText, "Online-Verbindung testen", MessageBoxButtons.OK, msgIcon)
    End Sub

    ''' <summary>
    ''' The write-rights check New makes at start: the data folder and the database file need
    ''' full control or write rights. Shows the rights of both and the result.
    ''' </summary>
    Private Sub DBPfadBerechtigungenTesten()
        Dim strDatenbank As String = strSYSDBPfad & "\RENBEDORPruef6.fgd"
        Dim sysOrdner As AccessRightsDetail = CheckAccountRights(strSYSDBPfad)
        Dim sysDatei As AccessRightsDetail = CheckAccountRights(strDatenbank)
        Dim bolSchreibrechteOK As Boolean = (sysOrdner.bolFullControl Or sysOrdner.bolWrite) And (sysDatei.bolFullControl Or sysDatei.bolWrite)

        Dim strText As String = "Datenordner: " & strSYSDBPfad & vbCrLf & _
                                "   Vollzugriff: " & If(sysOrdner.bolFullControl, "ja", "nein") & ", Schreibrechte: " & If(sysOrdner.bolWrite, "ja", "nein") & vbCrLf & _
                                "Datenbank: " & strDatenbank & vbCrLf & _
                                "   Vollzugriff: " & If(sysDatei.bolFullControl, "ja", "nein") & ", Schreibrechte: " & If(sysDatei.bolWrite, "ja", "nein") & vbCrLf & vbCrLf
        If bolSchreibrechteOK = True Then
            strText &= "Die Schreibrechte für den Datenordner und den Datenfile sind vorhanden."
            MessageBox.Show(strText, "Datenpfad testen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            strText &= "Die Software kann nicht verwendet werden, da Sie keine Schreibrechte für den Datenordner und/oder den Datenfile besitzen!"
            MessageBox.Show(strText, "Datenpfad testen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

End Class
