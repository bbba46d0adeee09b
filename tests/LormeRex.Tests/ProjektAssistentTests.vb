Imports System.Windows.Forms
Imports T = LormeRex.Tests.ProjektTestdaten

''' <summary>
''' Drives the project wizard and the book-change form through their buttons and checks what ends up
''' in staProjekte and staProjekteDaten. Each test starts from ProjektTestdaten.Start, whose
''' Prüfbuch PB6 has rows for 120301A, 120302 and 120305, and feeds an ONLV text from
''' ProjektTestdaten.Onlv in through Waehle. DialogWaechter answers the dialogs the buttons open and
''' collects the messages shown; counting them tells a clean save from a failed one. Failed saves
''' are forced with triggers that raise ABORT on insert or update.
''' </summary>
Public Class ProjektAssistentTests

    ''' <summary>Shows the wizard, picks the file strOnlv in its file dialog and returns the wizard.</summary>
    Private Shared Function Waehle(db As TestDb, strOnlv As String) As LormeRex.frmProjektAssistent
        Dim strPfad As String = Path.Combine(db.Ordner, "lv.onlv")
        File.WriteAllText(strPfad, strOnlv)
        Dim f As New LormeRex.frmProjektAssistent
        f.Show()
        Application.DoEvents()
        ' The watcher hands the file dialog opened by the search button to Dateiwahl, which types
        ' the path and presses Open.
        Using w As New DialogWaechter(Function(d) T.Dateiwahl(d, strPfad))
            f.butONLVDatenSuchen.PerformClick()
        End Using
        Return f
    End Function

    <Theory>
    <InlineData("")>
    <InlineData("ONLV")>
    Public Sub MakesAProjectWithTheMatchingPruefbuchRowsFolgepositionenIncluded(strPrefix As String)
        Dim db As TestDb = T.Start()
        ' With prefix ONLV, every element of the same file is written as ONLV:name under a
        ' prefixed namespace declaration, so both runs must give the same project.
        Dim f = Waehle(db, T.Onlv(prefix:=strPrefix))
        Assert.Contains("Es wurde das gültige Prüfbuch FSV-Prüfbuch 6 zugeordnet.", f.txtTab1Meldung.Text)
        Assert.Contains("Die Validierung gegen das Prüfbuch-Schema war erfolgreich.", f.txtTab1Meldung.Text)

        Using w As New DialogWaechter()
            f.butWeiter.PerformClick()
            Assert.Empty(w.Meldungen)
        End Using

        Assert.True(f.IsDisposed)
        Dim p As DataRow = db.Query(True, "SELECT * FROM staProjekte").Rows.Cast(Of DataRow).Single()
        ' Projektkennung joins the file's lvcode and vorhaben, A1 and Umfahrung Testdorf.
        Assert.Equal({"PB6", "A1 Umfahrung Testdorf", T.Ns}, {p("IDPruefbuch"), p("Projektkennung"), p("ONLVNamespaceUri")})
        Assert.Equal(f.aktSTRIDProjekt, p("IDProjekt"))
        ' Only positions that are both in the file and in PB6 are stored: 01A (Verdichtung) and 02
        ' (Tragfähigkeit). 01B has no book row and 05 is not in the file.
        Assert.Equal({"01|12|03|01|A|Aushub Kl. 3|120.00|Verdichtung", "01|12|03|02||Planum|300.00|Tragfähigkeit"},
                     db.Query(True, "SELECT * FROM staProjekteDaten WHERE IDProjekt='" & CStr(p("IDProjekt")) & "' ORDER BY LG, ULG, Pos, FPos").Rows.Cast(Of DataRow).
                        Select(Function(r) String.Join("|", r("OG"), r("LG"), r("ULG"), r("Pos"), r("FPos"), r("Bezeichnung"), r("LVMenge"), r("Pruefgut"))).ToArray())
    End Sub

    <Theory>
    <InlineData("urn:andere", "120.00", False, "Die ausgewählte ONLV Datei entspricht nicht dem Anwendungsbereich des FSV-Prüfbuches")>
    <InlineData(T.Ns, "viel", False, "XML-XSD Validierungsfehler")>
    <InlineData(T.Ns, "120.00", True, "OG Daten gefunden, welche nicht der FSV-VI zugeordnet sind.")>
    Public Sub TellsWhyAFileIsRefusedOrOnlyPartlyTaken(strNs As String, strMenge As String, bolFremdeOG As Boolean, strMeldung As String)
        Dim db As TestDb = T.Start()
        ' The three cases are a foreign namespace, a non-decimal lvmenge that breaks the schema's
        ' global lvmenge element, and an extra OG 02 whose lb is not FSV-VI, which leaves the file
        ' only partly taken.
        Dim f = Waehle(db, T.Onlv(strNs, strMenge, If(bolFremdeOG, "<og nr=""02""><ueberschrift>Hochbau</ueberschrift><lb><lbkennung>HB</lbkennung><versionsnummer>1</versionsnummer></lb></og>", "")))

        Assert.Contains(strMeldung, f.txtTab1Meldung.Text)
        ' Only a partly taken file can still be saved.
        Assert.Equal(bolFremdeOG, f.butWeiter.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub AProjectThatCannotBeStoredKeepsTheWizardOpen()
        Dim db As TestDb = T.Start()
        Dim f = Waehle(db, T.Onlv())
        ' The file is already accepted; only the INSERT into staProjekte fails, and the single
        ' message is its error.
        db.Exec(True, "CREATE TRIGGER gesperrt BEFORE INSERT ON staProjekte BEGIN SELECT RAISE(ABORT, 'gesperrt'); END")
        Using w As New DialogWaechter()
            f.butWeiter.PerformClick()
            Assert.Single(w.Meldungen)
        End Using
        Assert.False(f.IsDisposed)
        Assert.False(f.aktBOLGeaendert)
        f.Close()
    End Sub

    <Fact>
    Public Sub ChangingTheBookReplacesTheProjectRowsAfterAFailedSaveAndASecondPick()
        ' P1 starts on PB6 with rows 01A, 01B and 02; PB7 and PB8 each get a row for 01B, and only
        ' PB7 gets one for 02.
        Dim db As TestDb = T.Start(bolProjekt:=True)
        For Each strID In {"PB7", "PB8"}
            db.AddPruefbuch(strID, "Prüfbuch " & strID, strSchemaBase64:=T.XsdBase64, strNamespace:=T.Ns)
            db.AddPruefbuchDaten(strID, "12", "03", "01", "B", "Nachweis " & strID)
        Next
        db.AddPruefbuchDaten("PB7", "12", "03", "02", "", "Ebenheit")
        LormeRex.MakeStart()
        Dim f As New LormeRex.frmProjektAssistentChange With {.aktSTRIDProjekt = "P1"}
        f.Show()
        T.Aktiviere(f)
        Dim cmb = CType(f.Controls.Find("cmbIDPruefbuch", True)(0), ComboBox)
        ' PB8 is picked first and PB7 second, so the save must use only the last pick.
        cmb.SelectedIndex = cmb.FindStringExact("Prüfbuch PB8")
        cmb.SelectedIndex = cmb.FindStringExact("Prüfbuch PB7")
        Assert.True(f.butWeiter.Visible)

        ' The UPDATE fails once; after the trigger is dropped the same button saves, and because
        ' the count stays at one, the successful save shows no message.
        db.Exec(True, "CREATE TRIGGER gesperrt BEFORE UPDATE ON staProjekte BEGIN SELECT RAISE(ABORT, 'gesperrt'); END")
        Using w As New DialogWaechter()
            f.butWeiter.PerformClick()
            Assert.Single(w.Meldungen)
            Assert.False(f.IsDisposed)
            db.Exec(True, "DROP TRIGGER gesperrt")
            f.butWeiter.PerformClick()
            Assert.Single(w.Meldungen)
        End Using
        Assert.True(f.aktBOLGeaendert)
        ' The rows are rebuilt from PB7: 01A, which PB7 lacks, is gone, 01B and 02 carry PB7's
        ' Prüfgut, and nothing of PB8 remains.
        Assert.Equal("PB7", db.Query(True, "SELECT IDPruefbuch FROM staProjekte").Rows(0)(0))
        Assert.Equal({"01|B|Nachweis PB7", "02||Ebenheit"},
                     db.Query(True, "SELECT * FROM staProjekteDaten ORDER BY Pos, FPos").Rows.Cast(Of DataRow).
                        Select(Function(r) String.Join("|", r("Pos"), r("FPos"), r("Pruefgut"))).ToArray())
    End Sub
End Class
