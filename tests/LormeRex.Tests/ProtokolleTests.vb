Imports System.Diagnostics
Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The protocol list (files of the protocol folder, copied to a folder the user picks), the protocol
''' update against the download server stand-in, and the proxy settings dialog.
''' </summary>
Public Class ProtokolleTests

    ''' <summary>A protocol folder with two files of known size and date.</summary>
    Private Shared Function ProtokollOrdner() As String
        ' Each call makes its own folder under the temp path, so tests never share protocol files;
        ' the "N" format gives the GUID without dashes.
        Dim strOrdner As String = Path.Combine(Path.GetTempPath(), "lrxprot" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strOrdner)
        ' 5000 zero bytes, listed as "5 KB" and checked again by length after the copy-all; the
        ' 9-byte text file beside it is expected as "1 KB".
        File.WriteAllBytes(Path.Combine(strOrdner, "Prüfprotokoll Fenster.pdf"), New Byte(4999) {})
        File.WriteAllText(Path.Combine(strOrdner, "Anleitung.txt"), "Anleitung")
        ' A fixed write time on both files makes the date column of the listed rows predictable
        ' for the row assertion.
        For Each strDatei In Directory.GetFiles(strOrdner)
            File.SetLastWriteTime(strDatei, New Date(2023, 4, 5, 10, 0, 0))
        Next
        ' The list reads the folder named by this program global, and the plain Form becomes the
        ' main form the program's dialogs refer to.
        LormeRex.strSYSDirectoryProtokolle = strOrdner
        LormeRex.aktfrmHaupt = New Form
        Return strOrdner
    End Function

    ''' <summary>Shows the list and waits until its first timer tick has read the folder.</summary>
    Private Shared Function ListeZeigen() As LormeRex.frmProtokolleListe
        Dim f As New LormeRex.frmProtokolleListe
        f.Show()
        ' The grid stays empty until the form's first timer tick has read the folder; the
        ' 10-second limit ends the loop so a grid that never fills fails the assertions instead of
        ' hanging the test.
        Dim ende As Date = Now.AddSeconds(10)
        Do While f.dgOrdner.Rows.Count = 0 AndAlso Now < ende
            DialogWaechter.Warten(50)
        Loop
        Return f
    End Function

    <Fact>
    Public Sub ListShowsTheFilesAndCopiesOneAndAllWithoutOverwriting()
        Dim strOrdner As String = ProtokollOrdner()
        Dim strZiel As String = Path.Combine(strOrdner, "Ziel")
        Directory.CreateDirectory(strZiel)
        ' The folder dialog (Mono's FolderBrowserDialog form) is answered with the target folder.
        Using w As New DialogWaechter(Function(d)
                                          ' The watcher hands every open form to this callback;
                                          ' Mono's folder browser is a form whose private "owner"
                                          ' field holds the FolderBrowserDialog, read by
                                          ' reflection. Any other form returns False and is not
                                          ' treated as handled here.
                                          Dim dlg = TryCast(d.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(d), FolderBrowserDialog)
                                          If dlg Is Nothing Then Return False
                                          ' Setting the path and DialogResult.OK closes the
                                          ' browser as if the user had picked the target folder,
                                          ' so every copy in this test goes to strZiel.
                                          dlg.SelectedPath = strZiel
                                          d.DialogResult = DialogResult.OK
                                          Return True
                                      End Function),
              f As LormeRex.frmProtokolleListe = ListeZeigen()
            ' Each grid row becomes "Dateiname|Endung|Groesse|Aenderung" from the cell texts in
            ' grid order, so the expected array also fixes Anleitung.txt before the PDF.
            Dim zeilen = f.dgOrdner.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Select(
                Function(r) String.Join("|", {"Dateiname", "Endung", "Groesse", "Aenderung"}.Select(Function(k) r.Cells(k).Text))).ToArray()
            Assert.Equal({"Anleitung.txt|txt|1 KB|05.04.2023", "Prüfprotokoll Fenster.pdf|pdf|5 KB|05.04.2023"}, zeilen)
            Assert.Equal("Datensätze: 2", f.lblDatensaetze.Text)

            ' One file: copied, then opened with its program through xdg-open.
            f.dgOrdner.Selected.Rows.Add(f.dgOrdner.Rows(0))
            ' The Geoeffnet list must hold exactly the copied path in the target folder, which
            ' shows the copy is opened, not the source file.
            Using x As New XdgOpenProtokoll()
                ' Rows(0) is Anleitung.txt, so only that file is copied.
                DialogWaechter.Klicken(f, "butEditPruefbuchDaten")
                Assert.Equal({Path.Combine(strZiel, "Anleitung.txt")}, x.Geoeffnet())
            End Using
            Assert.Equal("Anleitung", File.ReadAllText(Path.Combine(strZiel, "Anleitung.txt")))

            ' An existing file is neither overwritten by the single copy nor by copying all.
            File.WriteAllText(Path.Combine(strZiel, "Anleitung.txt"), "geändert")
            ' The same selection again finds the file already in the target, which gives the first
            ' expected message and leaves the changed text in place.
            DialogWaechter.Klicken(f, "butEditPruefbuchDaten")
            ' Copy-all still reports success although one file was skipped; the PDF, absent from
            ' the target before, arrives with its 5000 bytes.
            DialogWaechter.Klicken(f, "butProtokolleKomplett")
            Assert.Equal({"Das Protokoll ist in dem ausgewählten Ordner bereits vorhanden und kann daher nicht kopiert werden.",
                          "Alle Protokolle wurden in das ausgewählte Verzeichnis kopiert."}, w.Meldungen)
            Assert.Equal("geändert", File.ReadAllText(Path.Combine(strZiel, "Anleitung.txt")))
            Assert.Equal(5000, New FileInfo(Path.Combine(strZiel, "Prüfprotokoll Fenster.pdf")).Length)
            f.Close()
        End Using
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub UpdateAgainstTheStandInServerShowsTheRefusalAndKeepsTheFolder(bolProxy As Boolean)
        Dim strOrdner As String = ProtokollOrdner()
        ' A sorted "name:length" snapshot, so the before and after comparison does not depend on
        ' enumeration order.
        Dim inhalt = Function() Directory.GetFiles(strOrdner).Select(Function(s) Path.GetFileName(s) & ":" & New FileInfo(s).Length).OrderBy(Function(s) s).ToArray()
        Dim vorher As String() = inhalt()

        ' The stand-in server on a free port of 127.0.0.1, reached without any proxy.
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        ' Port 0 lets the system choose a free port; the listener is stopped at once so the server
        ' process can bind that port itself.
        l.Start()
        Dim intPort As Integer = DirectCast(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        ' Runs DownloadServer.exe from the test assembly's folder under mono with the port as its
        ' argument; standard output is redirected so the test can wait for the server's first
        ' line.
        Dim server As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Path.GetDirectoryName(GetType(ProtokolleTests).Assembly.Location), "DownloadServer.exe") & """ " & intPort) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        ' DefaultWebProxy is process-wide, so it is kept here and restored in Finally for later
        ' tests.
        Dim alterProxy As IWebProxy = WebRequest.DefaultWebProxy
        Dim proxy As Sockets.TcpListener = Nothing
        Try
            ' ReadLine blocks until the server has printed its first line, so no request is sent
            ' before it is running.
            Assert.Contains("DownloadServer", server.StandardOutput.ReadLine())
            ' A WebProxy without an address replaces any system proxy for requests that use the
            ' default proxy.
            WebRequest.DefaultWebProxy = New WebProxy()
            LormeRex.strSYSProxyServer = ""
            LormeRex.strSYSUpdateGetFile = "http://127.0.0.1:" & intPort & "/"
            If bolProxy Then
                ' Through a proxy that asks for Basic credentials and answers with the server's refusal itself.
                proxy = BasicProxy.Starten("meier:geheim", "IDDocu: " & LormeRex.strClientInfoEncrypt("FEHLER") & vbCrLf)
                LormeRex.strSYSProxyServer = "127.0.0.1:" & DirectCast(proxy.LocalEndpoint, IPEndPoint).Port
                LormeRex.strSYSProxyUser = "meier"
                LormeRex.strSYSProxyPassword = "geheim"
                LormeRex.strSYSProxyDomain = ""
                LormeRex.strSYSProxyAuthType = 1
                ' A host in the reserved .test domain cannot be reached directly, so the answer in
                ' this case can only come from the proxy.
                LormeRex.strSYSUpdateGetFile = "http://update.renbedor.test/GetFile"
            End If

            ' The update dialog: Weiter starts the download; after the refusal, Abbrechen closes it.
            Dim w As DialogWaechter = Nothing
            ' Set inside the callback at the moment Abbrechen is clicked and checked after the
            ' dialog has closed.
            Dim bolAbbruchSichtbar As Boolean
            ' w is declared before it is assigned so the callback can read the Meldungen of the
            ' very watcher it belongs to.
            w = New DialogWaechter(Function(d)
                                       Dim u = TryCast(d, LormeRex.frmProtokollUpdate)
                                       If u Is Nothing Then Return False
                                       ' The watcher calls this on each tick: a visible Weiter
                                       ' starts the download; once a message was collected or the
                                       ' label reports "nicht abgeschlossen", and the worker has
                                       ' finished, Abbrechen is clicked. The callback returns True
                                       ' for the update dialog even on ticks where it only waits.
                                       If u.butWeiter.Visible Then
                                           u.butWeiter.PerformClick()
                                       ElseIf (w.Meldungen.Count > 0 OrElse u.lblNachrichten.Text.Contains("nicht abgeschlossen")) AndAlso Not u.BackgroundWorker1.IsBusy Then
                                           bolAbbruchSichtbar = u.butAbbruch.Visible
                                           u.butAbbruch.PerformClick()
                                       End If
                                       Return True
                                   End Function)
            Using w
                Using f As LormeRex.frmProtokolleListe = ListeZeigen()
                    DialogWaechter.Klicken(f, "mnuProtokolleAktualisieren")
                    ' Exactly one message, the refusal, in both the direct and the proxy case.
                    Assert.Equal({"Die Protokoll-Datei konnte vom RENBEDOR-Server nicht geladen werden!"}, w.Meldungen)
                    Assert.True(bolAbbruchSichtbar)
                    ' The failed update leaves both files listed.
                    Assert.Equal(2, f.dgOrdner.Rows.Count)
                    f.Close()
                End Using
            End Using
            ' Names and sizes of the folder are unchanged by the refused update.
            Assert.Equal(vorher, inhalt())
        Finally
            WebRequest.DefaultWebProxy = alterProxy
            ' Clearing the proxy server keeps later tests from sending requests through the
            ' stopped proxy.
            LormeRex.strSYSProxyServer = ""
            ' The null-conditional call covers the direct case, where no proxy listener was
            ' started.
            proxy?.Stop()
            ' Kill and WaitForExit make sure the server process has ended and released its port
            ' before the next test.
            server.Kill()
            server.WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub ProxyDialogStoresTheSettingsWithTheEncryptedPassword()
        ' TestDb creates fresh databases and points the program's connection strings at them, so
        ' the dialog saves into the staProxy table queried below.
        Dim db As New TestDb()
        Using w As New DialogWaechter(), f As New LormeRex.frmOPTKonfiguration()
            f.Show()
            f.txtProxyServer.Text = "proxy.firma.local:8080"
            f.txtProxyUser.Text = "meier"
            f.txtProxyPassword.Text = "geheim"
            f.txtProxyDomain.Text = "FIRMA"
            ' Auth type 3 is expected to show as "Ntlm" in the combo when the dialog is opened
            ' again.
            f.cmbProxyAuthType.Value = 3
            f.butSpeichern.PerformClick()
        End Using
        Dim dt As DataTable = db.Query(False, "SELECT * FROM staProxy")
        Assert.Equal(1, dt.Rows.Count)
        ' The stored value differs from the typed password, and the program's strDecrypt turns it
        ' back into it.
        Assert.NotEqual("geheim", dt.Rows(0)("ProxyPassword"))
        Assert.Equal("geheim", LormeRex.strDecrypt(CStr(dt.Rows(0)("ProxyPassword"))))

        ' Opening again shows the stored row; saving changes it instead of adding one.
        LormeRex.strSYSProxyPassword = ""
        Using w As New DialogWaechter(), f As New LormeRex.frmOPTKonfiguration()
            f.Show()
            Assert.Equal({"proxy.firma.local:8080", "meier", "geheim", "FIRMA", "Ntlm"},
                         {f.txtProxyServer.Text, f.txtProxyUser.Text, f.txtProxyPassword.Text, f.txtProxyDomain.Text, f.cmbProxyAuthType.Text})
            f.txtProxyServer.Text = "proxy2"
            f.butSpeichern.PerformClick()
        End Using
        ' Still one row: the second save updates the stored row instead of inserting another.
        Assert.Equal(1, db.Query(False, "SELECT * FROM staProxy").Rows.Count)
        ' After saving, the program globals hold the new values, with the auth type as 3.
        Assert.Equal({"proxy2", "meier", "geheim", "FIRMA", "3"},
                     {LormeRex.strSYSProxyServer, LormeRex.strSYSProxyUser, LormeRex.strSYSProxyPassword, LormeRex.strSYSProxyDomain, CStr(LormeRex.strSYSProxyAuthType)})
        LormeRex.strSYSProxyServer = ""
    End Sub

End Class
