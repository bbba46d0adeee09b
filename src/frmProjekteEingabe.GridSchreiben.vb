' Loads project detail rows into an Infragistics grid, keeps that grid read-only, finds a row by
' its ID, keeps a print column list in step with the grid's visible columns, and saves the project
' header row through OleDb. ListfillProjektDaten binds the sorted default view of staProjekteDaten
' and sets the form flags bolHasHG and bolHasOG, which decide whether the HG and OG columns are
' shown. DatenUpdatePrintTabelleConfig reads the grid's current column layout, so it gives the
' intended result only after the grid has been filled and configured. Datenschreiben keeps its
' connection in the form field myConnUserData and closes it in its Finally block.
Imports System.Data.OleDb
Imports Infragistics
Imports Infragistics.Win

Partial Public Class frmProjekteEingabe

    ' Private Variables
#Region "Grids"
    ''' <summary>
    ''' Binds the grid to the sorted project data view and sets captions, alignment, visibility and
    ''' width for each column; it assumes every column key named here exists in staProjekteDaten,
    ''' since an unknown key in Columns.Item throws.
    ''' </summary>
    Public Sub ListfillProjektDaten()

        ' Check auf HG oder Kategorie
        Dim drowsHGCheck() As DataRow = dsProjektDaten.Tables("staProjekteDaten").Select("HG <> ''")
        ' bolHasHG becomes True as soon as one row has a non-empty HG, so a table with no rows, or
        ' with only empty HG values, hides the HG column further down.
        If drowsHGCheck.Length > 0 Then
            bolHasHG = True
        Else
            bolHasHG = False
        End If
        ' Check auf OG oder Teilprojekt
        drowsHGCheck = dsProjektDaten.Tables("staProjekteDaten").Select("OG <> ''")
        If drowsHGCheck.Length > 0 Then
            bolHasOG = True
        Else
            bolHasOG = False
        End If
        drowsHGCheck = Nothing

        ' Sorts by the numbering columns from HG down to FPos, then LGULFPos and bolZWert, so rows
        ' appear in hierarchical order; the grid shows this order because it is bound to this
        ' view.
        dsProjektDaten.Tables("staProjekteDaten").DefaultView.Sort = "HG, OG, LG, ULG, Pos, FPos, LGULFPos, bolZWert"
        ' Marks every pending row change in staProjekteDaten as unchanged, so an adapter update
        ' run later would not see edits made before this call.
        dsProjektDaten.Tables("staProjekteDaten").AcceptChanges()
        ' Binding to DefaultView rather than to the table is what makes the sort above take effect
        ' in the grid.
        dgProjektDaten.DataSource = dsProjektDaten.Tables("staProjekteDaten").DefaultView

        With dgProjektDaten.DisplayLayout.Bands(0)
            ' Column moving and swapping are blocked, so users cannot change the column order that
            ' DatenUpdatePrintTabelleConfig later reads as print positions.
            .Override.AllowColMoving = Win.UltraWinGrid.AllowColMoving.NotAllowed
            .Override.AllowColSwapping = Win.UltraWinGrid.AllowColSwapping.NotAllowed

            .Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.False
            .Override.WrapHeaderText = Infragistics.Win.DefaultableBoolean.False

            ' Header clicks are set to select rather than sort, which keeps the hierarchical order
            ' set on the view; with SelectTypeCol set to None, no columns are selected that way.
            .Override.HeaderClickAction = Win.UltraWinGrid.HeaderClickAction.Select
            .Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        End With
        With dgProjektDaten.DisplayLayout.Bands(0).Columns
            ' Key, audit and helper columns stay in the data source for lookups such as
            ' BringActiveRowIntoView but are not shown.
            .Item("IDProjektDaten").Hidden = True
            .Item("IDProjekt").Hidden = True
            .Item("Aenderung").Hidden = True
            .Item("AenderungVon").Hidden = True
            .Item("LGULFPos").Hidden = True
            .Item("Herkunftskennzeichen").Hidden = True
            .Item("Normalposition").Hidden = True
            .Item("Leistungsteil").Hidden = True
            .Item("Zeile").Hidden = True
            .Item("ZWert").Hidden = True
            .Item("bolZWert").Hidden = True
            ' HG is shown only when some row has a value for it; HGBezeichnung is hidden in both
            ' branches.
            If bolHasHG Then
                .Item("HG").Header.Caption = "HG"
                .Item("HG").Header.Appearance.TextHAlign = Win.HAlign.Center
                .Item("HG").Header.Appearance.TextVAlign = Win.VAlign.Middle
                .Item("HG").CellAppearance.TextHAlign = Win.HAlign.Center
                .Item("HG").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None
                .Item("HGBezeichnung").Hidden = True
            Else
                .Item("HG").Hidden = True
                .Item("HGBezeichnung").Hidden = True
            End If
            ' Same rule for OG, driven by bolHasOG from the second Select above.
            If bolHasOG Then
                .Item("OG").Header.Caption = "OG"
                .Item("OG").Header.Appearance.TextHAlign = Win.HAlign.Center
                .Item("OG").Header.Appearance.TextVAlign = Win.VAlign.Middle
                .Item("OG").CellAppearance.TextHAlign = Win.HAlign.Center
                .Item("OG").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None
                .Item("OGBezeichnung").Hidden = True
            Else
                .Item("OG").Hidden = True
                .Item("OGBezeichnung").Hidden = True
            End If
            .Item("LG").Header.Caption = "LG"
            .Item("LG").Header.Appearance.TextHAlign = Win.HAlign.Center
            .Item("LG").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("LG").CellAppearance.TextHAlign = Win.HAlign.Center
            .Item("LG").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None

            .Item("ULG").Header.Caption = "ULG"
            .Item("ULG").Header.Appearance.TextHAlign = Win.HAlign.Center
            .Item("ULG").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("ULG").CellAppearance.TextHAlign = Win.HAlign.Center
            .Item("ULG").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None

            .Item("Pos").Header.Caption = "Pos."
            .Item("Pos").Header.Appearance.TextHAlign = Win.HAlign.Center
            .Item("Pos").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Pos").CellAppearance.TextHAlign = Win.HAlign.Center
            .Item("Pos").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None

            ' A single space as caption leaves the FPos header blank while keeping the column
            ' itself visible.
            .Item("FPos").Header.Caption = " "
            .Item("FPos").Header.Appearance.TextHAlign = Win.HAlign.Center
            .Item("FPos").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("FPos").CellAppearance.TextHAlign = Win.HAlign.Center
            .Item("FPos").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None

            .Item("Bezeichnung").Header.Caption = "Bezeichnung"
            .Item("Bezeichnung").Header.Appearance.TextHAlign = Win.HAlign.Left
            .Item("Bezeichnung").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Bezeichnung").CellAppearance.TextHAlign = Win.HAlign.Left
            .Item("Bezeichnung").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None
            ' Multi-line cells work together with RowSizing.AutoFree below, so long texts wrap and
            ' the row height grows to fit them.
            .Item("Bezeichnung").CellMultiLine = Infragistics.Win.DefaultableBoolean.True

            .Item("Einheit").Header.Caption = "EH"
            .Item("Einheit").Header.Appearance.TextHAlign = Win.HAlign.Center
            .Item("Einheit").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Einheit").CellAppearance.TextHAlign = Win.HAlign.Center
            .Item("Einheit").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None

            .Item("LVMenge").Header.Caption = "LVM"
            .Item("LVMenge").Header.Appearance.TextHAlign = Win.HAlign.Center
            .Item("LVMenge").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("LVMenge").CellAppearance.TextHAlign = Win.HAlign.Center
            .Item("LVMenge").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None

            .Item("Pruefgut").Header.Caption = "Prüfgut"
            .Item("Pruefgut").Header.Appearance.TextHAlign = Win.HAlign.Left
            .Item("Pruefgut").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Pruefgut").CellAppearance.TextHAlign = Win.HAlign.Left
            .Item("Pruefgut").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Pruefgut").CellMultiLine = Infragistics.Win.DefaultableBoolean.True

            .Item("Pruefart").Header.Caption = "Prüfart"
            .Item("Pruefart").Header.Appearance.TextHAlign = Win.HAlign.Left
            .Item("Pruefart").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Pruefart").CellAppearance.TextHAlign = Win.HAlign.Left
            .Item("Pruefart").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Pruefart").CellMultiLine = Infragistics.Win.DefaultableBoolean.True

            .Item("Pruefart").CellMultiLine = Infragistics.Win.DefaultableBoolean.True

            .Item("Kurzbeschreibung").Header.Caption = "Kurzbeschreibung"
            .Item("Kurzbeschreibung").Header.Appearance.TextHAlign = Win.HAlign.Left
            .Item("Kurzbeschreibung").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Kurzbeschreibung").CellAppearance.TextHAlign = Win.HAlign.Left
            .Item("Kurzbeschreibung").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Kurzbeschreibung").CellMultiLine = Infragistics.Win.DefaultableBoolean.True

            .Item("Beschreibung").Header.Caption = "Beschreibung"
            .Item("Beschreibung").Header.Appearance.TextHAlign = Win.HAlign.Left
            .Item("Beschreibung").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Beschreibung").CellAppearance.TextHAlign = Win.HAlign.Left
            .Item("Beschreibung").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Beschreibung").CellMultiLine = Infragistics.Win.DefaultableBoolean.True

            .Item("Haeufigkeit").Header.Caption = "Häufigkeit"
            .Item("Haeufigkeit").Header.Appearance.TextHAlign = Win.HAlign.Left
            .Item("Haeufigkeit").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Haeufigkeit").CellAppearance.TextHAlign = Win.HAlign.Left
            .Item("Haeufigkeit").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None

            .Item("Veranlassung").Header.Caption = "Veranlassung"
            .Item("Veranlassung").Header.Appearance.TextHAlign = Win.HAlign.Left
            .Item("Veranlassung").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Veranlassung").CellAppearance.TextHAlign = Win.HAlign.Left
            .Item("Veranlassung").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None

            .Item("Durchführung").Header.Caption = "Durchführung"
            .Item("Durchführung").Header.Appearance.TextHAlign = Win.HAlign.Left
            .Item("Durchführung").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Durchführung").CellAppearance.TextHAlign = Win.HAlign.Left
            .Item("Durchführung").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None

            .Item("Kostentragung").Header.Caption = "Kostentragung"
            .Item("Kostentragung").Header.Appearance.TextHAlign = Win.HAlign.Left
            .Item("Kostentragung").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Kostentragung").CellAppearance.TextHAlign = Win.HAlign.Left
            .Item("Kostentragung").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None

            .Item("Grundlagen").Header.Caption = "Grundlagen"
            .Item("Grundlagen").Header.Appearance.TextHAlign = Win.HAlign.Left
            .Item("Grundlagen").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Grundlagen").CellAppearance.TextHAlign = Win.HAlign.Left
            .Item("Grundlagen").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Grundlagen").CellMultiLine = Infragistics.Win.DefaultableBoolean.True

            .Item("Hilfsmittel").Header.Caption = "Hilfsmittel"
            .Item("Hilfsmittel").Header.Appearance.TextHAlign = Win.HAlign.Left
            .Item("Hilfsmittel").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Hilfsmittel").CellAppearance.TextHAlign = Win.HAlign.Left
            .Item("Hilfsmittel").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Hilfsmittel").CellMultiLine = Infragistics.Win.DefaultableBoolean.True

            .Item("Dokumentation").Header.Caption = "Dokumentation"
            .Item("Dokumentation").Header.Appearance.TextHAlign = Win.HAlign.Left
            .Item("Dokumentation").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Dokumentation").CellAppearance.TextHAlign = Win.HAlign.Left
            .Item("Dokumentation").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Dokumentation").CellMultiLine = Infragistics.Win.DefaultableBoolean.True

            .Item("Bemerkung").Header.Caption = "Bemerkung"
            .Item("Bemerkung").Header.Appearance.TextHAlign = Win.HAlign.Left
            .Item("Bemerkung").Header.Appearance.TextVAlign = Win.VAlign.Middle
            .Item("Bemerkung").CellAppearance.TextHAlign = Win.HAlign.Left
            .Item("Bemerkung").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Bemerkung").CellMultiLine = Infragistics.Win.DefaultableBoolean.True

            ' The Zusatz column is shown only when the additional data table staPruefbuchZDaten
            ' holds at least one row; otherwise it stays hidden from the earlier setting.
            If dsProjektZDaten.Tables("staPruefbuchZDaten").Rows.Count > 0 Then
                .Item("ZWert").Hidden = False
                .Item("ZWert").Header.Caption = "Zusatz"
                .Item("ZWert").Header.Appearance.TextHAlign = Win.HAlign.Left
                .Item("ZWert").Header.Appearance.TextVAlign = Win.VAlign.Middle
                .Item("ZWert").CellAppearance.TextHAlign = Win.HAlign.Left
                .Item("ZWert").Header.FixedHeaderIndicator = Win.UltraWinGrid.FixedHeaderIndicator.None
                .Item("ZWert").Width = 30
            End If

            ' Widths are in pixels and match the list in MakeProjektDatenSelectionClear; a change
            ' here should be made there too, or clearing the selection resets columns to different
            ' widths.
            .Item("HG").Width = 30
            .Item("OG").Width = 30
            .Item("LG").Width = 30
            .Item("ULG").Width = 30
            .Item("Pos").Width = 30
            .Item("FPos").Width = 30
            .Item("Bezeichnung").Width = 130
            .Item("Einheit").Width = 30
            .Item("LVMenge").Width = 80
            .Item("Pruefgut").Width = 150
            .Item("Pruefart").Width = 100
            .Item("Kurzbeschreibung").Width = 200
            .Item("Beschreibung").Width = 200
            .Item("Haeufigkeit").Width = 180
            .Item("Veranlassung").Width = 30
            .Item("Durchführung").Width = 30
            .Item("Kostentragung").Width = 30
            .Item("Grundlagen").Width = 180
            .Item("Hilfsmittel").Width = 150
            .Item("Dokumentation").Width = 150
            .Item("Bemerkung").Width = 150
            .Item("Aenderung").Width = 70
            .Item("AenderungVon").Width = 200
        End With

        ' AutoFree lets each row take its own height, which the multi-line text columns rely on;
        ' VisibleRows limits column auto-sizing to the rows currently on screen.
        dgProjektDaten.DisplayLayout.Override.RowSizing = Win.UltraWinGrid.RowSizing.AutoFree
        dgProjektDaten.DisplayLayout.Override.ColumnAutoSizeMode = Win.UltraWinGrid.ColumnAutoSizeMode.VisibleRows

        ' Filtering uses the form's filter UI provider component, and FilteredInRowCount in
        ' MakeProjektDatenSelectionClear counts against the filters set through it.
        dgProjektDaten.DisplayLayout.Override.FilterUIProvider = dgProjektDatenFilterUIProvider
        dgProjektDaten.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True

    End Sub

    ''' <summary>
    ''' Resets the grid to a state with no active row, cell or selection, restores the standard
    ''' column widths and refreshes the record count label.
    ''' </summary>
    Private Sub MakeProjektDatenSelectionClear()
        dgProjektDaten.Refresh()
        dgProjektDaten.ActiveRow = Nothing
        dgProjektDaten.ActiveCell = Nothing
        dgProjektDaten.Selected.Rows.Clear()
        dgProjektDaten.Selected.Cells.Clear()
        dgProjektDaten.Selected.Columns.Clear()

        With dgProjektDaten.DisplayLayout.Bands(0).Columns
            .Item("HG").Width = 30
            .Item("OG").Width = 30
            .Item("LG").Width = 30
            .Item("ULG").Width = 30
            .Item("Pos").Width = 30
            .Item("FPos").Width = 30
            .Item("Bezeichnung").Width = 130
            .Item("Einheit").Width = 30
            .Item("LVMenge").Width = 80
            .Item("Pruefgut").Width = 150
            .Item("Pruefart").Width = 100
            .Item("Kurzbeschreibung").Width = 200
            .Item("Beschreibung").Width = 200
            .Item("Haeufigkeit").Width = 180
            .Item("Veranlassung").Width = 30
            .Item("Durchführung").Width = 30
            .Item("Kostentragung").Width = 30
            .Item("Grundlagen").Width = 180
            .Item("Hilfsmittel").Width = 150
            .Item("Dokumentation").Width = 150
            .Item("Bemerkung").Width = 150
            .Item("Aenderung").Width = 70
            .Item("AenderungVon").Width = 200
        End With
        ' FilteredInRowCount counts only rows that pass the current filter, so with 120 rows and a
        ' filter that leaves 15, the label reads "Datensätze: 15".
        lblDatensaetze.Text = "Datensätze: " & dgProjektDaten.Rows.FilteredInRowCount
        dgProjektDaten.Refresh()

    End Sub

    ''' <summary>
    ''' Runs when the grid builds its layout and makes the grid display-only: no add, delete or
    ''' update, one band, and no group-by box.
    ''' </summary>
    Private Sub dgProjektDaten_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgProjektDaten.InitializeLayout
        e.Layout.GroupByBox.Hidden = True
        e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        e.Layout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        ' A value of 0 places no cap on how many rows may be selected together.
        e.Layout.Override.MaxSelectedRows = 0

        ' Clicking any cell selects the whole row instead of entering the cell, which fits the
        ' read-only setup above.
        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        ' Every other row gets a light reddish background, RGB 250, 226, 226, for easier reading
        ' of wide rows.
        e.Layout.Override.RowAlternateAppearance.BackColor = Color.FromArgb(CType(250, Byte), CType(226, Byte), CType(226, Byte))

    End Sub

    Private Sub dgProjektDaten_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles dgProjektDaten.InitializeRow
    End Sub

#End Region

#Region "Daten suchen und abspeichern"
    ''' <summary>
    ''' Clears the current selection, then scans the grid rows in display order and activates,
    ''' selects and scrolls to the first row whose IDProjektDaten matches strID; without a match,
    ''' the grid is left with nothing active or selected.
    ''' </summary>
    Private Sub BringActiveRowIntoView(ByVal strID As String)
        ' Any exception during the search is caught and ignored, so the caller gets no signal and
        ' the grid keeps whatever state it had reached.
        Try

            Dim drow As Infragistics.Win.UltraWinGrid.UltraGridRow
            dgProjektDaten.ActiveRow = Nothing
            dgProjektDaten.ActiveCell = Nothing
            dgProjektDaten.Selected.Rows.Clear()
            dgProjektDaten.Selected.Cells.Clear()
            dgProjektDaten.Selected.Columns.Clear()
            ' The loop counter is a Long and is narrowed with CInt for indexing, so the row count
            ' must fit in an Integer.
            For i As Long = 0 To dgProjektDaten.Rows.Count - 1
                drow = dgProjektDaten.Rows(CInt(i))
                ' The cell value and the ID are compared as strings, so a numeric ID 42 matches
                ' the argument "42".
                If drow.Cells("IDProjektDaten").Value.ToString = strID Then
                    dgProjektDaten.ActiveRow = drow
                    dgProjektDaten.Selected.Rows.Add(drow)
                    dgProjektDaten.ActiveRowScrollRegion.ScrollRowIntoView(drow)
                    ' Stops at the first match, so duplicate IDs would leave only the earliest row
                    ' in display order selected.
                    Exit For
                End If
            Next
            dgProjektDaten.Refresh()
        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Brings tabPrintConfig in line with the grid's visible columns: it removes entries for
    ''' columns no longer visible, updates position and caption of existing entries and adds missing
    ''' ones. The changes are accepted in memory only; nothing in this method writes to a database.
    ''' </summary>
    Private Sub DatenUpdatePrintTabelleConfig()
        Dim dtabSpalten As New DataTable
        ' Clone copies only the schema of tabPrintConfig, so dtabSpalten starts empty with the
        ' same columns.
        dtabSpalten = dsPrintTabelleConfig.Tables("tabPrintConfig").Clone

        For Each pCol As Infragistics.Win.UltraWinGrid.UltraGridColumn In dgProjektDaten.DisplayLayout.Bands(0).Columns
            ' IsVisibleInLayout skips hidden columns, so for example ZWert is listed only when the
            ' grid shows it.
            If pCol.IsVisibleInLayout Then
                Select Case pCol.Key
                    ' The numbering columns from HG to FPos never go into the print configuration,
                    ' even when they are visible.
                    Case "HG", "OG", "LG", "ULG", "Pos", "FPos"

                    Case Else
                        ' VisiblePosition is the column's current place in the grid layout and
                        ' becomes its print order.
                        Dim intColPos As Short = CShort(pCol.Header.VisiblePosition)
                        Dim strColKey As String = pCol.Key
                        Dim strColCaption As String = pCol.Header.Caption
                        Dim drowNew As DataRow = dtabSpalten.NewRow
                        drowNew.Item("intPosition") = intColPos
                        drowNew.Item("strKey") = strColKey
                        drowNew.Item("strBezeichnung") = strColCaption
                        drowNew.Item("bolAnzeigen") = True
                        dtabSpalten.Rows.Add(drowNew)
                End Select

            End If
        Next

        dtabSpalten.AcceptChanges()
        ' Alle DB Daten checken welche nicht mehr benötigt werden, da z.B. nicht sichtbar --> löschen

        Dim drows() As DataRow = dsPrintTabelleConfig.Tables("tabPrintConfig").Select("", "intPosition")
        ' Loops over a fixed array returned by Select, so deleting rows inside the loop does not
        ' disturb the iteration.
        For i As Integer = 0 To drows.Length - 1
            Dim drowDB As DataRow = drows(i)
            Dim drowSearch() As DataRow = dtabSpalten.Select("strKey='" & drowDB.Item("strKey").ToString & "'")
            If drowSearch.Length = 0 Then
                ' Delete only marks an unchanged row as Deleted; AcceptChanges two lines below
                ' then removes it from the table for good.
                drowDB.Delete()
            End If
        Next
        ' Removing the deleted rows here keeps them out of the key lookups in the next loop.
        dsPrintTabelleConfig.Tables("tabPrintConfig").AcceptChanges()
        ' Alle Spaltendaten kontrollieren, ob zu aktualisieren oder neu in DB

        For Each drowSpalten As DataRow In dtabSpalten.Rows
            ' Looks up an existing entry by column key and updates the first match only.
            Dim drowSearch() As DataRow = dsPrintTabelleConfig.Tables("tabPrintConfig").Select("strKey='" & drowSpalten.Item("strKey").ToString & "'")
            If drowSearch.Length > 0 Then
                Dim drowDB As DataRow = drowSearch(0)
                ' Only position and caption are overwritten, so a user's bolAnzeigen choice
                ' survives; for example, if Bemerkung moves from position 20 to 8 while hidden
                ' from print, it becomes 8 and stays hidden from print.
                drowDB.Item("intPosition") = drowSpalten.Item("intPosition")
                drowDB.Item("strBezeichnung") = drowSpalten.Item("strBezeichnung")
            Else
                ' new
                Dim drowNew = dsPrintTabelleConfig.Tables("tabPrintConfig").NewRow
                drowNew.Item("intPosition") = drowSpalten.Item("intPosition")
                drowNew.Item("strKey") = drowSpalten.Item("strKey")
                drowNew.Item("strBezeichnung") = drowSpalten.Item("strBezeichnung")
                drowNew.Item("bolAnzeigen") = True
                dsPrintTabelleConfig.Tables("tabPrintConfig").Rows.Add(drowNew)
            End If
        Next

        ' Leaves every row Unchanged, so the table carries no pending changes after the sync.
        dsPrintTabelleConfig.Tables("tabPrintConfig").AcceptChanges()
    End Sub

    ''' <summary>
    ''' Writes the header row of staProjekt back to staProjekte. It returns False when the
    ''' connection cannot be opened, Projektkennung is empty or the write fails. If the connection
    ''' fails, the form is closed.
    ''' </summary>
    Private Function Datenschreiben() As Boolean
        ' The return value starts as False, so every early exit and every caught error reports
        ' failure.
        Datenschreiben = False

        Try
            ' myConnUserData is a form field and is replaced by a new connection on each call.
            myConnUserData = New OleDbConnection(strConnectionUserWrite)
            myConnUserData.Open()
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Close()
            Exit Function
        End Try


        Try
            ' The name check runs after the connection is opened; because Exit Function leaves
            ' from inside the Try, the Finally block still closes that connection.
            If txtProjektkennung.Text = "" Then
                MsgBox("Bitte tragen Sie eine Bezeichnung ein!", MsgBoxStyle.Critical)
                txtProjektkennung.Focus()
                Exit Function
            End If

            ' Only the first row of staProjekt is written, so the table must hold at least one
            ' row; with none, the exception is caught below and shown in a message box.
            Dim drow As DataRow = dsProjekt.Tables("staProjekt").Rows(0)
            ' BeginEdit holds back the row's change events and validation until EndEdit, so the
            ' panel controls can fill many fields one after another.
            drow.BeginEdit()
            ' Alle Controls des Panels checken
            For Each pControl As Control In frmProjekteEingabe_Fill_Panel.ClientArea.Controls
                ' Each control in the panel's client area is passed to DatenschreibenControl
                ' together with the row being edited.
                DatenschreibenControl(pControl, drow)
            Next

            ' An empty combo text stores DBNull, so clearing the combo removes the reference
            ' instead of keeping the old value.
            If cmSIDPruefbuchZ.Text <> "" Then
                drow.Item("IDPruefbuchZ") = cmSIDPruefbuchZ.Value
            Else
                drow.Item("IDPruefbuchZ") = DBNull.Value
            End If

            ' The ONLV data and schema are stored from the form's Base64 string fields exactly as
            ' they are at call time.
            drow.Item("ONLVDaten") = strXMLONLVDatenBase64
            drow.Item("ONLVSchema") = strXMLONLVSchemaBase64

            drow.EndEdit()
            Dim strSQL As String
            Dim dadProjekt As OleDbDataAdapter
            Dim dcbProjekt As OleDbCommandBuilder
            ' The command builder derives its INSERT and UPDATE statements from this column list,
            ' so it needs a key or unique column such as IDProjekt in the select; staProjekt
            ' columns left out of this list are not written.
            strSQL = "SELECT IDProjekt, IDPruefbuch, IDPruefbuchZ, Projektkennung, Projektdaten, Beschreibung, ONLVDaten, ONLVNamespaceUri, ONLVSchema, Erstelldatum, Aenderung, AenderungVon"
            strSQL &= " FROM staProjekte"

            dadProjekt = New OleDbDataAdapter(strSQL, myConnUserData)
            dcbProjekt = New OleDbCommandBuilder(dadProjekt)
            dadProjekt.InsertCommand = dcbProjekt.GetInsertCommand
            dadProjekt.UpdateCommand = dcbProjekt.GetUpdateCommand

            ' Update issues an INSERT for added rows and an UPDATE for modified rows of
            ' staProjekt.
            dadProjekt.Update(dsProjekt, "staProjekt")
            ' Marks the saved rows as unchanged, so a second call without new edits sends nothing
            ' more.
            dsProjekt.Tables("staProjekt").AcceptChanges()

            ' CleanUp

            dcbProjekt.Dispose()
            dadProjekt.Dispose()
            ' True is set only after Update has completed without an exception.
            Datenschreiben = True

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs on every path after the connection opened, including the empty-name exit and
            ' caught errors, so the connection is always closed and disposed.
            myConnUserData.Close()
            myConnUserData.Dispose()
        End Try
    End Function
#End Region

End Class
