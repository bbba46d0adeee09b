' Handles the toolbar commands of the project entry form and loads one project record into its
' controls. Each toolbar tool key leads to one action: save and close, close, swap the Prüfbuch,
' print, print as an A3 table, export to Excel, or open the print configuration. Datenlesen reads
' the staProjekt row from the user connection and either creates a new row or copies the columns
' into controls through DatenlesenControl. It then loads the Prüfbuch name and schema from the
' master connection, and finally the additional-criterion settings. Both print paths copy
' staProjekteDaten, keep only the rows the grid filter shows, and pass that copy to a report
' builder inside a frmPrint window.
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars


Imports System.Data.OleDb
Imports System.Security.Cryptography

Imports C1.C1Excel
Partial Public Class frmProjekteEingabe

#Region " Eigenschaften "

    ''' <summary>
    ''' Wraps strIDProjekt. Datenlesen uses it as the query parameter, and in new-record mode it
    ''' replaces it with a fresh GUID.
    ''' </summary>
    Public Property aktSTRIDProjekt() As String
        Get
            Return strIDProjekt
        End Get
        Set(ByVal value As String)
            strIDProjekt = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps intArt, converted to Short when read. A value of 1 makes Datenlesen create a new
    ''' record instead of loading an existing one.
    ''' </summary>
    Public Property aktINTArt() As Short
        Get
            Return CShort(intArt)
        End Get
        Set(ByVal value As Short)
            intArt = value
        End Set
    End Property

    ''' <summary>
    ''' Set to True by the save command after Datenschreiben succeeds and before the form closes, so
    ''' code holding the form can see afterwards that a save happened.
    ''' </summary>
    Public Property aktBOLGeaendert() As Boolean
        Get
            Return bolAktGeaendert
        End Get
        Set(ByVal value As Boolean)
            bolAktGeaendert = value
        End Set
    End Property

    ''' <summary>
    ''' Filled by Datenlesen from column ONLVDaten, or set to an empty string when that column is
    ''' null.
    ''' </summary>
    Public Property aktSTRXMLONLVDatenBase64() As String
        Get
            Return strXMLONLVDatenBase64
        End Get
        Set(ByVal value As String)
            strXMLONLVDatenBase64 = value
        End Set
    End Property

    ''' <summary>
    ''' Filled by DatenlesenPruefbuchSchema from staPruefbuch.ONLVSchema. It keeps its previous
    ''' value when no row is found or the column is null.
    ''' </summary>
    Public Property aktSTRXMLONLVSchemaBase64() As String
        Get
            Return strXMLONLVSchemaBase64
        End Get
        Set(ByVal value As String)
            strXMLONLVSchemaBase64 = value
        End Set
    End Property

#End Region

#Region " Toolbar Manager "

    ''' <summary>
    ''' Dispatches on the tool's Key string, so the keys must match the toolbar definition exactly.
    ''' A key with no matching Case does nothing.
    ''' </summary>
    Private Sub MainUltraToolbarsManager_ToolClick(ByVal sender As Object, _
                                                   ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) _
                                                   Handles MainUltraToolbarsManager.ToolClick

        Select Case e.Tool.Key

            Case "frmProjektEingabeMnuProjektSpeichern"
                ' Only when Datenschreiben returns True is the flag set, the save button disabled
                ' and the form closed. On False the form stays open with its edits.
                If (Datenschreiben()) Then
                    bolAktGeaendert = True
                    MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = False
                    Me.Close()
                End If


            Case "frmProjektEingabeMnuBeenden"
                Me.Close()

            Case "frmProjektEingabeMnuProjektPruefbuchTauschen"
                ' The save button's Enabled state serves as the unsaved-changes indicator, so the
                ' Prüfbuch can be swapped only while the button is disabled.
                If (MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = True) Then
                    MsgBox("Sie haben bereits Änderungen an dem Datensatz vorgenommen!", MsgBoxStyle.Information)
                Else
                    MakePruefbuchWechseln()
                End If

            Case "frmProjektEingabeMnuProjektDrucken"
                ' For any application ID other than 9, printing is refused when more than 300 grid
                ' rows pass the filter. For example, 301 visible rows show the message and 300
                ' print. Under ID 9 there is no limit.
                If (intSYSAppIDINTApplication <> 9) Then
                    If (dgProjektDaten.Rows.FilteredInRowCount > 300) Then
                        MessageBox.Show("Die Anzahl der Einträge überschreitet die zulässige Druck-Anzahl." & vbNewLine & vbNewLine & "Über die Filterfunktion (erste Zeile) der Prüfbuch-Ergebnis-Liste kann die Anzahl reduziert werden.", "Export Projektdaten", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        makePrint()
                    End If
                Else
                    makePrint()
                End If

            Case "frmProjektEingabeMnuProjektDruckenA3"
                ' Same 300-row limit as normal printing, but the output is the column table in A3
                ' mode.
                If (intSYSAppIDINTApplication <> 9) Then
                    If (dgProjektDaten.Rows.FilteredInRowCount > 300) Then
                        MessageBox.Show("Die Anzahl der Einträge überschreitet die zulässige Druck-Anzahl." & vbNewLine & vbNewLine & "Über die Filterfunktion (erste Zeile) der Prüfbuch-Ergebnis-Liste kann die Anzahl reduziert werden.", "Export Projektdaten", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        makePrintTabelle(True)
                    End If
                Else
                    makePrintTabelle(True)
                End If

            Case "frmProjektEingabeMnuProjektExcelExport"
                ' Excel export runs only when the application ID is 9. For every other ID this
                ' case does nothing.
                If (intSYSAppIDINTApplication <> 9) Then
                Else
                    makeExcelExport()
                End If

            Case "frmProjektEingabeMnuProjektDruckenConfig"
                ' The configuration dialog is shown modal, borderless and centered on this form,
                ' and is disposed as soon as it closes.
                Dim frmAkt As frmPrintKonfiguration = New frmPrintKonfiguration
                frmAkt.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                frmAkt.MaximizeBox = False
                frmAkt.MinimizeBox = False
                frmAkt.ShowInTaskbar = False
                frmAkt.ControlBox = False
                frmAkt.StartPosition = FormStartPosition.CenterParent
                frmAkt.ShowDialog()
                frmAkt.Dispose()

        End Select
    End Sub

    ''' <summary>
    ''' Builds a copy of staProjekteDaten reduced to the rows the grid currently shows. It then
    ''' opens frmPrint as a non-modal window owned by this form and lets MakeProjektPruefbuchReport
    ''' fill it.
    ''' </summary>
    Private Sub makePrint()
        ' When the filter leaves no rows, nothing happens and the cursors stay as they were.
        If (dgProjektDaten.Rows.FilteredInRowCount = 0) Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        aktfrmHaupt.Cursor = Cursors.WaitCursor

        ' Works on a copy so that the deletions below never touch the form's own data set.
        Dim dtDatensatzCopy As DataTable = dsProjektDaten.Tables("staProjekteDaten").Copy()
        ' Marker column. Every row starts marked True and the visible grid rows are then unmarked.
        ' AcceptChanges turns the rows Unchanged, so the later Delete plus AcceptChanges removes
        ' them for good.
        dtDatensatzCopy.Columns.Add("Loeschen", Type.GetType("System.Boolean"))
        Dim drAkt As DataRow
        For Each drAkt In dtDatensatzCopy.Rows
            drAkt("Loeschen") = True
        Next
        dtDatensatzCopy.AcceptChanges()

        Dim drAkts() As DataRow
        Dim strID As String
        Dim urAkt As UltraGridRow
        For Each urAkt In dgProjektDaten.Rows
            ' Grid rows are matched to table rows by the text of IDProjektDaten placed in single
            ' quotes in a Select filter. Only the first match is unmarked.
            If (urAkt.IsFilteredOut = False) Then
                strID = urAkt.Cells("IDProjektDaten").Value.ToString
                drAkts = dtDatensatzCopy.Select("IDProjektDaten='" & strID & "'", "")
                If (drAkts.Length > 0) Then
                    drAkt = drAkts(0)
                    drAkt("Loeschen") = False
                End If
            End If
        Next

        Dim i As Integer
        ' The rows still marked are collected into an array first, so the table's row collection
        ' is not changed while it is being walked.
        drAkts = dtDatensatzCopy.Select("Loeschen=True", "")
        For i = 0 To drAkts.Length - 1
            drAkt = drAkts(i)
            drAkt.Delete()
        Next
        ' This AcceptChanges physically removes the deleted rows. Dropping the marker column
        ' afterwards gives the report the original column set.
        dtDatensatzCopy.AcceptChanges()

        dtDatensatzCopy.Columns.Remove("Loeschen")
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

            ' The main window is disabled while the report window is up. The Catch below
            ' re-enables it when building the report fails.
            aktfrmHaupt.Enabled = False
            rptPruefbuch.Cursor = Cursors.WaitCursor

            ' Shown non-modal with this form as owner. DoEvents and Refresh let the window paint
            ' before the report is built.
            rptPruefbuch.Show(Me)
            Application.DoEvents()
            rptPruefbuch.Refresh()
            Application.DoEvents()

            ' Receives the project identifier text, the Prüfbuch name, the filtered copy, this
            ' form and the report window.
            MakeProjektPruefbuchReport(txtProjektkennung.Text, txsPruefbuch.Text, dtDatensatzCopy, Me, rptPruefbuch)
            Me.Cursor = Cursors.Default
            aktfrmHaupt.Cursor = Cursors.Default

        Catch ex As Exception
            ' On any exception the report window is disposed and the main window and cursors are
            ' restored. No message is shown.
            rptPruefbuch.Dispose()
            aktfrmHaupt.Enabled = True
            Me.Cursor = Cursors.Default
            aktfrmHaupt.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Does the same row filtering as makePrint. It also passes a copy of the print column
    ''' configuration carrying the current grid column widths, and passes bolA3 through.
    ''' </summary>
    Private Sub makePrintTabelle(ByVal bolA3 As Boolean)
        If (dgProjektDaten.Rows.FilteredInRowCount = 0) Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        aktfrmHaupt.Cursor = Cursors.WaitCursor

        Dim dtConfiCopy As DataTable = New DataTable
        ' Copies tabPrintConfig and adds intBreite. Each visible column of band 0 writes its
        ' current grid width into the config row whose strKey equals the column Key. Config rows
        ' without a visible column keep intBreite null.
        dtConfiCopy = dsPrintTabelleConfig.Tables("tabPrintConfig").Copy()
        dtConfiCopy.Columns.Add("intBreite", Type.GetType("System.Int64"))
        Dim intPos As Int16
        Dim lngWidth As Long
        Dim strKey As String
        Dim urAktColumn As UltraGridColumn
        For Each urAktColumn In dgProjektDaten.DisplayLayout.Bands(0).Columns
            If (urAktColumn.IsVisibleInLayout) Then
                intPos = urAktColumn.Header.VisiblePosition
                strKey = urAktColumn.Key
                lngWidth = urAktColumn.Width
                Dim drConfigs() As DataRow
                Dim drConfig As DataRow
                drConfigs = dtConfiCopy.Select("strKey='" & strKey & "'")
                If (drConfigs.Length > 0) Then
                    drConfig = drConfigs(0)
                    drConfig("intBreite") = lngWidth
                End If
            End If
        Next
        dtConfiCopy.AcceptChanges()

        ' Same mark-and-delete reduction to the visible grid rows as in makePrint.
        Dim dtDatensatzCopy As DataTable = dsProjektDaten.Tables("staProjekteDaten").Copy()
        dtDatensatzCopy.Columns.Add("Loeschen", Type.GetType("System.Boolean"))
        Dim drAkt As DataRow
        For Each drAkt In dtDatensatzCopy.Rows
            drAkt("Loeschen") = True
        Next
        dtDatensatzCopy.AcceptChanges()

        Dim drAkts() As DataRow
        Dim strID As String
        Dim urAkt As UltraGridRow
        For Each urAkt In dgProjektDaten.Rows
            If (urAkt.IsFilteredOut = False) Then
                strID = urAkt.Cells("IDProjektDaten").Value.ToString
                drAkts = dtDatensatzCopy.Select("IDProjektDaten='" & strID & "'", "")
                If (drAkts.Length > 0) Then
                    drAkt = drAkts(0)
                    drAkt("Loeschen") = False
                End If
            End If
        Next

        Dim i As Integer
        drAkts = dtDatensatzCopy.Select("Loeschen=True", "")
        For i = 0 To drAkts.Length - 1
            drAkt = drAkts(i)
            drAkt.Delete()
        Next
        dtDatensatzCopy.AcceptChanges()

        dtDatensatzCopy.Columns.Remove("Loeschen")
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

            aktfrmHaupt.Enabled = False
            rptPruefbuch.Cursor = Cursors.WaitCursor

            rptPruefbuch.Show(Me)
            Application.DoEvents()
            rptPruefbuch.Refresh()
            Application.DoEvents()

            ' Unlike makePrint, this call also receives the width-annotated configuration and the
            ' A3 flag.
            MakeProjektPruefbuchReportTablle(txtProjektkennung.Text, txsPruefbuch.Text, dtDatensatzCopy, dtConfiCopy, Me, rptPruefbuch, bolA3)
            Me.Cursor = Cursors.Default
            aktfrmHaupt.Cursor = Cursors.Default

        Catch ex As Exception
            rptPruefbuch.Dispose()
            aktfrmHaupt.Enabled = True
            Me.Cursor = Cursors.Default
            aktfrmHaupt.Cursor = Cursors.Default
        End Try
        ' Both copies are disposed after the Try, whether the report succeeded or failed.
        dtDatensatzCopy.Dispose()
        dtConfiCopy.Dispose()

    End Sub


#End Region

#Region "Datenklasse"
    ''' <summary>
    ''' Loads the staProjekt row and then the data that depends on its Prüfbuch. Order matters:
    ''' DatenlesenControl must fill txtIDPruefbuch and cmSIDPruefbuchZ must be set before the schema
    ''' and the additional criterion are read at the end.
    ''' </summary>
    Private Sub Datenlesen()
        Dim strSql As String
        Dim myCmd As OleDbCommand

        ' *********************************************************************************
        ' Projektdaten vom User-Pfad lesen
        strSql = "SELECT IDProjekt, IDPruefbuch, IDPruefbuchZ, Projektkennung, Projektdaten, Beschreibung, ONLVDaten, ONLVNamespaceUri, ONLVSchema, Erstelldatum, Aenderung, AenderungVon"
        strSql = strSql & " FROM staProjekte"
        strSql = strSql & " WHERE IDProjekt=?"
        myCmd = New OleDbCommand(strSql, myConnUserData)
        ' If turns a Nothing ID into an empty string, so the positional ? parameter always gets a
        ' value. OleDb matches parameters by position, not by name.
        myCmd.Parameters.AddWithValue("@IDProjekt", If(strIDProjekt, ""))
        Dim adAdapt As OleDbDataAdapter
        Try
            ' The table is created before Fill so the result lands in the named table staProjekt
            ' that the rest of the method reads.
            dsProjekt.Tables.Add("staProjekt")
            adAdapt = New OleDbDataAdapter(myCmd)
            adAdapt.Fill(dsProjekt, "staProjekt")
        Catch myException As Exception
            MsgBox(myException.Message)
        Finally
            adAdapt.Dispose()
            myCmd.Dispose()
        End Try

        Dim drAkt As DataRow
        ' New-record mode: a GUID becomes the project ID and a row with only IDProjekt set is
        ' added. The additional-criterion list is loaded for an empty Prüfbuch ID.
        If (intArt = 1) Then
            strIDProjekt = Guid.NewGuid.ToString
            drAkt = dsProjekt.Tables("staProjekt").NewRow
            drAkt.BeginEdit()
            drAkt("IDProjekt") = strIDProjekt
            drAkt.EndEdit()
            dsProjekt.Tables("staProjekt").Rows.Add(drAkt)
            DropDownFillZusatz("")
        Else
            ' Edit mode takes the first row returned. An empty result raises an exception here.
            drAkt = dsProjekt.Tables("staProjekt").Rows(0)
            ' Only the panel's top-level controls are passed in; DatenlesenControl recurses into
            ' pan and tab containers itself.
            For Each aktSteuerelement As Windows.Forms.Control In frmProjekteEingabe_Fill_Panel.ClientArea.Controls
                DatenlesenControl(aktSteuerelement, drAkt)
            Next
            ' The criterion list is reloaded for this row's Prüfbuch before its value is set, so
            ' the stored IDPruefbuchZ can be matched against the new list. Without a Prüfbuch or a
            ' criterion, the selection becomes DBNull.
            If (IsDBNull(drAkt("IDPruefbuch"))) Then          'kein Prüfbuch definiert!
                DropDownFillZusatz("")
                Me.cmSIDPruefbuchZ.Value = System.DBNull.Value

            Else
                'Prüfbuch-Zusatzkriterium holen
                DropDownFillZusatz(drAkt("IDPruefbuch"))
                If (IsDBNull(drAkt("IDPruefbuchZ"))) Then     'kein Zusatz-Kriterium definiert!
                    Me.cmSIDPruefbuchZ.Value = System.DBNull.Value
                Else
                    Me.cmSIDPruefbuchZ.Value = drAkt("IDPruefbuchZ")
                End If

            End If

            If (IsDBNull(drAkt("ONLVDaten"))) Then
                strXMLONLVDatenBase64 = ""
            Else
                strXMLONLVDatenBase64 = drAkt("ONLVDaten")
            End If

            If (IsDBNull(drAkt("Aenderung"))) Then
                lblAenderung.Text = ""
            Else
                lblAenderung.Text = drAkt("Aenderung")
            End If

            If (IsDBNull(drAkt("AenderungVon"))) Then
                lblAenderungVon.Text = ""
            Else
                lblAenderungVon.Text = drAkt("AenderungVon")
            End If
        End If

        ' *********************************************************************************
        ' Prüfbuch (Datenelement) Daten vom Master-Pfad lesen
        If (txtIDPruefbuch.Text <> "") Then
            DatenlesenPruefbuchSchema(txtIDPruefbuch.Text)
        End If

        ' *********************************************************************************
        'ContextMenuListe Config
        If (Not IsNothing(cmSIDPruefbuchZ.Value)) Then
            DatenlesenPruefbuchZusatz(cmSIDPruefbuchZ.Value.ToString)
        Else
            DatenlesenPruefbuchZusatz("")
        End If

    End Sub
    ''' <summary>
    ''' Reads the Prüfbuch name and ONLV schema through myConnData, whereas the project and
    ''' criterion data come through myConnUserData.
    ''' </summary>
    Private Sub DatenlesenPruefbuchSchema(ByVal strIDPruefbuch As String)
        Dim strSql As String
        Dim myCmd As OleDbCommand
        Dim dtBS As DataTable = New DataTable

        ' *********************************************************************************
        ' Prüfbuchdaten vom Master-Pfad lesen
        strSql = "SELECT IDPruefbuch, Bezeichnung, ONLVSchema"
        strSql = strSql & " FROM staPruefbuch"
        strSql = strSql & " WHERE IDPruefbuch=?"
        myCmd = New OleDbCommand(strSql, myConnData)
        myCmd.Parameters.AddWithValue("@IDPruefbuch", If(strIDPruefbuch, ""))
        Dim adAdapt As OleDbDataAdapter
        Try
            adAdapt = New OleDbDataAdapter(myCmd)
            adAdapt.Fill(dtBS)
        Catch myException As Exception
            MsgBox(myException.Message)
        Finally
            adAdapt.Dispose()
            myCmd.Dispose()
        End Try
        ' With no matching row, txsPruefbuch and the schema string keep whatever values they held
        ' before.
        If (dtBS.Rows.Count > 0) Then
            Dim drAkt As DataRow = dtBS.Rows(0)
            If (Not IsDBNull(drAkt("Bezeichnung"))) Then
                txsPruefbuch.Text = drAkt("Bezeichnung")
            End If
            If (Not IsDBNull(drAkt("ONLVSchema"))) Then
                strXMLONLVSchemaBase64 = drAkt("ONLVSchema")
            End If
        End If
        dtBS.Dispose()
    End Sub

    ''' <summary>
    ''' Rebinds the criterion dropdown to the entries of one Prüfbuch read from the user connection,
    ''' plus one blank entry.
    ''' </summary>
    Private Sub DropDownFillZusatz(ByVal strIDPruefbuch As String)
        Me.cmSIDPruefbuchZ.Clear()
        Dim myCmd As OleDbCommand
        Dim adAdapt As OleDbDataAdapter
        Dim dtBS As DataTable = New DataTable
        Try
            Dim strSql As String
            strSql = "SELECT IDPruefbuchZ, Bezeichnung"
            strSql = strSql & " FROM staPruefbuchZ"
            strSql = strSql & " WHERE IDPruefbuch=?"
            strSql = strSql & " ORDER BY Bezeichnung"
            myCmd = New OleDbCommand(strSql, myConnUserData)
            myCmd.Parameters.AddWithValue("@IDPruefbuch", If(strIDPruefbuch, ""))

            adAdapt = New OleDbDataAdapter(myCmd)
            adAdapt.Fill(dtBS)
            adAdapt.Dispose()
            myCmd.Dispose()

            ' The blank entry has both columns set to "". Under the ascending sort an empty
            ' Bezeichnung comes first, so the list starts with a "no criterion" choice.
            Dim drAkt As DataRow
            drAkt = dtBS.NewRow
            dtBS.Rows.Add(drAkt)
            drAkt.BeginEdit()
            drAkt("IDPruefbuchZ") = ""
            drAkt("Bezeichnung") = ""
            drAkt.EndEdit()
            drAkt = Nothing

            dtBS.DefaultView.Sort = "Bezeichnung ASC"
            dtBS.AcceptChanges()
            Me.cmSIDPruefbuchZ.DisplayMember = "Bezeichnung"
            Me.cmSIDPruefbuchZ.ValueMember = "IDPruefbuchZ"
            ' DisplayMember and ValueMember are set before DataSource. Binding to DefaultView
            ' makes the list follow the Bezeichnung sort.
            Me.cmSIDPruefbuchZ.DataSource = dtBS.DefaultView

        Catch myException As Exception
            MsgBox(myException.Message)
        Finally
            adAdapt.Dispose()
            myCmd.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The first three characters of a control name choose how it is filled; the rest of the name
    ''' is the column name. For example, txtProjektkennung reads column Projektkennung. Names
    ''' shorter than three characters are skipped, and a missing column raises an exception.
    ''' </summary>
    Private Sub DatenlesenControl(ByRef aktSteuerelement As Control, ByRef drAkt As DataRow)
        If (aktSteuerelement.Name.ToString.Length < 3) Then Exit Sub
        Select Case aktSteuerelement.Name.ToString.Substring(0, 3)

            ' Shows the column value as text, or an empty string for null.
            Case "txt"
                Dim strName As String
                strName = aktSteuerelement.Name.ToString.Substring(3, aktSteuerelement.Name.ToString.Length - 3)
                If (IsDBNull(drAkt(strName))) Then
                    aktSteuerelement.Text = ""
                Else
                    aktSteuerelement.Text = drAkt(strName).ToString
                End If


            ' Controls with the prefixes txr, dtp and dtt are not filled by this method.
            Case "txr"

            ' Replaces a comma with a dot before Val, because Val reads only a dot as the decimal
            ' separator. Then Format "0.00" gives two decimals, so "12,5" becomes 12.5 shown as
            ' 12.50 in the current culture's style. Null shows 0.
            Case "txd"
                Dim strName As String
                strName = aktSteuerelement.Name.ToString.Substring(3, aktSteuerelement.Name.ToString.Length - 3)
                If (IsDBNull(drAkt(strName))) Then
                    aktSteuerelement.Text = 0
                Else
                    aktSteuerelement.Text = drAkt(strName)
                    aktSteuerelement.Text = Format(Val(Replace(aktSteuerelement.Text, ",", ".")), "0.00")
                End If

            ' Shows the raw value, or 0 for null.
            Case "txi"
                Dim strName As String
                strName = aktSteuerelement.Name.ToString.Substring(3, aktSteuerelement.Name.ToString.Length - 3)
                If (IsDBNull(drAkt(strName))) Then
                    aktSteuerelement.Text = 0
                Else
                    aktSteuerelement.Text = drAkt(strName)
                End If
            Case "dtp"

            Case "dtt"

            ' Null and any value other than True leave the box unchecked.
            Case "chk"
                Dim strName As String
                Dim aktCheckbox As System.Windows.Forms.CheckBox
                strName = aktSteuerelement.Name.ToString.Substring(3, aktSteuerelement.Name.ToString.Length - 3)

                aktCheckbox = aktSteuerelement
                If (IsDBNull(drAkt(strName))) Then
                    aktCheckbox.Checked = False
                ElseIf (drAkt(strName) = True) Then
                    aktCheckbox.Checked = True
                Else
                    aktCheckbox.Checked = False
                End If

            ' Only the button whose name ends in "1" is handled; it stands for its pair. For
            ' example, optArt1 reads column Art. A value of 1 checks optArt1, any other non-null
            ' value checks optArt2 found through FindControl, and null leaves both untouched.
            Case "opt"
                Dim strName As String
                Dim aktOptionbutton As System.Windows.Forms.RadioButton
                strName = aktSteuerelement.Name.ToString.Substring(3, aktSteuerelement.Name.ToString.Length - 3)
                If (strName.Substring(strName.Length - 1, 1) = "1") Then
                    strName = strName.Substring(0, strName.Length - 1)
                    aktOptionbutton = aktSteuerelement
                    If (Not IsDBNull(drAkt(strName))) Then
                        If (drAkt(strName) = 1) Then
                            aktOptionbutton.Checked = True
                        Else
                            aktOptionbutton = FindControl("opt" & strName & "2")
                            aktOptionbutton.Checked = True
                        End If
                    End If
                End If

            ' Sets Value, so the item is chosen by its value member. Null sets the value to "".
            Case "cmb"
                Dim strName As String
                Dim aktCombobox As Infragistics.Win.UltraWinEditors.UltraComboEditor
                strName = aktSteuerelement.Name.ToString.Substring(3, aktSteuerelement.Name.ToString.Length - 3)
                aktCombobox = aktSteuerelement
                If (Not IsDBNull(drAkt(strName))) Then
                    aktCombobox.Value = drAkt(strName)
                Else
                    aktCombobox.Value = ""
                End If

            ' Sets Text instead of Value, so the column content is shown even when it matches no
            ' list item.
            Case "cmt"
                Dim strName As String
                Dim aktCombobox As Infragistics.Win.UltraWinEditors.UltraComboEditor
                strName = aktSteuerelement.Name.ToString.Substring(3, aktSteuerelement.Name.ToString.Length - 3)
                aktCombobox = aktSteuerelement
                If (Not IsDBNull(drAkt(strName))) Then
                    aktCombobox.Text = drAkt(strName)
                Else
                    aktCombobox.Text = ""
                End If

            ' Container controls are walked recursively with the same row, so nested controls
            ' follow the same naming rule.
            Case "pan", "tab"
                For Each aktSteuerelementCHILD As Windows.Forms.Control In aktSteuerelement.Controls
                    DatenlesenControl(aktSteuerelementCHILD, drAkt)
                Next

            Case Else

        End Select
    End Sub

#End Region

End Class
