Imports System.Windows.Forms

''' <summary>
''' The read-only standard Prüfbücher behind the licence check: list, book, row and print, on
''' databases loaded by MakeStart as the start does.
''' </summary>
Public Class PruefbuchTests

    ''' <summary>
    ''' Shared with PruefbuchZTests: book B1 is active with three rows, B2 is inactive with one. The
    ''' assertion requires MakeStart to return an empty string, and the main form is shown as an MDI
    ''' container because the forms under test are opened as its MDI children.
    ''' </summary>
    Friend Shared Function Start() As TestDb
        Dim db As New TestDb()
        db.AddPruefbuch("B1", "Buch aktiv")
        db.AddPruefbuch("B2", "Buch alt", bolInaktiv:=True)
        db.AddPruefbuchDaten("B1", "01", "02", "03", "", "Fenster innen")
        db.AddPruefbuchDaten("B1", "01", "02", "04", "", "Türen")
        db.AddPruefbuchDaten("B1", "02", "01", "01", "A", "Fenster außen")
        db.AddPruefbuchDaten("B2", "01", "01", "01", "", "Altes Prüfgut")
        Assert.Equal("", LormeRex.MakeStart())
        ' Assigning MdiParent to a form that is not an MDI container throws in WinForms, so
        ' IsMdiContainer must be set before any child opens.
        LormeRex.aktfrmHaupt = New Form With {.IsMdiContainer = True}
        LormeRex.aktfrmHaupt.Show()
        Return db
    End Function

    <Fact>
    Public Sub ListeZeigtDieAktivenBuecherUndOeffnetEinBuchEinmalMitSeinenZeilen()
        Start()
        Using w As New DialogWaechter()
            Dim liste As New LormeRex.frmPruefbuchListe With {.MdiParent = LormeRex.aktfrmHaupt}
            liste.Show()
            ' DoEvents lets the list finish its loading before the grid is counted.
            Application.DoEvents()
            ' Only B1 is listed; B2, added with bolInaktiv True, does not appear.
            Assert.Equal(1, liste.dgPruefbuch.Rows.Count)
            Assert.Equal("Buch aktiv", liste.dgPruefbuch.Rows(0).Cells("Bezeichnung").Text)

            ' Two show requests for the same selected book must still leave a single editor form
            ' open.
            For i As Integer = 1 To 2
                liste.dgPruefbuch.Selected.Rows.Add(liste.dgPruefbuch.Rows(0))
                DialogWaechter.Klicken(liste, "frmPruefbuchListeMnuPruefbuchAnzeigen")
            Next
            Dim buecher = Application.OpenForms.OfType(Of LormeRex.frmPruefbuchEingabe)().ToList()
            Assert.Equal(1, buecher.Count)
            Assert.Equal("Buch aktiv", buecher(0).txtBezeichnung.Text)
            ' The editor shows only B1's three rows; the row of B2 is not among them.
            Assert.Equal({"Fenster innen", "Türen", "Fenster außen"}, buecher(0).dgPruefbuchDaten.Rows.Select(Function(r) r.Cells("Pruefgut").Text).ToArray())
            Assert.Empty(w.Meldungen)
            LormeRex.aktfrmHaupt.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EineZeileOeffnetSichMitIhrenFeldernUndDerDruckNimmtDieGefiltertenZeilen()
        Start()
        ProgrammRessourcen.Einrichten()
        Dim felder As String() = Nothing
        Using w As New DialogWaechter(Function(f)
                                          ' DirectCast throws for any other form, so the row
                                          ' dialog is expected to be the only dialog in this test.
                                          Dim d = DirectCast(f, LormeRex.frmPruefbuchDatenEingabe)
                                          felder = {d.txtLG.Text, d.txtULG.Text, d.txtPos.Text, d.txtFPos.Text, d.txtPruefgut.Text, d.txtPruefart.Text}
                                          d.butBeenden.PerformClick()
                                          Return True
                                      End Function)
            Dim buch As New LormeRex.frmPruefbuchEingabe With {.aktSTRIDPruefbuch = "B1", .MdiParent = LormeRex.aktfrmHaupt}
            buch.Show()
            Application.DoEvents()
            Dim grid = buch.dgPruefbuchDaten

            ' Rows(2) is B1's row with FPos "A"; "Sichtprüfung" is the Pruefart that
            ' AddPruefbuchDaten writes for every row.
            grid.Selected.Rows.Add(grid.Rows(2))
            DialogWaechter.Klicken(buch, "butEditPruefbuchDaten")
            Assert.Equal({"02", "01", "01", "A", "Fenster außen", "Sichtprüfung"}, felder)

            ' The grid holds a filter box named Pruefgut; the lower-case "fenster" leaves "Fenster
            ' innen" and "Fenster außen", so the filter is expected to ignore case.
            grid.Controls.Find("Pruefgut", True)(0).Text = "fenster"
            Assert.Equal("Datensätze: 2", buch.lblDatensaetze.Text)
            DialogWaechter.Klicken(buch, "frmPruefbuchEingabeMnuDrucken")
            Dim druck = Application.OpenForms.OfType(Of LormeRex.frmPrint)().Single()
            Assert.True(druck.aktC1Report.PageCount > 0)
            ' The report's data source is a DataView with the same two filtered rows, so printing
            ' follows the grid filter.
            Assert.Equal(2, DirectCast(druck.aktC1Report.DataSource.Recordset, DataView).Count)
            Assert.Empty(w.Meldungen)
            druck.Close()
            LormeRex.aktfrmHaupt.Close()
        End Using
    End Sub
End Class
