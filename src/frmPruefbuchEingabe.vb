''' <summary>
''' Shows one standard Prüfbuch read-only: its header and its staPruefbuchDaten rows. A row opens in
''' frmPruefbuchDatenEingabe; the rows left by the grid filter are printed.
''' </summary>
Public Class frmPruefbuchEingabe

    ''' <summary>
    ''' The book ID the whole form keys on: Load fetches the book with it, openPruefbuchDaten hands
    ''' it on, and frmPruefbuchListe reads it through aktSTRIDPruefbuch to find a window already
    ''' open for the same book.
    ''' </summary>
    Private strIDPruefbuch As String
    ''' <summary>
    ''' Holds the single staPruefbuchDaten table once Load has built it. The same data set object
    ''' goes to each detail form opened from the grid, and makePrint copies rows from it; it stays
    ''' Nothing when GetPruefbuch returns no table.
    ''' </summary>
    Private dsPruefbuch As DataSet

    ''' <summary>
    ''' ID of the book to show; set by the caller before the form loads.
    ''' </summary>
    Public Property aktSTRIDPruefbuch As String
        Get
            aktSTRIDPruefbuch = strIDPruefbuch
        End Get
        Set(ByVal value As String)
            strIDPruefbuch = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.FSVPBIcon
    End Sub

    Private Sub MainUltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainUltraToolbarsManager.ToolClick
        ' The keys must match the tool keys defined on the ribbon; any other key does nothing.
        Select Case e.Tool.Key
            Case "frmPruefbuchEingabeMnuDrucken"
                makePrint()

            Case "frmPruefbuchEingabeMnuBeenden"
                Me.Close()

        End Select
    End Sub

    ''' <summary>
    ''' Runs on every activation, so the main window's merged ribbon switches to this form's tab
    ''' whenever the form comes forward. Any exception, such as a missing tab key, is swallowed and
    ''' leaves the selected tab as it is.
    ''' </summary>
    Public Sub PushRibbonGroup()
        Try
            Dim SelectTab As Infragistics.Win.UltraWinToolbars.RibbonTab
            SelectTab = MainUltraToolbarsManager.Ribbon.Tabs("PruefbuchStandardAnzeigen").AttachedParentTab
            If Not IsNothing(SelectTab) Then
                SelectTab.Ribbon.SelectedTab = SelectTab
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmPruefbuchEingabe_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        PushRibbonGroup()
    End Sub

    Private Sub frmPruefbuchEingabe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A message from GetPruefbuch is shown, but loading goes on with whatever header and rows
        ' came back.
        Dim detPruefbuch As PruefbuchDetail = GetPruefbuch(strIDPruefbuch)
        If detPruefbuch.strMeldung <> "" Then
            MsgBox(detPruefbuch.strMeldung)
        End If
        txtBezeichnung.Text = detPruefbuch.Bezeichnung
        ' Date.MinValue stands for no date, so the box stays empty instead of showing the minimum
        ' date.
        If detPruefbuch.GueltigAb <> Date.MinValue Then txtGueltigAb.Text = detPruefbuch.GueltigAb.ToShortDateString
        If detPruefbuch.GueltigBis <> Date.MinValue Then txtGueltigBis.Text = detPruefbuch.GueltigBis.ToShortDateString
        ' Without a table the grid gets no data source, lblDatensaetze is not set and dsPruefbuch
        ' remains Nothing.
        If IsNothing(detPruefbuch.dtDaten) Then Exit Sub

        ' frmPruefbuchDatenEingabe reads the rows from a data set under this table name.
        dsPruefbuch = New DataSet
        detPruefbuch.dtDaten.TableName = "staPruefbuchDaten"
        ' The name is set before the add. Tables.Add raises an error if the table already belongs
        ' to another data set.
        dsPruefbuch.Tables.Add(detPruefbuch.dtDaten)
        ' The filter row hides rows in the grid only, so the view and dsPruefbuch keep every row;
        ' this is why makePrint checks each grid row's filter state.
        dgPruefbuchDaten.DataSource = dsPruefbuch.Tables("staPruefbuchDaten").DefaultView
        ' Starts with nothing selected, so the edit button needs a deliberate choice, and sets the
        ' record count.
        MakePruefbuchDatenSelectionClear()
    End Sub

    ''' <summary>
    ''' The grid is read-only and shows the filter row; IDs and Zeile are hidden.
    ''' </summary>
    Private Sub dgPruefbuchDaten_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgPruefbuchDaten.InitializeLayout
        e.Layout.GroupByBox.Hidden = True
        e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        e.Layout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        ' With a click selecting the whole row and at most one selected row, the edit button's
        ' exactly-one check can only fail when nothing is selected.
        e.Layout.Override.MaxSelectedRows = 1
        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        e.Layout.Override.RowAlternateAppearance.BackColor = Color.FromArgb(250, 226, 226)
        e.Layout.Override.FilterUIType = Infragistics.Win.UltraWinGrid.FilterUIType.FilterRow
        ' With Contains as the default operator, typing 12 into a filter cell keeps values such as
        ' 112 or 312.
        e.Layout.Override.FilterOperatorDefaultValue = Infragistics.Win.UltraWinGrid.FilterOperatorDefaultValue.Contains
        e.Layout.Override.FilterRowPrompt = "Klicken Sie hier, um Zeilen zu filtern..."
        e.Layout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True

        ' These keys must match the columns of the table GetPruefbuch returns. The single-space
        ' caption leaves the FPos header blank.
        With e.Layout.Bands(0).Columns
            .Item("IDPruefbuchDaten").Hidden = True
            .Item("IDPruefbuch").Hidden = True
            .Item("Zeile").Hidden = True
            .Item("Pos").Header.Caption = "Pos."
            .Item("FPos").Header.Caption = " "
            .Item("LGULFPos").Header.Caption = "LG/ULG/Pos"
            .Item("Pruefgut").Header.Caption = "Prüfgut"
            .Item("Pruefart").Header.Caption = "Prüfart"
            .Item("Haeufigkeit").Header.Caption = "Häufigkeit"
            .Item("Aenderung").Header.Caption = "Änderung"
            .Item("AenderungVon").Header.Caption = "Von"
            .Item("LG").Width = 50
            .Item("ULG").Width = 50
            .Item("Pos").Width = 50
            .Item("FPos").Width = 30
            .Item("LGULFPos").Width = 100
            .Item("Pruefgut").Width = 200
            .Item("Kurzbeschreibung").Width = 200
            .Item("Beschreibung").Width = 200
        End With
    End Sub

    ''' <summary>
    ''' Clears the active row, the active cell and all selections between two refreshes, then counts
    ''' the rows that pass the filter. With 120 rows and a filter that leaves 7, the label reads
    ''' Datensätze: 7.
    ''' </summary>
    Private Sub MakePruefbuchDatenSelectionClear()
        dgPruefbuchDaten.Refresh()
        dgPruefbuchDaten.ActiveRow = Nothing
        dgPruefbuchDaten.ActiveCell = Nothing
        dgPruefbuchDaten.Selected.Rows.Clear()
        dgPruefbuchDaten.Selected.Cells.Clear()
        dgPruefbuchDaten.Selected.Columns.Clear()
        dgPruefbuchDaten.Refresh()
        Me.lblDatensaetze.Text = "Datensätze: " & dgPruefbuchDaten.Rows.FilteredInRowCount
    End Sub

    Private Sub dgPruefbuchDaten_AfterRowFilterChanged(sender As Object, e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs) Handles dgPruefbuchDaten.AfterRowFilterChanged
        ' Every filter change drops the selection and recounts, so the label follows the filter.
        MakePruefbuchDatenSelectionClear()
    End Sub

    Private Sub dgPruefbuchDaten_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dgPruefbuchDaten.DoubleClickRow
        ' The ID is read as the display text of the hidden IDPruefbuchDaten column.
        openPruefbuchDaten(e.Row.Cells("IDPruefbuchDaten").Text)
    End Sub

    Private Sub butEditPruefbuchDaten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEditPruefbuchDaten.Click
        ' MaxSelectedRows keeps the count from exceeding one, so in practice this branch means no
        ' row is selected.
        If dgPruefbuchDaten.Selected.Rows.Count <> 1 Then
            MsgBox("Bitte wählen Sie einen Datensatz aus!", MsgBoxStyle.Information)
        Else
            openPruefbuchDaten(dgPruefbuchDaten.Selected.Rows(0).Cells("IDPruefbuchDaten").Text)
        End If
    End Sub

    ''' <summary>
    ''' Opens the detail form modally for one row. It gets the book ID, the shared data set, the
    ''' fixed value 2 for aktINTArt and the row ID, all set before ShowDialog so they are in place
    ''' when it loads.
    ''' </summary>
    Private Sub openPruefbuchDaten(ByVal strID As String)
        Dim frmDaten As New frmPruefbuchDatenEingabe
        frmDaten.aktSTRIDPruefbuch = strIDPruefbuch
        frmDaten.aktDSPruefbuchDaten = dsPruefbuch
        frmDaten.aktINTArt = 2
        frmDaten.aktSTRIDPruefbuchDaten = strID
        'Formbezogene Einstellungen
        frmDaten.FormBorderStyle = FormBorderStyle.FixedSingle
        frmDaten.MaximizeBox = False
        frmDaten.MinimizeBox = False
        frmDaten.ShowInTaskbar = False
        ' With no control box, the dialog has no title-bar close button and must close itself.
        frmDaten.ControlBox = False
        frmDaten.StartPosition = FormStartPosition.CenterParent
        frmDaten.ShowDialog()
        ' ShowDialog does not dispose the form when it closes, so it is disposed here once the
        ' dialog returns.
        frmDaten.Dispose()
    End Sub

    ''' <summary>
    ''' Prints a copy of the rows that pass the grid filter, as the project print does.
    ''' </summary>
    Private Sub makePrint()
        ' There is nothing to print when the filter leaves no rows; this also covers a grid that
        ' never got a data source.
        If (dgPruefbuchDaten.Rows.FilteredInRowCount = 0) Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        aktfrmHaupt.Cursor = Cursors.WaitCursor

        ' Clone copies only the schema, so the copy starts empty, with the same columns and table
        ' name.
        Dim dtDatensatzCopy As DataTable = dsPruefbuch.Tables("staPruefbuchDaten").Clone()
        Dim drAkts() As DataRow
        ' Goes through the grid rows in grid order, looks up each row that passed the filter in
        ' the source table by its ID, and imports the first match. With 10 rows and a filter
        ' keeping 3, the copy gets 3 rows.
        For Each urAkt As Infragistics.Win.UltraWinGrid.UltraGridRow In dgPruefbuchDaten.Rows
            If (urAkt.IsFilteredOut = False) Then
                drAkts = dsPruefbuch.Tables("staPruefbuchDaten").Select("IDPruefbuchDaten='" & urAkt.Cells("IDPruefbuchDaten").Value.ToString & "'", "")
                If (drAkts.Length > 0) Then dtDatensatzCopy.ImportRow(drAkts(0))
            End If
        Next
        ' ImportRow keeps each row's state, so AcceptChanges marks the copied rows as unchanged
        ' before the report reads them.
        dtDatensatzCopy.AcceptChanges()

        Dim rptPruefbuch As New frmPrint

        Try
            rptPruefbuch.aktBOLSpeichernErlaubt = True
            rptPruefbuch.aktBOLDruckenErlaubt = True
            rptPruefbuch.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            rptPruefbuch.MaximizeBox = True
            rptPruefbuch.MinimizeBox = True
            rptPruefbuch.ShowInTaskbar = False
            rptPruefbuch.ControlBox = True
            rptPruefbuch.StartPosition = FormStartPosition.CenterParent

            ' The main window is disabled, and the wait cursor set, while the report is built.
            aktfrmHaupt.Enabled = False
            rptPruefbuch.Cursor = Cursors.WaitCursor

            ' Shown modeless, with this form as owner; the DoEvents calls let it paint before
            ' MakePruefbuchReport runs on the same thread.
            rptPruefbuch.Show(Me)
            Application.DoEvents()
            rptPruefbuch.Refresh()
            Application.DoEvents()

            MakePruefbuchReport(txtBezeichnung.Text, dtDatensatzCopy, Me, rptPruefbuch)
            Me.Cursor = Cursors.Default
            aktfrmHaupt.Cursor = Cursors.Default

        Catch ex As Exception
            ' On failure the report window is disposed, the error text is shown, and the main
            ' window and both cursors are restored.
            rptPruefbuch.Dispose()
            MsgBox(ex.Message)
            aktfrmHaupt.Enabled = True
            Me.Cursor = Cursors.Default
            aktfrmHaupt.Cursor = Cursors.Default
        End Try

    End Sub

End Class
