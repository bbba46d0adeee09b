Imports System.Windows.Forms
Imports NPOI.HSSF.UserModel
Imports T = LormeRex.Tests.ProjektTestdaten

''' <summary>
''' Works the project list and the project editor as a user would: menu items clicked by name, cells
''' selected to pick a row, and text typed into the grid's filter boxes. Each test starts from
''' ProjektTestdaten.Start with project P1 and its rows D01A, D01B and D02, usually opens the editor
''' through Oeffne, and then checks the grids, the row count label, the database, the print
''' preview's data or an exported Excel sheet. DialogWaechter answers dialogs and collects messages,
''' and Warten gives forms time to load. Failures are forced by triggers, a deleted row or a
''' connection to a missing file.
''' </summary>
Public Class ProjekteTests

    ''' <summary>
    ''' Searches the control and all its children for controls named DataGridView and takes the
    ''' first; the tests set its CurrentCell to select a row.
    ''' </summary>
    Private Shared Function Gitter(grid As Control) As DataGridView
        Return CType(grid.Controls.Find("DataGridView", True)(0), DataGridView)
    End Function

    ''' <summary>
    ''' The text of column strKey in every row, in the order the grid holds them.
    ''' </summary>
    Private Shared Function Spalte(grid As Infragistics.Win.UltraWinGrid.UltraGrid, strKey As String) As String()
        Return grid.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Select(Function(r) r.Cells(strKey).Text).ToArray()
    End Function

    ''' <summary>Opens project P1 in the editor as the project list does and waits until it has loaded.</summary>
    Private Shared Function Oeffne() As LormeRex.frmProjekteEingabe
        ' MdiParent makes the editor a child of the MDI main window that Start created.
        Dim f As New LormeRex.frmProjekteEingabe With {.aktINTArt = 2, .aktSTRIDProjekt = "P1", .MdiParent = LormeRex.aktfrmHaupt}
        f.Show()
        DialogWaechter.Warten(400)
        Return f
    End Function

    ''' <summary>Selects the editor's tab "Ergebnis Prüfbuch", as a user does.</summary>
    Private Shared Sub ErgebnisZeigen(f As LormeRex.frmProjekteEingabe)
        ' The TabControl inside tabGesamt must be the only one there, and index 1 is the result
        ' tab. DoEvents lets the switch take effect before the grid is measured.
        f.tabGesamt.Controls.OfType(Of TabControl).Single().SelectedIndex = 1
        Application.DoEvents()
    End Sub

    ''' <summary>Types strText into the filter box that stands over column strKey on the tab "Ergebnis Prüfbuch",
    ''' as a user does in the grid's filter row.</summary>
    Private Shared Sub Filter(f As LormeRex.frmProjekteEingabe, strKey As String, strText As String)
        ErgebnisZeigen(f)
        ' The box is looked up at the horizontal middle of the column's display rectangle, 5
        ' pixels down in the FilterRow control, skipping hidden children.
        Dim rc As Drawing.Rectangle = Gitter(f.dgProjektDaten).GetColumnDisplayRectangle(Gitter(f.dgProjektDaten).Columns(strKey).Index, False)
        Dim box As Control = f.dgProjektDaten.Controls.Find("FilterRow", True)(0).GetChildAtPoint(New Drawing.Point(rc.X + rc.Width \ 2, 5), GetChildAtPointSkip.Invisible)
        ' The hit must be named after the column key, which proves the box stands over that
        ' column; a miss gives Nothing and fails here.
        Assert.Equal(strKey, box?.Name)
        box.Text = strText
        ' DoEvents lets the filter apply and the row count label update before the caller checks
        ' them.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ListShowsOpensAndDeletesProjects()
        Dim db As TestDb = T.Start(bolProjekt:=True)
        ' P2 gets no rows in staProjekteDaten, so deleting P1 must leave that table empty.
        db.Exec(True, "INSERT INTO staProjekte (IDProjekt, IDPruefbuch, Projektkennung, Erstelldatum) VALUES (?,?,?,?)", "P2", "PB6", "Brücke Nord", Now)
        LormeRex.MakeStart()
        Dim l As New LormeRex.frmProjekteListe With {.MdiParent = LormeRex.aktfrmHaupt}
        l.Show()
        DialogWaechter.Warten(300)
        ' P2 is listed first though P1 was stored first, so row 1 below is P1.
        Assert.Equal({"Brücke Nord", "Umfahrung Testdorf"}, Spalte(l.dgProjekt, "Projektkennung"))
        Dim g = Gitter(l.dgProjekt)

        ' Yes answers the question asked before a project is deleted.
        Using w As New DialogWaechter() With {.Antwort = DialogResult.Yes}
            ' A click on a cell selects its row.
            g.CurrentCell = g.Rows(1).Cells("Projektkennung")
            DialogWaechter.Klicken(l, "frmProjektListeMnuProjektBearbeiten")
            DialogWaechter.Warten(400)
            Dim f = Application.OpenForms.OfType(Of LormeRex.frmProjekteEingabe).Single()
            Assert.Equal({"P1", "Umfahrung Testdorf", "Umfahrung Testdorf"}, {f.aktSTRIDProjekt, f.Text, f.txtProjektkennung.Text})
            ' The editor shows P1's three stored rows.
            Assert.Equal(3, f.dgProjektDaten.Rows.Count)
            f.Close()

            g.CurrentCell = g.Rows(1).Cells("Projektkennung")
            DialogWaechter.Klicken(l, "frmProjektListeMnuProjektLoeschen")
            ' The confirmation is the only message shown.
            Assert.Equal({"Wollen Sie das ausgewählte Projekt löschen?"}, w.Meldungen)
        End Using
        Assert.Equal({"Brücke Nord"}, Spalte(l.dgProjekt, "Projektkennung"))
        ' Deleting P1 removes its rows as well, and P2 stays.
        Assert.Equal(0, db.Query(True, "SELECT * FROM staProjekteDaten").Rows.Count)
        Assert.Equal(1, db.Query(True, "SELECT * FROM staProjekte").Rows.Count)
        l.Close()
    End Sub

    <Fact>
    Public Sub EditorRefusesAnEmptyProjektkennungAndSavesAChangedOne()
        Dim db As TestDb = T.Start(bolProjekt:=True)
        Dim f = Oeffne()
        Using w As New DialogWaechter()
            f.txtProjektkennung.Text = ""
            DialogWaechter.Klicken(f, "frmProjektEingabeMnuProjektSpeichern")
            ' An empty Projektkennung is refused with one message, and the editor stays open for
            ' another try.
            Assert.Equal({"Bitte tragen Sie eine Bezeichnung ein!"}, w.Meldungen)
            Assert.False(f.IsDisposed)

            f.txtProjektkennung.Text = "Umfahrung Neudorf"
            DialogWaechter.Klicken(f, "frmProjektEingabeMnuProjektSpeichern")
            ' A valid name is saved and the editor closes itself.
            Assert.True(f.IsDisposed)
        End Using
        Assert.Equal("Umfahrung Neudorf", db.Query(True, "SELECT Projektkennung FROM staProjekte").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub EditorStaysOpenWithItsEditsWhenTheSaveFails()
        Dim db As TestDb = T.Start(bolProjekt:=True)
        Dim f = Oeffne()
        ' Another workstation removes the project meanwhile, so the update finds no row.
        db.Exec(True, "DELETE FROM staProjekte")
        Using w As New DialogWaechter()
            f.txtProjektkennung.Text = "Umfahrung Neudorf"
            DialogWaechter.Klicken(f, "frmProjektEingabeMnuProjektSpeichern")
            ' The update finds no row and shows one message; the editor stays open and keeps the
            ' typed name.
            Assert.Single(w.Meldungen)
            Assert.False(f.IsDisposed)
            Assert.Equal("Umfahrung Neudorf", f.txtProjektkennung.Text)
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub EditorThatCannotOpenItsDatabaseClosesAndEnablesTheMainWindowAgain()
        Dim db As TestDb = T.Start(bolProjekt:=True)
        ' The user database is out of reach, e.g. on a network drive that is not connected.
        LormeRex.strConnectionUserRead = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db.Ordner & "\fehlt.fgd"
        Using w As New DialogWaechter()
            ' Oeffne runs inside the watch because the failed connection shows its message while
            ' the editor loads.
            Dim f = Oeffne()
            Assert.NotEmpty(w.Meldungen)
            ' The editor disposes itself, and afterwards the main window must be enabled.
            Assert.True(f.IsDisposed)
        End Using
        Assert.True(LormeRex.aktfrmHaupt.Enabled)
    End Sub

    <Fact>
    Public Sub ChoosingASupplementaryBookAddsItsRowsForPositionsOfTheFile()
        Dim db As TestDb = T.Start(bolProjekt:=True)
        ' Supplementary book Z1 of PB6 has rows for 01B, 02 and 07, and the file has no position
        ' 07.
        db.Exec(True, "INSERT INTO staPruefbuchZ (IDPruefbuchZ, IDPruefbuch, Bezeichnung) VALUES ('Z1', 'PB6', 'Winterbau')")
        For Each r In {({"01", "B", "Nachverdichtung"}), ({"02", "", "Frostprüfung"}), ({"07", "", "Nicht im LV"})}
            db.Exec(True, "INSERT INTO staPruefbuchZDaten (IDPruefbuchZDaten, IDPruefbuchZ, LG, ULG, Pos, FPos, Pruefgut) VALUES (?,?,?,?,?,?,?)", "Z" & r(0) & r(1), "Z1", "12", "03", r(0), r(1), r(2))
        Next
        Dim f = Oeffne()
        Dim cmb = CType(f.Controls.Find("cmSIDPruefbuchZ", True)(0), ComboBox)
        cmb.SelectedIndex = cmb.FindStringExact("Winterbau")
        Application.DoEvents()

        ' Rows added from Z1 are marked Z in ZWert and take Bezeichnung from the file's position:
        ' 01B and 02 are added, 07 is not.
        Assert.Equal({"01|B|Aushub Kl. 5|Nachverdichtung", "02||Planum|Frostprüfung"},
                     f.dgProjektDaten.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Where(Function(r) r.Cells("ZWert").Text = "Z").
                        Select(Function(r) String.Join("|", r.Cells("Pos").Text, r.Cells("FPos").Text, r.Cells("Bezeichnung").Text, r.Cells("Pruefgut").Text)).ToArray())
        ' Three rows of P1 plus two from Z1 make 5, and the count label shows the same.
        Assert.Equal(5, f.dgProjektDaten.Rows.Count)
        Assert.Equal("Datensätze: 5", f.lblDatensaetze.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub FilterTypedIntoAColumnsBoxFiltersThatColumnAndCountsTheRows()
        T.Start(bolProjekt:=True)
        Dim f = Oeffne()
        ' kl. 5 matches Aushub Kl. 5 whatever the case, while Aushub Kl. 3 does not match.
        Filter(f, "Bezeichnung", "kl. 5")
        Assert.Equal({"Aushub Kl. 5"}, f.dgProjektDaten.Rows.GetFilteredInNonGroupByRows().Select(Function(r) r.Cells("Bezeichnung").Text).ToArray())
        ' The label counts only the rows that pass the filter.
        Assert.Equal("Datensätze: 1", f.lblDatensaetze.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RowDetailWindowShowsTheRowAndClosesWithItsBeendenButton()
        T.Start(bolProjekt:=True)
        Dim f = Oeffne()
        Dim strGesehen As String = Nothing
        ' The handler runs when the detail window opens: it records the shown Prüfgut and whether
        ' Beenden lies inside the window, then presses Beenden, which must close it.
        Using w As New DialogWaechter(Function(d)
                                          Dim e = CType(d, LormeRex.frmProjekteDatenEingabe)
                                          ' The button must lie inside the window, the window has no other way to close.
                                          Dim rc As New Drawing.Rectangle(e.PointToClient(e.butBeenden.Parent.PointToScreen(e.butBeenden.Location)), e.butBeenden.Size)
                                          strGesehen = e.txtPruefgut.Text & "|" & e.ClientRectangle.Contains(rc)
                                          e.butBeenden.PerformClick()
                                          Return True
                                      End Function)
            ErgebnisZeigen(f)
            ' A click on a cell selects its row.
            Gitter(f.dgProjektDaten).CurrentCell = Gitter(f.dgProjektDaten).Rows(1).Cells("Pruefgut")
            DialogWaechter.Klicken(f, "butEditProjektDaten")
        End Using
        ' Row 1 is one of the Verdichtung rows, and the button lay inside the window.
        Assert.Equal("Verdichtung|True", strGesehen)
        f.Dispose()
    End Sub

    <Theory>
    <InlineData("frmProjektEingabeMnuProjektDrucken")>
    <InlineData("frmProjektEingabeMnuProjektDruckenA3")>
    Public Sub PrintsMakePagesOfTheFilteredRows(strWerkzeug As String)
        Dim db As TestDb = T.Start(bolProjekt:=True)
        ProgrammRessourcen.Einrichten()
        Dim f = Oeffne()
        ' The filter keeps D01A and D01B, whose Prüfgut is Verdichtung, and drops D02 with
        ' Tragfähigkeit.
        Filter(f, "Pruefgut", "verdicht")
        DialogWaechter.Klicken(f, strWerkzeug)

        Dim p = Application.OpenForms.OfType(Of LormeRex.frmPrint).Single()
        ' The report's data source is a DataView with only the filtered rows; the IDs are sorted
        ' because their order is not checked.
        Dim dv = CType(p.aktC1Report.DataSource.Recordset, DataView)
        Assert.Equal({"D01A", "D01B"}, dv.Cast(Of DataRowView).Select(Function(r) CStr(r("IDProjektDaten"))).OrderBy(Function(s) s).ToArray())
        ' At least one page shows the report was rendered from that data.
        Assert.True(p.aktC1Report.PageCount >= 1)
        p.Dispose()
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PrintConfigurationIsStoredPerWorkstationAndCancelKeepsIt()
        Dim db As TestDb = T.Start(bolProjekt:=True)
        Dim f = Oeffne()
        ' Prüfart unchecked, then Abbrechen (first) or Speichern.
        For Each strKnopf As String In {"butTab1Abbruch", "butWeiter"}
            Using w As New DialogWaechter(Function(d)
                                              Dim k = CType(d, LormeRex.frmPrintKonfiguration)
                                              T.Aktiviere(k)
                                              ' Prüfart is hidden by clearing bolAnzeigen in its
                                              ' row of the configuration grid.
                                              Gitter(k.dgPrintTabelleConfig).Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("strBezeichnung").Value) = "Prüfart").Cells("bolAnzeigen").Value = False
                                              DialogWaechter.Klicken(k, strKnopf)
                                              Return True
                                          End Function)
                DialogWaechter.Klicken(f, "frmProjektEingabeMnuProjektDruckenConfig")
            End Using
            ' After Abbrechen, the configuration in memory must have no hidden column.
            If strKnopf = "butTab1Abbruch" Then Assert.Empty(LormeRex.dsPrintTabelleConfig.Tables("tabPrintConfig").Select("bolAnzeigen = False"))
        Next
        f.Dispose()

        ' Switches the workstation name, re-reads the stored configuration and returns the keys of
        ' its hidden columns.
        Dim Ausgeblendet = Function(strArbeitsplatz As String)
                               LormeRex.strSYSArbeitsplatz = strArbeitsplatz
                               LormeRex.PrintTabelleConfigDatenlesen()
                               Return LormeRex.dsPrintTabelleConfig.Tables("tabPrintConfig").Select("bolAnzeigen = False").Select(Function(r) CStr(r("strKey"))).ToArray()
                           End Function
        ' The saved change holds for PC\tester only; another workstation still sees every column.
        Assert.Equal({"Pruefart"}, Ausgeblendet("PC\tester"))
        Assert.Empty(Ausgeblendet("PC\andere"))
        ' The saved configuration is a single row named PrintTabelleConfig in staLizenzenNews of
        ' the database chosen by False.
        Assert.Equal(1, db.Query(False, "SELECT * FROM staLizenzenNews WHERE Bezeichnung='PrintTabelleConfig'").Rows.Count)
    End Sub

    <Fact>
    Public Sub PrintConfigurationStaysOpenWhenItsSaveFails()
        Dim db As TestDb = T.Start(bolProjekt:=True)
        ' The database refuses the new record, as a validation rule or another workstation's lock would.
        db.Exec(False, "CREATE TRIGGER gesperrt BEFORE INSERT ON staLizenzenNews BEGIN SELECT RAISE(ABORT, 'gesperrt'); END")
        Dim f = Oeffne()
        Dim k As LormeRex.frmPrintKonfiguration = Nothing
        ' Speichern, then Abbrechen, run outside the watch's tick, so that the message between them is answered.
        Using w As New DialogWaechter(Function(d)
                                          ' Only the first dialog is the configuration form; later
                                          ' ones, such as the error message, return at once and
                                          ' are left to the watcher, which collects their text.
                                          If k IsNot Nothing Then Return True
                                          k = CType(d, LormeRex.frmPrintKonfiguration)
                                          T.Aktiviere(k)
                                          Gitter(k.dgPrintTabelleConfig).Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("strBezeichnung").Value) = "Prüfart").Cells("bolAnzeigen").Value = False
                                          k.BeginInvoke(Sub()
                                                            DialogWaechter.Klicken(k, "butWeiter")
                                                            DialogWaechter.Klicken(k, "butTab1Abbruch")
                                                        End Sub)
                                          Return True
                                      End Function)
            DialogWaechter.Klicken(f, "frmProjektEingabeMnuProjektDruckenConfig")
            ' The single message is the database error, which carries the trigger's text gesperrt.
            Assert.Contains("gesperrt", w.Meldungen.Single())
        End Using
        ' The failed save leaves aktBOLGeaendert False, so nothing counts as changed.
        Assert.False(k.aktBOLGeaendert)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ExcelExportWritesTheVisibleColumnsOfTheFilteredRows()
        Dim db As TestDb = T.Start(bolProjekt:=True)
        LormeRex.intSYSAppIDINTApplication = 9
        Dim f = Oeffne()
        Filter(f, "Pruefgut", "verdicht")
        Dim strPfad As String = Path.Combine(db.Ordner, "export.xls")
        ' Dateiwahl gives the save dialog the path, and message boxes get the answer No.
        Using w As New DialogWaechter(Function(d) T.Dateiwahl(d, strPfad)) With {.Antwort = DialogResult.No}
            DialogWaechter.Klicken(f, "frmProjektEingabeMnuProjektExcelExport")
            ' Exactly one message is shown, and it reports success.
            Assert.Contains("Der Export wurde erfolgreich durchgeführt!", w.Meldungen.Single())
        End Using
        f.Dispose()

        LormeRex.intSYSAppIDINTApplication = 0
        Dim sheet As NPOI.SS.UserModel.ISheet
        Using fs = File.OpenRead(strPfad)
            sheet = New HSSFWorkbook(fs).GetSheet("Projekt Daten")
        End Using
        ' Turns one sheet row into its cells' text joined with |, with trailing empty cells
        ' trimmed away.
        Dim Zeile = Function(i As Integer) String.Join("|", sheet.GetRow(i).Cells.Select(Function(c) c.StringCellValue)).TrimEnd("|"c)
        ' The header names every visible column; the column after Pos., which holds the
        ' Folgeposition, has a blank heading.
        Assert.Equal("OG|LG|ULG|Pos.| |Bezeichnung|EH|LVM|Prüfgut|Prüfart|Kurzbeschreibung|Beschreibung|Häufigkeit|Veranlassung|Durchführung|Kostentragung|Grundlagen|Hilfsmittel|Dokumentation|Bemerkung", Zeile(0))
        ' Only the two filtered rows follow; LVM stays empty because P1's stored rows have no
        ' LVMenge.
        Assert.Equal("01|12|03|01|A|Aushub Kl. 3|m3||Verdichtung|Sichtprüfung", Zeile(1))
        Assert.Equal("01|12|03|01|B|Aushub Kl. 5|m3||Verdichtung|Sichtprüfung", Zeile(2))
        ' LastRowNum counts from zero, so 2 means the header plus two data rows.
        Assert.Equal(2, sheet.LastRowNum)
        ' Only the header row repeats on every printed page.
        Assert.Equal("1:1", sheet.RepeatingRows.FormatAsString())
        Assert.Null(sheet.RepeatingColumns)
    End Sub
End Class
