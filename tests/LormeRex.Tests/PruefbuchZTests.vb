Imports System.Windows.Forms
Imports LormeRex

''' <summary>
''' The supplementary Prüfbücher behind the licence check: list, book editor and row dialog,
''' written to the user database the test fills.
''' </summary>
Public Class PruefbuchZTests

    ''' <summary>Steps for the next row dialogs, run one per watch tick and outside the tick, so
    ''' that the message boxes they open are answered.</summary>
    Private ReadOnly schritte As New Queue(Of Action(Of frmPruefbuchZDatenEingabe))
    ''' <summary>
    ''' True from the moment a step is dequeued until it has run, so a second step cannot be started
    ''' for a dialog while one is pending.
    ''' </summary>
    Private bolSchritt As Boolean

    ''' <summary>
    ''' Watch callback for the row dialog: it acts only when no step is pending, the queue is not
    ''' empty and no Mono message box is open; returning False while a box is open leaves that box
    ''' to be answered by the watcher.
    ''' </summary>
    Private Function Dialog(ByVal f As Form) As Boolean
        Dim d = TryCast(f, frmPruefbuchZDatenEingabe)
        If d Is Nothing OrElse bolSchritt OrElse schritte.Count = 0 OrElse
           Application.OpenForms.Cast(Of Form).Any(Function(x) x.GetType().Name = "MessageBoxForm") Then Return False
        Dim s = schritte.Dequeue()
        bolSchritt = True
        ' BeginInvoke runs the step after this tick returns, so a message box the step opens, for
        ' example from Schreiben, is shown outside the tick and can be answered on a later tick.
        d.BeginInvoke(Sub()
                          s(d)
                          bolSchritt = False
                      End Sub)
        Return True
    End Function

    ''' <summary>
    ''' Selecting the field, setting the text and then moving focus to the next field triggers the
    ''' field's leave handling; the stored rows show the result, "1" in LG becomes "01" and "a" in
    ''' Pos becomes "0A".
    ''' </summary>
    Private Shared Sub Eingeben(ByVal feld As Control, ByVal strText As String, ByVal naechstes As Control)
        feld.Select()
        feld.Text = strText
        naechstes.Select()
    End Sub

    ''' <summary>
    ''' Rows of the user database's row table ordered by LG, each as
    ''' "IDPruefbuchZ|LG|ULG|Pos|LGULFPos|Pruefgut"; empty columns join as nothing, as in
    ''' "Z1|01||||Alt".
    ''' </summary>
    Private Shared Function Zeilen(ByVal db As TestDb) As String()
        Return db.Query(True, "SELECT * FROM staPruefbuchZDaten ORDER BY LG").Rows.Cast(Of DataRow).
            Select(Function(r) String.Join("|", r("IDPruefbuchZ"), r("LG"), r("ULG"), r("Pos"), r("LGULFPos"), r("Pruefgut"))).ToArray()
    End Function

    ''' <summary>
    ''' The editor opens from a menu click, so the wait gives it time to appear; Single throws if no
    ''' editor or more than one is open.
    ''' </summary>
    Private Shared Function ZBuch() As frmPruefbuchZEingabe
        DialogWaechter.Warten(400)
        Return Application.OpenForms.OfType(Of frmPruefbuchZEingabe)().Single()
    End Function

    <Fact>
    Public Sub EinZusatzbuchWirdAngelegtBearbeitetWiedergeoeffnetUndMitSeinenZeilenGeloescht()
        Dim db As TestDb = PruefbuchTests.Start()
        Using w As New DialogWaechter(AddressOf Dialog)
            Dim liste As New frmPruefbuchZListe With {.MdiParent = aktfrmHaupt}
            liste.Show()
            DialogWaechter.Warten(400)
            DialogWaechter.Klicken(liste, "frmPruefbuchZListeMnuPruefbuchZErstellen")
            Dim buch = ZBuch()
            DirectCast(buch.Controls.Find("cmbIDPruefbuch", True)(0), Infragistics.Win.UltraWinEditors.UltraComboEditor).Value = "B1"
            ' Saving without a Bezeichnung yields the first expected message and writes no book.
            DialogWaechter.Klicken(buch, "frmProjektEingabeMnuProjektSpeichern")
            Assert.Empty(db.Query(True, "SELECT * FROM staPruefbuchZ").Rows)
            buch.txtBezeichnung.Text = "Zusatz Nord"

            ' The five steps drive one row dialog across several ticks: Pruefgut alone fails on
            ' the missing LG, LG/ULG/Pos alone fails on the cleared Prüfgut, and the last step
            ' writes a complete row.
            schritte.Enqueue(Sub(d) d.txtPruefgut.Text = "Geländer")
            schritte.Enqueue(Sub(d) d.butSchreiben.PerformClick())
            schritte.Enqueue(Sub(d)
                                 Eingeben(d.txtLG, "1", d.txtULG)
                                 Eingeben(d.txtULG, "2", d.txtPos)
                                 Eingeben(d.txtPos, "a", d.txtPruefgut)
                                 d.txtPruefgut.Text = ""
                             End Sub)
            schritte.Enqueue(Sub(d) d.butSchreiben.PerformClick())
            schritte.Enqueue(Sub(d)
                                 d.txtPruefgut.Text = "Geländer"
                                 d.butSchreiben.PerformClick()
                             End Sub)
            DialogWaechter.Klicken(buch, "butNeuPruefbuchZDaten")
            ' The three messages in order: the save without Bezeichnung, then the two refused
            ' writes of the row dialog.
            Assert.Equal({"Bitte tragen Sie eine Bezeichnung ein!", "Bitte tragen Sie eine LG ein!", "Bitte tragen Sie ein Prüfgut ein!"}, w.Meldungen)

            DialogWaechter.Klicken(buch, "frmProjektEingabeMnuProjektSpeichern")
            ' A successful save closes and disposes the editor.
            Assert.True(buch.IsDisposed)
            Dim z As DataRow = db.Query(True, "SELECT * FROM staPruefbuchZ").Rows.Cast(Of DataRow).Single()
            Assert.Equal({"Zusatz Nord", "B1"}, {z("Bezeichnung"), z("IDPruefbuch")})
            ' "1", "2" and "a" were stored as "01", "02" and "0A", and LGULFPos as their
            ' concatenation "01020A".
            Assert.Equal({z("IDPruefbuchZ") & "|01|02|0A|01020A|Geländer"}, Zeilen(db))

            ' The list selects the saved book; it reopens with its row, which is edited.
            Assert.Equal("Zusatz Nord", liste.dgPruefbuchZ.Selected.Rows(0).Cells("Bezeichnung").Text)
            DialogWaechter.Klicken(liste, "frmPruefbuchZListeMnuPruefbuchZBearbeiten")
            buch = ZBuch()
            ' The reopened editor shows the name of book B1, "Buch aktiv", for the stored
            ' IDPruefbuch.
            Assert.Equal("Buch aktiv", buch.txSPruefbuch.Text)
            Dim grid = buch.dgPruefbuchZDaten
            Assert.Equal({"Geländer"}, grid.Rows.Select(Function(r) r.Cells("Pruefgut").Text).ToArray())
            grid.Selected.Rows.Add(grid.Rows(0))
            schritte.Enqueue(Sub(d)
                                 d.txtPruefgut.Text = "Geländer Süd"
                                 d.butSchreiben.PerformClick()
                             End Sub)
            DialogWaechter.Klicken(buch, "butEditPruefbuchZDaten")
            buch.txtBezeichnung.Text = "Zusatz Süd"
            DialogWaechter.Klicken(buch, "frmProjektEingabeMnuProjektSpeichern")
            Assert.Equal("Zusatz Süd", db.Query(True, "SELECT Bezeichnung FROM staPruefbuchZ").Rows(0)(0))
            Assert.Equal({z("IDPruefbuchZ") & "|01|02|0A|01020A|Geländer Süd"}, Zeilen(db))

            ' Yes answers the delete confirmation.
            w.Antwort = DialogResult.Yes
            DialogWaechter.Klicken(liste, "frmPruefbuchZListeMnuPruefbuchZLoeschen")
            Assert.Empty(db.Query(True, "SELECT * FROM staPruefbuchZ").Rows)
            Assert.Empty(Zeilen(db))
            Assert.Equal(0, liste.dgPruefbuchZ.Rows.Count)
            ' One message more than the three asserted above, all collected during this test.
            Assert.Equal(4, w.Meldungen.Count)
            aktfrmHaupt.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EineGeloeschteNeueZeileErreichtDieDatenbankNieUndEinFehlerLaesstDasBuchOffen()
        Dim db As TestDb = PruefbuchTests.Start()
        ' A stored book Z1 with one stored row, written straight into the user database.
        db.Exec(True, "INSERT INTO staPruefbuchZ (IDPruefbuchZ, IDPruefbuch, Bezeichnung) VALUES (?,?,?)", "Z1", "B1", "Zusatz")
        db.Exec(True, "INSERT INTO staPruefbuchZDaten (IDPruefbuchZDaten, IDPruefbuchZ, LG, Pruefgut) VALUES (?,?,?,?)", "D1", "Z1", "01", "Alt")
        Using w As New DialogWaechter(AddressOf Dialog)
            ' Art 2 with an ID opens the stored book Z1; the last test uses Art 1 without an ID
            ' for a new book.
            Dim buch As New frmPruefbuchZEingabe With {.aktINTArt = 2, .aktSTRIDPruefbuchZ = "Z1", .MdiParent = aktfrmHaupt}
            buch.Show()
            DialogWaechter.Warten(400)
            schritte.Enqueue(Sub(d)
                                 Eingeben(d.txtLG, "5", d.txtPruefgut)
                                 d.txtPruefgut.Text = "Neu"
                                 d.butSchreiben.PerformClick()
                             End Sub)
            DialogWaechter.Klicken(buch, "butNeuPruefbuchZDaten")
            Dim grid = buch.dgPruefbuchZDaten
            ' The unsaved row carries the status "Neu", the stored row an empty status.
            Assert.Equal({"|Alt", "Neu|Neu"}, grid.Rows.Select(Function(r) r.Cells("Status").Text & "|" & r.Cells("Pruefgut").Text).ToArray())

            ' The new row goes at once, the stored one is marked.
            grid.Selected.Rows.Add(grid.Rows(0))
            ' With both rows selected, delete drops the new row from the grid at once and only
            ' marks the stored one "Gelöscht" until the book is saved.
            grid.Selected.Rows.Add(grid.Rows(1))
            DialogWaechter.Klicken(buch, "butDeletePruefbuchZDaten")
            Assert.Equal({"Gelöscht|Alt"}, grid.Rows.Select(Function(r) r.Cells("Status").Text & "|" & r.Cells("Pruefgut").Text).ToArray())

            ' A failed write shows the error and keeps the book open with its changes.
            db.Exec(True, "ALTER TABLE staPruefbuchZ RENAME TO staWeg")
            DialogWaechter.Klicken(buch, "frmProjektEingabeMnuProjektSpeichern")
            Assert.False(buch.IsDisposed)
            Assert.NotEmpty(w.Meldungen)
            ' The failed save left the stored row untouched.
            Assert.Equal({"Z1|01||||Alt"}, Zeilen(db))

            ' With the table back, saving again deletes the marked row and closes the editor.
            db.Exec(True, "ALTER TABLE staWeg RENAME TO staPruefbuchZ")
            DialogWaechter.Klicken(buch, "frmProjektEingabeMnuProjektSpeichern")
            Assert.True(buch.IsDisposed)
            Assert.Empty(Zeilen(db))
            aktfrmHaupt.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EineNichtGeschriebeneZeileLaesstDasNeueBuchOffenUndDasNaechsteSpeichernSchreibtAlles()
        Dim db As TestDb = PruefbuchTests.Start()
        ' This SQLite trigger aborts every insert of a row whose Pruefgut is 'Treppe' with the
        ' text "Zeile gesperrt".
        db.Exec(True, "CREATE TRIGGER Sperre BEFORE INSERT ON staPruefbuchZDaten WHEN NEW.Pruefgut = 'Treppe' BEGIN SELECT RAISE(ABORT, 'Zeile gesperrt'); END")
        Using w As New DialogWaechter(AddressOf Dialog)
            Dim buch As New frmPruefbuchZEingabe With {.aktINTArt = 1, .MdiParent = aktfrmHaupt}
            buch.Show()
            DialogWaechter.Warten(400)
            DirectCast(buch.Controls.Find("cmbIDPruefbuch", True)(0), Infragistics.Win.UltraWinEditors.UltraComboEditor).Value = "B1"
            buch.txtBezeichnung.Text = "Zusatz"
            ' The first character is the LG and the rest the Prüfgut: "2Treppe" gives LG "2",
            ' stored as "02", and Prüfgut "Treppe".
            For Each strZeile As String In {"1Geländer", "2Treppe"}
                schritte.Enqueue(Sub(d)
                                     Eingeben(d.txtLG, strZeile.Substring(0, 1), d.txtPruefgut)
                                     d.txtPruefgut.Text = strZeile.Substring(1)
                                     ' The second entry of the test-type list.
                                     DirectCast(d.Controls.Find("cmbPruefart", True)(0), ComboBox).SelectedIndex = 1
                                     d.butSchreiben.PerformClick()
                                 End Sub)
                DialogWaechter.Klicken(buch, "butNeuPruefbuchZDaten")
            Next

            ' The second row is refused: the book stays open, and saving again writes the rest once.
            DialogWaechter.Klicken(buch, "frmProjektEingabeMnuProjektSpeichern")
            ' The refused row leaves the new book open, and the trigger's text reaches the shown
            ' messages.
            Assert.False(buch.IsDisposed)
            Assert.Contains("Zeile gesperrt", String.Join(" ", w.Meldungen))
            ' The book ID is assigned by the first save and kept by the form, so the second save
            ' writes to the same book.
            Dim id As String = buch.aktSTRIDPruefbuchZ
            ' After the first save only the Geländer row is stored.
            Assert.Equal({id & "|01|||01|Geländer"}, Zeilen(db))
            db.Exec(True, "DROP TRIGGER Sperre")
            DialogWaechter.Klicken(buch, "frmProjektEingabeMnuProjektSpeichern")
            Assert.True(buch.IsDisposed)
            ' Still a single book: the second save does not insert the book again and adds only
            ' the missing row.
            Assert.Single(db.Query(True, "SELECT * FROM staPruefbuchZ").Rows)
            Assert.Equal({id & "|01|||01|Geländer", id & "|02|||02|Treppe"}, Zeilen(db))
            ' The chosen test type is stored by its code.
            Assert.Equal({"KP", "KP"}, db.Query(True, "SELECT Pruefart FROM staPruefbuchZDaten").Rows.Cast(Of DataRow).Select(Function(r) r(0)).ToArray())
            aktfrmHaupt.Close()
        End Using
    End Sub
End Class
