' Downloads a protocol archive from a web server and unpacks it into the protocols folder, showing
' progress and the outcome in this dialog. Loading the form shows an instruction and arms the
' [Weiter] button. Pressing it starts BackgroundWorker1, whose DoWork posts an encrypted form
' body, reads the file name and an id from the response headers, streams the body to the temp
' folder and extracts it. Progress and completion reach the controls through Me.Invoke with
' ChangeTexts and DownloadComplete. The flags bolUpdateAble and bolUpdateInProgess decide what the
' buttons do, and aktLizenzPur.Status carries the result ("Update", "Fehler" or "Close") back to
' the caller.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Icon
Imports System.Text
Imports System.Net


Public Class frmProtokollUpdate
    'Declaration to hold a public reference to LizenzPur object
    Public aktLizenzPur As clsLizenzPur

    ''' <summary>
    ''' Signatures for marshalling ChangeTexts and DownloadComplete from the worker thread onto the
    ''' UI thread with Me.Invoke; the argument lists passed to Invoke must match them.
    ''' </summary>
    Delegate Sub ChangeTextsSafe(ByVal length As Long, ByVal position As Long, ByVal percent As Long, ByVal speed As Double)
    Delegate Sub DownloadCompleteSafe(ByVal cancelled As Boolean)

    Private bolAufbau As Boolean
    Private bolFirstTime As Boolean = True

    'Local System Variable
    Private strSYSLocalVersion As String
    Private strSYSLocalPfad As String
    Private dblSYSFileSize As Long
    ''' <summary>
    ''' Set by ReaderVersionDatenlesen; while True, [Weiter] starts the download, afterwards a click
    ''' on it closes the form.
    ''' </summary>
    Private bolUpdateAble As Boolean = False
    ''' <summary>
    ''' True only while the worker runs a download; butAbbruch_Click uses it to choose between
    ''' cancelling the worker and a plain close.
    ''' </summary>
    Private bolUpdateInProgess As Boolean = False

    Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        'AppIcon festlegen
        Me.Icon = My.Resources.FSVPBIcon

        'Standard Initialisierungen vornehmen
        butProxy.Visible = False
        butAbbruch.Visible = False
        pgbDetail.Visible = False
        butWeiter.Visible = False
        ' ReaderVersionDatenlesen appends its instruction to this heading, so the two line breaks
        ' separate them.
        lblNachrichten.Text = "RENBEDOR Prüfbuch Protokolle" & vbCrLf & vbCrLf

    End Sub

    Private Sub frmProtokollUpdate_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub timStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timStart.Tick
    End Sub

    Private Sub frmProtokollUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Arms the dialog for the first click on [Weiter]; no server contact happens before that.
        ReaderVersionDatenlesen()

    End Sub

    Private Sub frmProtokollUpdate_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing while the worker runs only requests cancellation; the download loop sees
        ' CancellationPending before its next chunk and stops.
        If BackgroundWorker1.IsBusy Then
            'Hintergrundaufgabe abbrechen
            BackgroundWorker1.CancelAsync()
        End If

    End Sub

    Private Sub butProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butProxy.Click
        'Change Proxy Server Configuration

        Dim frmKonfiguration As New frmOPTKonfiguration()
        frmKonfiguration.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frmKonfiguration.MaximizeBox = False
        frmKonfiguration.MinimizeBox = False
        frmKonfiguration.ShowInTaskbar = False
        frmKonfiguration.ControlBox = False
        frmKonfiguration.StartPosition = FormStartPosition.CenterParent
        frmKonfiguration.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, hence the explicit Dispose.
        frmKonfiguration.Dispose()

        'Reload Proxy Configuration
        ProxyDatenlesen()

        'Start Check again
        '*****************
        butProxy.Visible = False
        butAbbruch.Visible = False
        pgbDetail.Visible = False
        butWeiter.Visible = False
        lblNachrichten.Text = "Es werden Updates gesucht." & vbCrLf & vbCrLf & "Bitte warten...."


        'Start Update immediatelly
        '*************************
        bolFirstTime = True
        timStart.Enabled = True
        timStart.Start()

    End Sub

    Private Sub butAbbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAbbruch.Click

        ' While downloading, the worker is asked to stop first; its cancel branch deletes the
        ' partial file and sets the status itself.
        If bolUpdateInProgess Then

            'Cancel everything
            '*****************
            'Hintergrundaufgabe abbrechen
            BackgroundWorker1.CancelAsync()

            ' Lets queued UI messages, such as pending Invoke calls from the worker, run before
            ' the form closes.
            System.Windows.Forms.Application.DoEvents()

            'Form close
            Me.Close()
        Else

            'Form close through cancel mechanism
            aktLizenzPur.Status = "Close"
            ' Without a running download the dialog ends as cancelled, reported through Status =
            ' "Close".
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Called from Load: appends the instruction text and sets bolUpdateAble so that the next click
    ''' on [Weiter] starts the worker.
    ''' </summary>
    Private Sub ReaderVersionDatenlesen()

        lblNachrichten.Text &= "Mit dem Button [Weiter] wird der Download und die Übernahme der Protokolle gestartet."
        butAbbruch.Visible = True
        butWeiter.Visible = True
        butProxy.Visible = False
        pgbDetail.Visible = False
        bolUpdateAble = True
        bolUpdateInProgess = False

    End Sub

    Private Sub butWeiter_Click(sender As Object, e As EventArgs) Handles butWeiter.Click
        ' bolUpdateAble is cleared before the worker starts, so a later click takes the Else
        ' branch instead of calling RunWorkerAsync again while the worker is busy, which would
        ' throw.
        If bolUpdateAble = True Then
            bolUpdateAble = False
            bolUpdateInProgess = True
            butAbbruch.Visible = True
            butWeiter.Visible = False
            butProxy.Visible = False
            pgbDetail.Visible = True

            ' DoWork runs on a thread-pool thread; its progress and result come back through
            ' Me.Invoke.
            BackgroundWorker1.RunWorkerAsync()

        Else
            ' Reached only when bolUpdateAble is False; hides the controls and ends the dialog
            ' with status "Close".
            butAbbruch.Visible = False
            butWeiter.Visible = False
            butProxy.Visible = False
            pgbDetail.Visible = False
            aktLizenzPur.Status = "Close"
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread via DownloadCompleteSafe. A True argument means failure or cancel: the
    ''' dialog stays open with [Abbruch] visible and reports "Fehler"; False reports "Update" and
    ''' closes the form.
    ''' </summary>
    Public Sub DownloadComplete(ByVal cancelled As Short)
        pgbDetail.Value = 0
        bolUpdateInProgess = False
        If cancelled Then
            lblNachrichten.Text = "Donwload wurde nicht abgeschlossen"
            butProxy.Visible = False
            butAbbruch.Visible = True
            pgbDetail.Visible = True
            butWeiter.Visible = False
            aktLizenzPur.Status = "Fehler"
        Else
            lblNachrichten.Text = "Download erfolgreich" & vbCrLf & vbCrLf & "Dateien wurden erstellt."
            butProxy.Visible = False
            butAbbruch.Visible = False
            pgbDetail.Visible = False
            butWeiter.Visible = False
            aktLizenzPur.Status = "Update"
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Progress display, invoked on the UI thread for every chunk. Sizes arrive in bytes and are
    ''' shown in KB: length 20480 gives 20 KB, speed 40960 gives 40 KB/s. Speed -1 marks that no
    ''' rate has been measured yet, which holds for the first five chunks.
    ''' </summary>
    Public Sub ChangeTexts(ByVal length As Long, ByVal position As Long, ByVal percent As Long, ByVal speed As Double)
        lblNachrichten.Text = "Datei-Download wird durchgeführt" & vbCrLf
        lblNachrichten.Text &= "Dateigröße: " & Math.Round(length / 1024, 2) & " KB" & vbCrLf
        If speed = -1 Then
            lblNachrichten.Text &= "Download-Geschwindigkeit: Berechnung erfolgt..."
        Else
            lblNachrichten.Text &= "Download-Geschwindigkeit: " & Math.Round(speed / 1024, 2) & " KB/s"
        End If

        ' Refresh repaints at once, since the label changes on every chunk.
        lblNachrichten.Refresh()
        pgbDetail.Value = percent
        ' Whole KB with digit grouping, e.g. position 8192 of length 20480 at 40 percent reads
        ' "Download 8 kB von 20kB (40%)".
        pgbDetail.Text = "Download " & FormatNumber(position / 1024, 0, TriState.True, TriState.True, TriState.True) & " kB von " & FormatNumber(length / 1024, 0, TriState.True, TriState.True, TriState.True) & "kB (" & percent & "%)"
        pgbDetail.Refresh()
    End Sub

    ''' <summary>
    ''' Worker body in three stages: request and header handling, streaming the body to the temp
    ''' folder, then extracting the archive into strSYSDirectoryProtokolle. Any failure in the first
    ''' stage ends the work with DownloadComplete(True).
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim strReceiveIDDocu As String = ""
        Dim strReceiveFilename As String = ""
        Dim strMeldungsCode As String = ""
        ' The archive is first written to the user's temp folder and deleted there after
        ' extraction.
        Dim strTempDirectory As String = IO.Path.GetTempPath()
        Dim objRequest As HttpWebRequest
        Dim objResponse As HttpWebResponse
        Dim byteArray As Byte()
        Dim strHeaderKey As String
        Dim requestWriter As Stream
        Dim strRequestData As String
        Dim strAuthType As String
        Dim reqCredentialCache As CredentialCache
        Dim remoteFile As System.IO.FileStream
        Dim strCompleteFilename As String
        Dim dlgDownloadComplete As DownloadCompleteSafe
        Try
            'Check for Update
            '****************
            'Get Updates From Server
            objRequest = HttpWebRequest.Create(strSYSUpdateGetFile)

            'Authenticate through Proxy-Server anonymously or by providing login information
            If strSYSProxyServer <> "" Then
                'Add Proxy Server to Web-Connection
                If InStr(LCase(strSYSProxyServer), "https://") = 0 Then
                    strSYSProxyServer = Replace(strSYSProxyServer, "http://", "")
                    strSYSProxyServer = "http://" & strSYSProxyServer
                End If

                strAuthType = ""
                ' Maps the stored number to an authentication scheme name for the credential
                ' cache; a number outside 0 to 9 leaves the scheme empty.
                Select Case strSYSProxyAuthType
                    Case 0
                        strAuthType = "Anonymous"
                    Case 1
                        strAuthType = "Basic"
                    Case 2
                        strAuthType = "Negotiate"
                    Case 3
                        strAuthType = "Ntlm"
                    Case 4
                        strAuthType = "Digest"
                    Case 5
                        strAuthType = "Sicily"
                    Case 6
                        strAuthType = "Dpa"
                    Case 7
                        strAuthType = "Msn"
                    Case 8
                        strAuthType = "External"
                    Case 9
                        strAuthType = "Kerberos"
                End Select

                ' The second argument makes requests to local addresses bypass the proxy.
                objRequest.Proxy = New WebProxy(strSYSProxyServer, True)
                If Trim(strSYSProxyDomain) <> "" Then
                    'Use Domain to satisfy Password Check mechanisms of Proxy-Server
                    reqCredentialCache = New CredentialCache()
                    reqCredentialCache.Add(New Uri(strSYSProxyServer), strAuthType, New NetworkCredential(Trim(strSYSProxyDomain) & "\" & strSYSProxyUser, strSYSProxyPassword))
                    objRequest.Proxy.Credentials = reqCredentialCache
                Else
                    'No Domain is necessary
                    reqCredentialCache = New CredentialCache()
                    reqCredentialCache.Add(New Uri(strSYSProxyServer), strAuthType, New NetworkCredential(strSYSProxyUser, strSYSProxyPassword))
                    objRequest.Proxy.Credentials = reqCredentialCache
                End If
                ' Mono looks proxy credentials up under the request's address, so the credential stands there too.
                reqCredentialCache.Add(objRequest.RequestUri, strAuthType, reqCredentialCache.GetCredential(New Uri(strSYSProxyServer), strAuthType))

                ' Proxy connections use HTTP/1.0 without keep-alive, so each request opens a fresh
                ' connection.
                objRequest.KeepAlive = False
                objRequest.ProtocolVersion = HttpVersion.Version10
            Else
                ' Without a proxy setting, the request's default proxy gets the logged-on user's
                ' credentials.
                objRequest.Proxy.Credentials = CredentialCache.DefaultCredentials
            End If

            'set User_agent in Head of POST
            objRequest.UserAgent = "SellaRenClient"

            'Set POST to Send Data
            objRequest.Method = "POST"
            objRequest.ContentType = "application/x-www-form-urlencoded"

            'Create Data to Send
            strRequestData = "ID" & "|"
            ' The body is a pipe-separated list of name=value pairs naming the dataset, the
            ' archive and the licence data; the whole string is encrypted by strEncrypt before it
            ' is sent.
            strRequestData &= "strDatatableName=" & "ProtokolleONLV6" & "|"
            strRequestData &= "strIDFilename=" & "ProtokolleONLV6.zip" & "|"
            strRequestData &= "strName=" & strSYSAppKunde & "|"
            strRequestData &= "strOrt=" & strSYSAppOrt & "|"
            strRequestData &= "strMachineID=" & strSYSMachineID & "|"
            strRequestData &= "strLizenzkey=" & strSYSAppLizenzkey & "|"
            strRequestData &= "strRegistrierkey=" & strSYSAppRegistrierkey & "|"
            strRequestData &= "strFreischaltkey=" & strSYSAppFreischaltkey
            strRequestData = strEncrypt(strRequestData)
            'Convert Data to byetArray
            byteArray = Encoding.UTF8.GetBytes(strRequestData)

            'Tell HttpWebRequest the Length of byteArray
            objRequest.ContentLength = byteArray.Length

            'Send Request to Server
            requestWriter = objRequest.GetRequestStream()
            ' ContentLength was set before the stream was opened, as HttpWebRequest requires, and
            ' the bytes written must match it.
            requestWriter.Write(byteArray, 0, byteArray.Length)
            requestWriter.Close()

            'Get The Response
            objResponse = objRequest.GetResponse()

            'Check For and Process With Supplied Headerdata
            For Each strHeaderKey In objResponse.Headers.AllKeys
                ' Only three headers are read: IDDocu, DocuName (the archive's file name) and
                ' Meldung. Appending a newline and trimming turns a missing value into an empty
                ' string and strips surrounding whitespace.
                Select Case strHeaderKey
                    Case "IDDocu"
                        strReceiveIDDocu = Trim(objResponse.Headers(strHeaderKey) & Environment.NewLine)
                    Case "DocuName"
                        strReceiveFilename = Trim(objResponse.Headers(strHeaderKey) & Environment.NewLine)
                    Case "Meldung"
                        strMeldungsCode = Trim(objResponse.Headers(strHeaderKey) & Environment.NewLine)
                End Select
            Next

            'Decrypt Response
            If strReceiveIDDocu <> "" And strReceiveIDDocu.Length > 2 Then
                ' Values of two characters or fewer are kept as received; longer ones go through
                ' strClientInfoDecrypt.
                strReceiveIDDocu = strClientInfoDecrypt(strReceiveIDDocu)
            End If

            If strReceiveFilename <> "" And strReceiveFilename.Length > 2 Then
                strReceiveFilename = strClientInfoDecrypt(strReceiveFilename)
            End If
            If strMeldungsCode <> "" And strMeldungsCode.Length > 2 Then
                strMeldungsCode = strClientInfoDecrypt(strMeldungsCode)
            End If

            ' PfadImOrdner keeps the server-supplied name inside the temp folder; a name leading
            ' outside throws and lands in the Catch below.
            strCompleteFilename = PfadImOrdner(strTempDirectory, strReceiveFilename)
            'Delete Files before Download
            If File.Exists(strCompleteFilename) Then
                ' An older copy is removed so the download starts from an empty file.
                File.Delete(strCompleteFilename)
            End If
        Catch ex As Exception
            'Catch-Error Exit
            '****************
            dlgDownloadComplete = New DownloadCompleteSafe(AddressOf DownloadComplete)
            ' Any failure in the request stage, including a rejected file name, reports
            ' cancelled=True to the UI and ends the work.
            Me.Invoke(dlgDownloadComplete, True)
            Exit Sub
        End Try

        'Receive the File
        If strReceiveIDDocu <> "FEHLER" Then
            'prepare the response to the request.
            Dim intLength As Long = objResponse.ContentLength

            'Set up some Variables
            Dim lngReadBytes As Long
            ' intLength is the response's Content-Length in bytes and serves as the divisor for
            ' the percentage.
            Dim lngReadBytesTotal As Long
            Dim lngPercent As Long
            Dim dlgChangeTexts As New ChangeTextsSafe(AddressOf ChangeTexts)
            Dim dlgDownloadComplete2 As DownloadCompleteSafe
            'Set text before Download
            Me.Invoke(dlgChangeTexts, intLength, 0, 0, 0)

            ' FileMode.Create creates or truncates the target file.
            remoteFile = New System.IO.FileStream(strCompleteFilename, System.IO.FileMode.Create)
            Dim stp As New System.Diagnostics.Stopwatch
            Dim dblKbPerSecond As Double = -1
            Dim lngChangeTextsCount As Long = 0
            Try
                ' Reads 4096-byte chunks until Read returns 0; cancellation is checked before each
                ' chunk, so a cancel takes effect within one chunk.
                Do While True
                    If BackgroundWorker1.CancellationPending Then
                        'User pressed Cancel Button
                        'Do not download and close
                        Exit Do
                    End If
                    ' The stopwatch runs across read, progress update and write and accumulates
                    ' over five chunks until Reset.
                    stp.Start()
                    byteArray = New Byte(4095) {}
                    lngReadBytes = objResponse.GetResponseStream().Read(byteArray, 0, 4096)
                    lngReadBytesTotal += lngReadBytes
                    ' Example: 8192 of 20480 bytes gives 40; the Double quotient is rounded when
                    ' stored in the Long, so 2048 of 3000 gives 68.
                    lngPercent = lngReadBytesTotal * 100 / intLength
                    Me.Invoke(dlgChangeTexts, intLength, lngReadBytesTotal, lngPercent, dblKbPerSecond)
                    ' A zero-byte read marks the end of the body; the final progress update has
                    ' already been shown before leaving.
                    If lngReadBytes = 0 Then
                        Exit Do
                    End If
                    remoteFile.Write(byteArray, 0, lngReadBytes)
                    stp.Stop()
                    lngChangeTextsCount += 1
                    If lngChangeTextsCount >= 5 Then
                        ' Bytes per second over the last five chunks, each counted as 4096 bytes:
                        ' 20480 bytes in 500 ms gives 40960, which ChangeTexts shows as 40 KB/s.
                        dblKbPerSecond = 4096 * 5 / (stp.ElapsedMilliseconds / 1000)
                        ' Reset starts the next five-chunk window from zero.
                        stp.Reset()
                        lngChangeTextsCount = 0
                    End If
                Loop

            Finally
                'Exiting the Download loop, also when a read or write throws
                objResponse.GetResponseStream.Close()
                remoteFile.Close()
            End Try

            ' After a cancel the downloaded file is deleted and the work ends here, without the
            ' unzip and without the success report below.
            If BackgroundWorker1.CancellationPending Then
                'User cancelled the Download
                'Delete the file from the Temp-Directory
                File.Delete(strCompleteFilename)
                dlgDownloadComplete = New DownloadCompleteSafe(AddressOf DownloadComplete)
                Me.Invoke(dlgDownloadComplete, True)
                ' Set after DownloadComplete(True), so the caller sees "Close" instead of the
                ' "Fehler" that DownloadComplete writes.
                aktLizenzPur.Status = "Close"
                Try
                    Me.Close()
                Catch ex As Exception
                    'No close is done since this Windows message was generated from Backgroundworker
                    'End of Backgroundworker process may cause an Invoke-Error
                End Try
                Exit Sub
            End If

            'Do the work with the downloaded file
            '------------------------------------
            If File.Exists(strCompleteFilename) Then

                ' Any exception while preparing folders, deleting old files or extracting shows a
                ' message and reports failure.
                Try
                    Dim strRENBEDORPruefbuchAPPDATADir As String
                    ' Dir returns an empty string when the folder does not exist; only then are
                    ' the program-data folder and its Protokolle subfolder created under the
                    ' common application data path, each given rights through SetAccountRights.
                    If Dir(strSYSDirectoryProtokolle, FileAttribute.Directory) = "" Then
                        strRENBEDORPruefbuchAPPDATADir = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                        'Create Dir for RENBEDOR Prüfbuch Programmdata
                        If Dir(strRENBEDORPruefbuchAPPDATADir & "\RENBEDORPruef6", FileAttribute.Directory) = "" Then
                            MkDir(strRENBEDORPruefbuchAPPDATADir & "\RENBEDORPruef6")
                            SetAccountRights(strRENBEDORPruefbuchAPPDATADir & "\RENBEDORPruef6")
                        End If
                        'Create Dir for RENBEDOR Prüfbuch Programmdata Downloads
                        If Dir(strRENBEDORPruefbuchAPPDATADir & "\RENBEDORPruef6\Protokolle", FileAttribute.Directory) = "" Then
                            MkDir(strRENBEDORPruefbuchAPPDATADir & "\RENBEDORPruef6\Protokolle")
                            SetAccountRights(strRENBEDORPruefbuchAPPDATADir & "\RENBEDORPruef6\Protokolle")
                        End If
                    End If

                    'Delete all unzipped files
                    Dim strDateien() As String = System.IO.Directory.GetFileSystemEntries(strSYSDirectoryProtokolle)
                    Dim strDatei As String
                    ' Only files are removed; subfolders of the protocols folder and their
                    ' contents stay.
                    For Each strDatei In strDateien
                        If Not System.IO.Directory.Exists(strDatei) Then
                            File.Delete(System.IO.Path.Combine(strSYSDirectoryProtokolle, System.IO.Path.GetFileName(strDatei)))
                        End If
                    Next

                    'Unzip the newly downloaded archive
                    Dim c1Zip As C1.C1Zip.C1ZipFile
                    c1Zip = New C1.C1Zip.C1ZipFile
                    c1Zip.Open(strCompleteFilename)
                    For Each entry As C1.C1Zip.C1ZipEntry In c1Zip.Entries
                        ' Each entry name passes through PfadImOrdner, so an entry such as
                        ' ..\x.txt that would land outside the protocols folder throws and ends in
                        ' the Catch.
                        entry.Extract(PfadImOrdner(strSYSDirectoryProtokolle, entry.FileName))
                    Next
                    'Delete the useless zip file
                    File.Delete(strCompleteFilename)

                Catch ex As Exception
                    'There was an error opening the zip
                    MessageBox.Show("Ungültige ZIP Datei." & ex.Message, "RENBEDOR Prüfbuch Protokolle ZIP")
                    ' The download is reported as failed, not as success.
                    Me.Invoke(New DownloadCompleteSafe(AddressOf DownloadComplete), True)
                    Exit Sub
                End Try
            End If

            'Must be called after the file is unzipped
            dlgDownloadComplete2 = New DownloadCompleteSafe(AddressOf DownloadComplete)
            ' False reports success, which sets status "Update" and closes the form.
            Me.Invoke(dlgDownloadComplete2, False)

        Else
            'Error receiving File
            MessageBox.Show("Die Protokoll-Datei konnte vom RENBEDOR-Server nicht geladen werden!", "RENBEDOR Prüfbuch Protokolle")
            ' Reached when the decrypted IDDocu is exactly "FEHLER"; nothing is downloaded, and
            ' CancelAsync only sets CancellationPending on the worker.
            BackgroundWorker1.CancelAsync()
        End If


    End Sub

    ''' <summary>
    ''' Resolves strName inside strOrdner and returns the absolute path, or throws IOException if it
    ''' leaves that folder; an empty strOrdner means the current directory. With base C:\Temp,
    ''' "a.zip" gives C:\Temp\a.zip, "..\a.zip" resolves to C:\a.zip and throws, and an empty name
    ''' resolves to C:\Temp itself, which the equality test accepts.
    ''' </summary>
    Private Function PfadImOrdner(ByVal strOrdner As String, ByVal strName As String) As String
        Dim strBasis As String = If(strOrdner = "", Directory.GetCurrentDirectory(), Path.GetFullPath(strOrdner))
        Dim strVoll As String = Path.GetFullPath(Path.Combine(strBasis, strName))
        ' The prefix test appends a separator so that a sibling such as C:\Temp2 does not pass as
        ' inside C:\Temp; both comparisons ignore case.
        Dim strPraefix As String = strBasis.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        If String.Equals(strVoll.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar), strPraefix, StringComparison.OrdinalIgnoreCase) _
            OrElse strVoll.StartsWith(strPraefix & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) Then
            Return strVoll
        End If
        Throw New IOException("Ungültiger Dateiname: " & strName)
    End Function


End Class
