' Handles the project entry form: it copies control values into a DataRow by name prefix, writes
' edited project detail rows back through OleDb, and drives the form's lifecycle. Load only starts
' a timer, and the timer tick does the one-time setup: it opens both connections, reads the data,
' fills the grid, and closes the connections again. The enabled state of the Save ribbon tool
' serves as the unsaved-changes flag that FormClosing checks. The grid and buttons open a modal
' detail dialog that is handed the same dsProjektDaten.
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Infragistics
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win.Misc
Imports System.Data.OleDb

Partial Public Class frmProjekteEingabe

    ''' <summary>
    ''' When this is True and Save is disabled, closing the form refills the open project list and
    ''' scrolls it to strIDProjekt.
    ''' </summary>
    Private bolAktGeaendert As Boolean = False 'für Einstellung in frmHaupt

    ''' <summary>
    ''' True while the timer tick builds the form and set to False once setup finishes.
    ''' </summary>
    Private bolAufbau As Boolean = True
    ''' <summary>
    ''' Guards timStart_Tick so the setup runs only on the first tick, even if the timer fires again
    ''' before it is stopped.
    ''' </summary>
    Private bolFirstStart As Boolean = True
    Private strXMLONLVDatenBase64 As String = ""
    Private strXMLONLVSchemaBase64 As String = ""
    Private bolHasHG As Boolean = False
    Private bolHasOG As Boolean = False

#Region "DatenschreibenControl"
    ''' <summary>
    ''' Maps a control to a column by stripping the three-letter prefix from its name, so
    ''' "txtBezeichnung" writes column "Bezeichnung"; the prefix picks the conversion. Names shorter
    ''' than three characters and unknown prefixes are ignored, and "txr", "dtp" and "dtt" controls
    ''' write nothing. Panels and tabs recurse into their children, so passing a container writes
    ''' every nested field into the same row.
    ''' </summary>
    Private Sub DatenschreibenControl(ByRef aktSteuerelement As Control, ByRef drAkt As DataRow)
        Dim aktCtlInPanel As Control
        Dim aktCtlCheck As CheckBox
        Dim aktCtlCombo As UltraComboEditor
        Dim aktCtlOption As RadioButton
        Dim aktName As String = aktSteuerelement.Name.ToString
        If aktName.Length >= 3 Then
            Select Case aktName.Substring(0, 3)
                Case "txt"
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    If aktSteuerelement.Text = "" Then
                        drAkt(aktName) = ""
                    Else
                        drAkt(aktName) = aktSteuerelement.Text
                    End If
                ' These prefixes are matched but write nothing to the row.
                Case "txr"
                Case "txd"
                    ' Empty text becomes 0 instead of DBNull; other text goes through CType, which
                    ' parses with the current culture and throws on text that is not a number.
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    If aktSteuerelement.Text = "" Then
                        drAkt(aktName) = 0
                    Else
                        drAkt(aktName) = CType(aktSteuerelement.Text, Double)
                    End If
                Case "txi"
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    If aktSteuerelement.Text = "" Then
                        drAkt(aktName) = 0
                    Else
                        ' Int16 only holds -32768 to 32767, so larger entries such as "40000"
                        ' throw an OverflowException here.
                        drAkt(aktName) = CType(aktSteuerelement.Text, Int16)
                    End If
                Case "dtp"
                Case "dtt"
                Case "chk"
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    aktCtlCheck = aktSteuerelement
                    If aktCtlCheck.Checked Then
                        drAkt(aktName) = True
                    Else
                        drAkt(aktName) = False
                    End If
                ' Option buttons work in pairs that share one column: only the button whose name
                ' ends in "1" writes, storing 1 when it is checked and 2 otherwise. For example,
                ' "optArt1" checked gives Art = 1, and its partner "optArt2" is skipped.
                Case "opt"
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    If aktName.Substring(aktName.Length - 1, 1) = "1" Then
                        aktName = aktName.Substring(0, aktName.Length - 1)
                        aktCtlOption = aktSteuerelement
                        If aktCtlOption.Checked Then
                            drAkt(aktName) = 1
                        Else
                            drAkt(aktName) = 2
                        End If
                    End If
                ' "cmb" stores the combo's selected Value, usually a key, while "cmt" stores the
                ' displayed Text; an empty "cmb" becomes DBNull, but an empty "cmt" becomes an
                ' empty string.
                Case "cmb"
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    aktCtlCombo = aktSteuerelement
                    If aktCtlCombo.Text <> "" Then
                        drAkt(aktName) = aktCtlCombo.Value
                    Else
                        drAkt(aktName) = DBNull.Value
                    End If
                Case "cmt"
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    aktCtlCombo = aktSteuerelement
                    If aktCtlCombo.Text <> "" Then
                        drAkt(aktName) = aktCtlCombo.Text
                    Else
                        drAkt(aktName) = ""
                    End If
                ' Recursion passes the same DataRow down, so controls nested at any depth write
                ' into one record.
                Case "pan", "tab"
                    For Each aktCtlInPanel In aktSteuerelement.Controls
                        DatenschreibenControl(aktCtlInPanel, drAkt)
                    Next
            End Select
        End If
    End Sub

#End Region
#Region "DatenschreibenProjekt"

    ''' <summary>
    ''' Writes every row of staProjekteDaten to the database according to its Status: "Gelöscht",
    ''' "Neu" or "Bearbeitet". Rows with any other status are skipped. myConnUserData must be open.
    ''' Rows are written one at a time without a transaction, so an exception stops the remaining
    ''' rows while earlier writes stay. The result is True only when every row was written.
    ''' </summary>
    Private Function DatenschreibenProjektDaten() As Boolean

        Dim drow As DataRow
        Dim strStatus As String
        Dim strSQL As String
        Dim myComm As OleDbCommand

        ' Starts as False, so any exception caught below returns False without further assignment.
        DatenschreibenProjektDaten = False
        Dim drNeu As DataRow

        Dim da As OleDbDataAdapter
        Dim dsak As DataSet
        Dim cb As OleDbCommandBuilder

        Try

            'Löschen
            For Each drow In dsProjektDaten.Tables("staProjekteDaten").Rows
                ' Deletions run first as direct DELETE commands. drow.Delete only marks the row,
                ' and the AcceptChanges below removes it from the table.
                strStatus = drow("Status").ToString
                If strStatus = "Gelöscht" Then
                    strSQL = "DELETE staProjekteDaten WHERE IDProjektDaten=?;"
                    myComm = New OleDbCommand(strSQL, myConnUserData)
                    myComm.Parameters.AddWithValue("@IDProjektDaten", drow("IDProjektDaten"))
                    myComm.ExecuteNonQuery()
                    myComm.Dispose()
                    drow.Delete()
                End If
            Next

            ' Commits the Delete marks so deleted rows leave the table before the insert/update
            ' pass, which then sees only the remaining rows.
            dsProjektDaten.Tables("staProjekteDaten").AcceptChanges()

            For Each drow In dsProjektDaten.Tables("staProjekteDaten").Rows
                strStatus = drow("Status").ToString
                If strStatus = "Neu" Then
                    ' The SELECT fixes the column list the command builder uses, and filling with
                    ' an empty-ID filter gives a table whose NewRow has matching columns.
                    ' HGBezeichnung and OGBezeichnung are selected but not copied, so they stay
                    ' DBNull in inserted rows.
                    strSQL = "SELECT IDProjektDaten, IDProjekt, HG, HGBezeichnung, OG, OGBezeichnung, LG, ULG, Pos, FPos, LGULFPos"
                    strSQL = strSQL & ", Bezeichnung, Herkunftskennzeichen, Einheit, Normalposition, Leistungsteil, LVMenge, Zeile"
                    strSQL = strSQL & ", Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung"
                    strSQL = strSQL & ", Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung"
                    strSQL = strSQL & ", Aenderung, AenderungVon"
                    strSQL = strSQL & " FROM staProjekteDaten"
                    strSQL = strSQL & " WHERE IDProjektDaten = ''"
                    dsak = New DataSet
                    myComm = New OleDbCommand(strSQL, myConnUserData)
                    dsak.Tables.Add("staProjekteDaten")
                    da = New OleDbDataAdapter(myComm)
                    da.Fill(dsak, "staProjekteDaten")
                    da.Dispose()
                    myComm.Dispose()

                    drNeu = dsak.Tables("staProjekteDaten").NewRow
                    drNeu.BeginEdit()
                    ' The key is copied from the in-memory row, so the ID is set on the client,
                    ' not by the database.
                    drNeu("IDProjektDaten") = drow("IDProjektDaten")
                    drNeu("IDProjekt") = drow("IDProjekt")
                    drNeu("HG") = drow("HG")
                    drNeu("OG") = drow("OG")
                    drNeu("LG") = drow("LG")
                    drNeu("ULG") = drow("ULG")
                    drNeu("Pos") = drow("Pos")
                    drNeu("FPos") = drow("FPos")
                    drNeu("LGULFPos") = drow("LGULFPos")
                    drNeu("Bezeichnung") = drow("Bezeichnung")
                    drNeu("Herkunftskennzeichen") = drow("Herkunftskennzeichen")
                    drNeu("Einheit") = drow("Einheit")
                    drNeu("Normalposition") = drow("Normalposition")
                    drNeu("Leistungsteil") = drow("Leistungsteil")
                    drNeu("LVMenge") = drow("LVMenge")
                    drNeu("Zeile") = drow("Zeile")
                    drNeu("Pruefgut") = drow("Pruefgut")
                    drNeu("Pruefart") = drow("Pruefart")
                    drNeu("Kurzbeschreibung") = drow("Kurzbeschreibung")
                    drNeu("Beschreibung") = drow("Beschreibung")
                    drNeu("Haeufigkeit") = drow("Haeufigkeit")
                    drNeu("Veranlassung") = drow("Veranlassung")
                    drNeu("Durchführung") = drow("Durchführung")
                    drNeu("Kostentragung") = drow("Kostentragung")
                    drNeu("Grundlagen") = drow("Grundlagen")
                    drNeu("Hilfsmittel") = drow("Hilfsmittel")
                    drNeu("Dokumentation") = drow("Dokumentation")
                    drNeu("Bemerkung") = drow("Bemerkung")
                    drNeu("Aenderung") = drow("Aenderung")
                    drNeu("AenderungVon") = drow("AenderungVon")
                    drNeu.EndEdit()
                    dsak.Tables("staProjekteDaten").Rows.Add(drNeu)
                    ' A second adapter on the same SELECT text lets OleDbCommandBuilder derive
                    ' INSERT and UPDATE commands. The table must expose a primary key or unique
                    ' column for UPDATE to be generated. Update sends the one Added row as an
                    ' INSERT.
                    da = New OleDbDataAdapter(strSQL, myConnUserData)
                    cb = New OleDbCommandBuilder(da)
                    da.InsertCommand = cb.GetInsertCommand
                    da.UpdateCommand = cb.GetUpdateCommand
                    da.Update(dsak, "staProjekteDaten")
                    dsak.Tables("staProjekteDaten").AcceptChanges()
                    cb.Dispose()
                    da.Dispose()
                    dsak.Dispose()
                ElseIf strStatus = "Bearbeitet" Then
                    strSQL = "SELECT IDProjektDaten, IDProjekt, HG, HGBezeichnung, OG, OGBezeichnung, LG, ULG, Pos, FPos, LGULFPos"
                    strSQL = strSQL & ", Bezeichnung, Herkunftskennzeichen, Einheit, Normalposition, Leistungsteil, LVMenge, Zeile"
                    strSQL = strSQL & ", Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung"
                    strSQL = strSQL & ", Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung"
                    strSQL = strSQL & ", Aenderung, AenderungVon"
                    strSQL = strSQL & " FROM staProjekteDaten"
                    ' Loads the existing database row by its ID so only the changed columns are
                    ' sent as an UPDATE.
                    strSQL = strSQL & " WHERE IDProjektDaten = ?"
                    dsak = New DataSet
                    myComm = New OleDbCommand(strSQL, myConnUserData)
                    myComm.Parameters.AddWithValue("@IDProjektDaten", drow("IDProjektDaten"))
                    dsak.Tables.Add("staProjekteDaten")
                    da = New OleDbDataAdapter(myComm)
                    da.Fill(dsak, "staProjekteDaten")
                    da.Dispose()
                    myComm.Dispose()

                    ' If no row with this ID exists, Rows(0) throws, the Catch shows the message,
                    ' and the function returns False.
                    drNeu = dsak.Tables("staProjekteDaten").Rows(0)
                    drNeu.BeginEdit()
                    ' IDProjektDaten is not reassigned, so the key used in the UPDATE's WHERE
                    ' clause stays the loaded one.
                    drNeu("IDProjekt") = drow("IDProjekt")
                    drNeu("HG") = drow("HG")
                    drNeu("OG") = drow("OG")
                    drNeu("LG") = drow("LG")
                    drNeu("ULG") = drow("ULG")
                    drNeu("Pos") = drow("Pos")
                    drNeu("FPos") = drow("FPos")
                    drNeu("LGULFPos") = drow("LGULFPos")
                    drNeu("Bezeichnung") = drow("Bezeichnung")
                    drNeu("Herkunftskennzeichen") = drow("Herkunftskennzeichen")
                    drNeu("Einheit") = drow("Einheit")
                    drNeu("Normalposition") = drow("Normalposition")
                    drNeu("Leistungsteil") = drow("Leistungsteil")
                    drNeu("LVMenge") = drow("LVMenge")
                    drNeu("Zeile") = drow("Zeile")
                    drNeu("Pruefgut") = drow("Pruefgut")
                    drNeu("Pruefart") = drow("Pruefart")
                    drNeu("Kurzbeschreibung") = drow("Kurzbeschreibung")
                    drNeu("Beschreibung") = drow("Beschreibung")
                    drNeu("Haeufigkeit") = drow("Haeufigkeit")
                    drNeu("Veranlassung") = drow("Veranlassung")
                    drNeu("Durchführung") = drow("Durchführung")
                    drNeu("Kostentragung") = drow("Kostentragung")
                    drNeu("Grundlagen") = drow("Grundlagen")
                    drNeu("Hilfsmittel") = drow("Hilfsmittel")
                    drNeu("Dokumentation") = drow("Dokumentation")
                    drNeu("Bemerkung") = drow("Bemerkung")
                    drNeu("Aenderung") = drow("Aenderung")
                    drNeu("AenderungVon") = drow("AenderungVon")
                    drNeu.EndEdit()
                    ' This adapter needs its own ID parameter because the builder derives commands
                    ' from its SelectCommand. The generated UPDATE compares original values by
                    ' default, so a row changed in the database since the fill raises a
                    ' concurrency exception that the Catch reports.
                    da = New OleDbDataAdapter(strSQL, myConnUserData)
                    da.SelectCommand.Parameters.AddWithValue("@IDProjektDaten", drow("IDProjektDaten"))
                    cb = New OleDbCommandBuilder(da)
                    da.InsertCommand = cb.GetInsertCommand
                    da.UpdateCommand = cb.GetUpdateCommand
                    da.Update(dsak, "staProjekteDaten")
                    dsak.Tables("staProjekteDaten").AcceptChanges()
                    cb.Dispose()
                    da.Dispose()
                    dsak.Dispose()
                ElseIf strStatus = "Gelöscht" Then
                    strSQL = "DELETE staProjekteDaten WHERE IDProjektDaten=?"
                    myComm = New OleDbCommand(strSQL, myConnUserData)
                    myComm.Parameters.AddWithValue("@IDProjektDaten", drow("IDProjektDaten"))
                    myComm.ExecuteNonQuery()
                    myComm.Dispose()
                End If
            Next
            DatenschreibenProjektDaten = True

        Catch ex As Exception
            ' Any failure shows only the message, and the rows already written stay in the
            ' database.
            MsgBox(ex.Message)
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Sets the form icon from resources after the designer has built the controls.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.Icon = My.Resources.FSVPBIcon

    End Sub

    ''' <summary>
    ''' Selects the ribbon tab that the form's "ProjektEingabe" tab is attached to in the parent
    ''' ribbon, so the form's tools become visible when it gets focus. Any error, such as a missing
    ''' tab key, is swallowed.
    ''' </summary>
    Public Sub PushRibbonGroup()

        Try

            Dim tabAktUTT As RibbonTab
            Dim tabAkt As RibbonTab = MainUltraToolbarsManager.Ribbon.Tabs("ProjektEingabe")
            tabAktUTT = tabAkt.AttachedParentTab
            If Not IsNothing(tabAktUTT) Then tabAktUTT.Ribbon.SelectedTab = tabAktUTT

        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmProjekteEingabe_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The timer tick sets bolFirstTime to True, so the first activation after setup clears the
        ' grid selection and focuses the project ID; later activations only reselect the ribbon
        ' tab.
        If bolFirstTime Then
            MakeProjektDatenSelectionClear()
            txtProjektkennung.Focus()
            bolFirstTime = False
        Else
            PushRibbonGroup()
        End If
    End Sub

    Private Sub frmProjekteEingabe_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' An enabled Save tool means unsaved changes. Answering Yes cancels the close so the form
        ' stays open for saving; No closes it without saving.
        If MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = True Then
            If MsgBox("Sie haben Änderungen an dem Datensatz vorgenommen, wollen Sie diese speichern?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                e.Cancel = True
            End If
        ElseIf bolAktGeaendert Then
            ' Without pending changes, but after a change was made, each open form named
            ' "frmProjekteListe" gets its list refilled and the current project brought into view
            ' and to the front.
            Dim frm As frmProjekteListe
            For Each ofrm As Form In Application.OpenForms
                If ofrm.Name = "frmProjekteListe" Then
                    frm = ofrm
                    MakeStart()
                    frm.ListFill()
                    frm.BringActiveRowIntoView(strIDProjekt)
                    frm.BringToFront()
                    frm.Select()
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' The real setup runs in timStart_Tick, which fires only after Load has returned.
    ''' </summary>
    Private Sub frmProjekteEingabe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        timStart.Enabled = True
        timStart.Start()
    End Sub

    Private Sub timStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timStart.Tick

        If bolFirstStart Then

            bolFirstStart = False

            ' The timer is stopped at once so setup, which may show message boxes, is not entered
            ' again.
            timStart.Stop()
            timStart.Enabled = False

            bolFirstTime = True
            bolAufbau = True

            ' Fresh DataSets on every setup, so nothing from an earlier load remains.
            dsProjekt = New DataSet
            dsProjektDaten = New DataSet
            dsProjektZDaten = New DataSet
            dsProjektExport = New DataSet

            Me.SuspendLayout()

            Try

                ' The main window stays disabled while loading and is enabled again after the
                ' outer Try, or before an early exit.
                aktfrmHaupt.Enabled = False

                Try
                    myConnUserData = New OleDbConnection(strConnectionUserRead)
                    myConnUserData.Open()
                Catch ex As Exception
                    MsgBox(ex.Message)
                    Me.ResumeLayout()
                    aktfrmHaupt.Enabled = True
                    Me.Close()
                    Exit Sub
                End Try

                Try
                    myConnData = New OleDbConnection(strConnectionRead)
                    myConnData.Open()
                Catch ex As Exception
                    MsgBox(ex.Message)
                    myConnUserData.Dispose()
                    Me.ResumeLayout()
                    aktfrmHaupt.Enabled = True
                    Me.Close()
                    Exit Sub
                End Try

                ' Both connections must be open for these reads; the grid fill and the cleared
                ' selection depend on the data they load.
                Datenlesen()
                DatenlesenProjektDaten()
                ListfillProjektDaten()
                MakeProjektDatenSelectionClear()

                ' The connections are closed right after loading, so no connection stays open
                ' while the form is in use.
                myConnData.Close()
                myConnData.Dispose()

                myConnUserData.Close()
                myConnUserData.Dispose()

                ' Save is disabled after loading, so a freshly loaded form closes without the
                ' unsaved-changes prompt. Excel export stays enabled only when
                ' intSYSAppIDINTApplication is 9.
                MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = False
                If intSYSAppIDINTApplication <> 9 Then
                    MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektExcelExport").SharedProps.Enabled = False
                End If

            Catch ex As Exception
                ' After a load error the connections are released, the form is still enabled and
                ' its layout resumed.
                MsgBox(ex.Message)
                myConnData.Dispose()
                myConnUserData.Dispose()
            End Try

            ' This runs after both a successful load and a caught load error, so the form and the
            ' main window are always usable again.
            Me.Enabled = True
            Me.Refresh()
            Me.ResumeLayout()

            bolAufbau = False

            aktfrmHaupt.Enabled = True
            Me.BringToFront()

            PushRibbonGroup()
            DatenUpdatePrintTabelleConfig()

        End If

    End Sub

    Private Sub frmProjekteEingabe_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub

    ''' <summary>
    ''' A double-clicked row opens the detail dialog in edit mode for that row's ID.
    ''' </summary>
    Private Sub dgProjektDaten_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dgProjektDaten.DoubleClickRow
        openProjektDaten(e.Row.Cells("IDProjektDaten").Text)
    End Sub

    Private Sub dgProjektDaten_AfterRowFilterChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs) Handles dgProjektDaten.AfterRowFilterChanged
        MakeProjektDatenSelectionClear()
        ' FilteredInRowCount counts only the rows that pass the current column filters, so the
        ' label shows the visible record count.
        lblDatensaetze.Text = "Datensätze: " & dgProjektDaten.Rows.FilteredInRowCount
    End Sub
    ''' <summary>
    ''' Calls openProjektDaten without an ID, and openProjektDaten returns without opening a dialog
    ''' when the ID is empty.
    ''' </summary>
    Private Sub butNeuProjektDaten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        openProjektDaten()
    End Sub

    Private Sub butEditProjektDaten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEditProjektDaten.Click
        ' Exactly one selected row is required; zero or several selected rows only show the hint.
        If dgProjektDaten.Selected.Rows.Count = 1 Then
            openProjektDaten(dgProjektDaten.Selected.Rows(0).Cells("IDProjektDaten").Text)
        Else
            MsgBox("Bitte wählen Sie einen Datensatz aus!", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' An empty ID returns at once. Otherwise the detail dialog gets the project ID,
    ''' dsProjektDaten, mode 2 and the detail ID, and is shown modally as a fixed, centered window
    ''' without a control box.
    ''' </summary>
    Private Sub openProjektDaten(Optional ByVal strID As String = "")
        If strID = "" Then
        Else
            Dim frmProjekteDatenEingabeInstance As New frmProjekteDatenEingabe
            frmProjekteDatenEingabeInstance.aktSTRIDProjekt = strIDProjekt
            frmProjekteDatenEingabeInstance.aktDSProjektDaten = dsProjektDaten
            If strID <> "" Then
                frmProjekteDatenEingabeInstance.aktINTArt = 2
                frmProjekteDatenEingabeInstance.aktSTRIDProjektDaten = strID
            Else
                frmProjekteDatenEingabeInstance.aktINTArt = 1
            End If
            frmProjekteDatenEingabeInstance.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            frmProjekteDatenEingabeInstance.MaximizeBox = False
            frmProjekteDatenEingabeInstance.MinimizeBox = False
            frmProjekteDatenEingabeInstance.ShowInTaskbar = False
            frmProjekteDatenEingabeInstance.ControlBox = False
            frmProjekteDatenEingabeInstance.StartPosition = FormStartPosition.CenterParent
            frmProjekteDatenEingabeInstance.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' once it returns.
            frmProjekteDatenEingabeInstance.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Unchecking removes the filter UI and clears the column filters in every band, so no hidden
    ''' filter keeps rows out of view. The selection is cleared in both cases.
    ''' </summary>
    Private Sub butFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFilter.CheckedChanged
        If butFilter.Checked = True Then
            dgProjektDaten.DisplayLayout.Override.FilterUIProvider = dgProjektDatenFilterUIProvider
            dgProjektDaten.DisplayLayout.Override.AllowRowFiltering = DefaultableBoolean.True
        Else
            dgProjektDaten.DisplayLayout.Override.FilterUIProvider = Nothing
            dgProjektDaten.DisplayLayout.Override.AllowRowFiltering = DefaultableBoolean.False
            Dim bnd As UltraGridBand
            For Each bnd In dgProjektDaten.DisplayLayout.Bands
                bnd.ColumnFilters.ClearAllFilters()
            Next
        End If
        MakeProjektDatenSelectionClear()
    End Sub

End Class
