Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports LormeRex

''' <summary>
''' The main window: its start on fresh folders up to the licence check, the ribbon commands
''' behind the licence, the licence wizard and the data path test.
''' </summary>
Public Class HauptTests

    ''' <summary>
    ''' Points the database folders at a fresh temporary folder, creates frmHaupt and shows it, and
    ''' waits for its first tick: the licence check (closed decoder) opens the wizard, which the
    ''' caller's DialogWaechter answers through Assistent (set below).
    ''' </summary>
    Private Shared Function HauptStarten(ByVal strOrdner As String) As frmHaupt
        ' These Shared paths and connection strings are read by frmHaupt, so they must be set
        ' before the form is created; read and write point at the same file.
        strSYSDBPfad = strOrdner
        ' Backslash paths work on Unix too, because the OleDb connection stub turns them into
        ' slashes there.
        strSYSDBUserPfad = strOrdner & "\user"
        strConnectionRead = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strSYSDBPfad & "\RENBEDORPruef6.fgd"
        strConnectionWrite = strConnectionRead
        strConnectionUserRead = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strSYSDBUserPfad & "\RENBEDORPruef6User.fgd"
        strConnectionUserWrite = strConnectionUserRead
        ' The flag is Shared, so it is reset here in case an earlier test left it True.
        bolAssistentBeantwortet = False

        Dim f As New frmHaupt
        f.Show()
        ' Waits until the wizard has been answered and the main form is enabled again, for up to
        ' 20 seconds; on timeout the assert below fails instead of the test hanging.
        Dim ende As Date = Now.AddSeconds(20)
        Do Until (bolAssistentBeantwortet AndAlso f.Enabled) OrElse Now > ende
            DialogWaechter.Warten(100)
        Loop
        Assert.True(bolAssistentBeantwortet, "Der Lizenzassistent wurde nicht geöffnet.")
        Return f
    End Function

    ''' <summary>
    ''' Set by Assistent from the DialogWaechter timer and read by the wait loop in HauptStarten.
    ''' </summary>
    Private Shared bolAssistentBeantwortet As Boolean
    ''' <summary>
    ''' The last wizard seen, kept so tests can check it was disposed after cancelling.
    ''' </summary>
    Private Shared aktAssistent As frmLizenzAssistent

    ''' <summary>Closes the licence wizard with Abbrechen, every other dialog with Close.</summary>
    Private Shared Function Assistent(ByVal f As Form, ByVal geoeffnet As List(Of String)) As Boolean
        If TypeOf f Is frmLizenzAssistent Then
            bolAssistentBeantwortet = True
            aktAssistent = CType(f, frmLizenzAssistent)
            CType(f, frmLizenzAssistent).butAbbruch.PerformClick()
        ElseIf Not geoeffnet.Contains(f.Name) Then
            geoeffnet.Add(f.Name)
            f.Close()
        End If
        Return True
    End Function

    Private Shared Function NeuerOrdner() As String
        ' A GUID makes each test's folder unique; the folder is not created here, since the test
        ' that starts frmHaupt finds the databases made under it.
        Return Path.Combine(Path.GetTempPath(), "lrx" & Guid.NewGuid.ToString("N"))
    End Function

    Private Shared Sub Klicken(ByVal f As frmHaupt, ByVal strKey As String)
        DialogWaechter.Klicken(f, strKey)
        ' Gives any forms or message boxes opened by the click 300 ms of message loop before the
        ' test checks them.
        DialogWaechter.Warten(300)
    End Sub

    <Fact>
    Public Sub Start_macht_die_Datenbanken_und_zeigt_ohne_Lizenz_nur_Lizenz_RENBEDOR_Info()
        Dim geoeffnet As New List(Of String)
        Using w As New DialogWaechter(Function(d) Assistent(d, geoeffnet))
            Dim strOrdner As String = NeuerOrdner()
            Dim f As frmHaupt = HauptStarten(strOrdner)
            Try
                Assert.True(File.Exists(Path.Combine(strOrdner, "RENBEDORPruef6.fgd")))
                Assert.True(File.Exists(Path.Combine(strOrdner, "user", "RENBEDORPruef6User.fgd")))
                Dim tabs = f.MainUltraToolbarsManager.Ribbon.Tabs
                ' Of the five ribbon tabs, only Lizenz, RENBEDOR and Info are visible without a
                ' valid licence.
                Assert.Equal({"Lizenz", "RENBEDOR", "Info"}, {"Start", "Lizenz", "Update", "RENBEDOR", "Info"}.Where(Function(k) tabs(k).Visible))
                Assert.False(bolSYSAppLizenzGueltig)
                ' The start shows no message box.
                Assert.Empty(w.Meldungen)
                ' A dialog with an owner that is left to the finalizer ends the program under Mono.
                Assert.True(aktAssistent.IsDisposed)
                ' The licence menu opens a new wizard, which Assistent cancels, so aktAssistent
                ' again refers to a disposed form.
                Klicken(f, "mnuDatenLizenz")
                Assert.True(aktAssistent.IsDisposed)
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Start_meldet_einen_Datenordner_der_nicht_angelegt_werden_kann()
        ' A file stands where the data folder should be, so the databases cannot be made.
        Dim strDatei As String = NeuerOrdner()
        ' A file, not a folder, stands at this path, so the data folder cannot be created under
        ' it.
        File.WriteAllText(strDatei, "")
        strSYSDBPfad = strDatei
        strSYSDBUserPfad = strDatei & "\user"
        Using w As New DialogWaechter()
            ' Constructing frmHaupt is enough to run the failing start; the form is disposed
            ' without being shown, and exactly one message box is expected.
            Dim f As New frmHaupt
            f.Dispose()
            Assert.StartsWith("Der Programmstart konnte nicht vollständig durchgeführt werden: ", w.Meldungen.Single())
        End Using
    End Sub

    <Fact>
    Public Sub Schliessen_speichert_die_Fensterposition_fuer_den_naechsten_Start()
        ' The settings file lies under CommonApplicationData, outside the temporary folder, so it
        ' is deleted before closing and again at the end.
        Dim strSettings As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RENBEDORPruef6", "Settings.xml")
        Dim geoeffnet As New List(Of String)
        Using w As New DialogWaechter(Function(d) Assistent(d, geoeffnet))
            Dim strOrdner As String = NeuerOrdner()
            Dim f As frmHaupt = HauptStarten(strOrdner)
            If File.Exists(strSettings) Then File.Delete(strSettings)
            f.Bounds = New Drawing.Rectangle(40, 30, 900, 700)
            ' Closing a form shown with Show saves its bounds and disposes it.
            f.Close()
            Assert.True(f.IsDisposed)
            Assert.True(File.Exists(strSettings))

            ' A second start on the same folder must restore the saved rectangle.
            f = HauptStarten(strOrdner)
            Try
                Assert.Equal(New Drawing.Rectangle(40, 30, 900, 700), f.Bounds)
            Finally
                f.Dispose()
                File.Delete(strSettings)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Web_Seiten_oeffnen_ihre_Adresse_mit_xdg_open()
        Dim geoeffnet As New List(Of String)
        Using w As New DialogWaechter(Function(d) Assistent(d, geoeffnet)), x As New XdgOpenProtokoll()
            Dim f As frmHaupt = HauptStarten(NeuerOrdner())
            Try
                Klicken(f, "mnuRENBEDORShop")
                ' The Shop command must pass on exactly this one address, as XdgOpenProtokoll
                ' records it.
                Assert.Equal({"https://www.renbedor.at/shop"}, x.Geoeffnet())
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Hinter_der_Lizenz_oeffnen_Start_und_Update_ihre_Formulare()
        Dim geoeffnet As New List(Of String)
        Using w As New DialogWaechter(Function(d) Assistent(d, geoeffnet))
            Dim f As frmHaupt = HauptStarten(NeuerOrdner())
            Try
                ' The state a passed licence check leaves: the licence valid and the full ribbon.
                bolSYSAppLizenzGueltig = True
                ' MakeMenu is private, so it is called through reflection, with True for the full
                ' ribbon.
                GetType(frmHaupt).GetMethod("MakeMenu", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {True})

                ' Each of these four commands opens its own list form as an MDI child, in click
                ' order.
                For Each strKey As String In {"mnuPruefbuchProjekte", "mnuPruefbuchPruefbuecher", "mnuPruefbuchPruefbuecherZ", "mnuProtokolleListe"}
                    Klicken(f, strKey)
                Next
                Assert.Equal({"frmProjekteListe", "frmPruefbuchListe", "frmPruefbuchZListe", "frmProtokolleListe"}, f.MdiChildren.Select(Function(c) c.Name).ToArray())

                Klicken(f, "mnuDatenUpdateOnline")
                ' The data update form opens as a dialog, which Assistent records by name and
                ' closes.
                Assert.Equal({"frmLokalWebUpdate"}, geoeffnet)

                Klicken(f, "mnuSoftwareUpdateOnline")
                ' The update service stub reports 6.0 as the current version, so the check answers
                ' with this single message.
                Assert.Equal({"Sie verwenden die aktuelle Softwareversion 6.0."}, w.Meldungen)
            Finally
                ' The flag is Shared, so it is reset for the tests that expect an unlicensed
                ' start.
                bolSYSAppLizenzGueltig = False
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Lizenzassistent_zeigt_die_Ablehnung_des_Lizenzservers_und_meldet_Fehler()
        Dim db As New TestDb()
        Using w As New DialogWaechter()
            Dim aktLizenzPur As New clsLizenzPur("", "", "", "", "")
            ' The wizard writes its result into aktLizenzPur, read back through Status below.
            Dim f As New frmLizenzAssistent With {.aktLizenzPur = aktLizenzPur, .bolStart = True}
            f.Show()
            f.txtKunde.Text = "Bau GmbH"
            f.txtOrt.Text = "Linz"
            f.txtLizenzkey.Text = "1234-5678-9012"
            ' The refusal must show exactly one message box and leave staAppLizenzen without a
            ' row.
            f.butAktivieren.PerformClick()

            Assert.Equal("Fehler", aktLizenzPur.Status)
            Assert.Equal({"Der RENBEDOR Lizenzserver hat die Aktivierung abgelehnt: Der Lizenzschlüssel ist nicht gültig."}, w.Meldungen)
            Assert.Equal(0, db.Query(False, "SELECT * FROM staAppLizenzen").Rows.Count)
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub Online_Verbindung_testen_meldet_sich_mit_Basic_beim_Proxy_an()
        Dim geoeffnet As New List(Of String)
        ' The proxy answers 200 only to the Basic credentials meier:geheim and 407 to any other
        ' request.
        Dim l As Net.Sockets.TcpListener = BasicProxy.Starten("meier:geheim")
        Using w As New DialogWaechter(Function(d) Assistent(d, geoeffnet))
            Dim f As frmHaupt = HauptStarten(NeuerOrdner())
            Try
                strSYSProxyServer = "127.0.0.1:" & DirectCast(l.LocalEndpoint, Net.IPEndPoint).Port
                strSYSProxyUser = "meier"
                strSYSProxyPassword = "geheim"
                strSYSProxyDomain = ""
                strSYSProxyAuthType = 1
                ' This host never has to resolve, because the request goes to the local proxy,
                ' which answers 200 itself.
                strSYSUpdateGetFile = "http://update.renbedor.test/GetFile"
                Klicken(f, "mnuHelpOnlineVerbindungtesten")
                Assert.StartsWith("Die Verbindung zum RENBEDOR Server http://update.renbedor.test/GetFile wurde hergestellt.", w.Meldungen.Single())
            Finally
                ' The shared proxy setting is cleared, and stopping the listener ends the proxy
                ' thread through its catch.
                strSYSProxyServer = ""
                l.Stop()
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Datenpfad_testen_meldet_die_Rechte_eines_beschreibbaren_und_eines_schreibgeschuetzten_Ordners()
        Dim geoeffnet As New List(Of String)
        Using w As New DialogWaechter(Function(d) Assistent(d, geoeffnet))
            Dim strOrdner As String = NeuerOrdner()
            Dim f As frmHaupt = HauptStarten(strOrdner)
            Try
                Klicken(f, "mnuHelpDBPfadBerechtigungenTesten")
                ' chmod 555 takes write rights from the data folder, so the second click must
                ' report none.
                Process.Start("chmod", "555 " & strOrdner).WaitForExit()
                Klicken(f, "mnuHelpDBPfadBerechtigungenTesten")

                ' Each click shows one message box: the first for the writable folder, the second
                ' for the read-only one.
                Assert.Equal(2, w.Meldungen.Count)
                Assert.Contains("Vollzugriff: ja, Schreibrechte: ja" & vbCrLf & "Datenbank:", w.Meldungen(0))
                Assert.EndsWith("Die Schreibrechte für den Datenordner und den Datenfile sind vorhanden.", w.Meldungen(0))
                Assert.Contains("Vollzugriff: nein, Schreibrechte: nein" & vbCrLf & "Datenbank:", w.Meldungen(1))
                Assert.EndsWith("keine Schreibrechte für den Datenordner und/oder den Datenfile besitzen!", w.Meldungen(1))
            Finally
                ' Write rights are given back so the folder can be changed again after the test.
                Process.Start("chmod", "755 " & strOrdner).WaitForExit()
                f.Dispose()
            End Try
        End Using
    End Sub

End Class
