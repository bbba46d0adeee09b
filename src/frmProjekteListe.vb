''' <summary>
''' A form that lists the projects from dtProjekte in the grid dgProjekt and routes the toolbar
''' commands, a double click and the filter controls to actions on the chosen project. Loading does
''' not read data itself; it starts timStart, and the first tick fills the list, clears the
''' selection and then lets the filter handlers take effect. New or edited projects open as MDI
''' children of aktfrmHaupt through openProjekt. The wizard path and deletion both end by running
''' MakeStart and then ListFill. The flag bolAufbau is shared by all change handlers and suppresses
''' reloads while the form is being built or while a handler changes a filter control itself.
''' </summary>
Public Class frmProjekteListe

    ' Definition aktives Prüfbuch
    Private myConnUserData As System.Data.OleDb.OleDbConnection
    Private dsListFill As DataSet
    ''' <summary>
    ''' True during initial building and while a handler sets chkAlleDaten in code; every change
    ''' handler skips ListFill while it is set, so such changes cause no reload of their own.
    ''' </summary>
    Private bolAufbau As Boolean = True
    Private bolHeadclick As Boolean
    ''' <summary>
    ''' Lets timStart_Tick do the initial load once, even if another tick is raised before the timer
    ''' is stopped.
    ''' </summary>
    Private bolFirstStart As Boolean = True

  Private Sub MainUltraToolbarsManager_ToolClick(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainUltraToolbarsManager.ToolClick

    ' Edit, delete and print read the first selected row, so they demand exactly one selected row;
    ' with MaxSelectedRows set to 1 in InitializeLayout the count is normally 0 or 1.
    Select Case e.Tool.Key

      Case "frmProjektListeMnuProjektAssistent"
        Call openProjektAssitent()

      Case "frmProjektListeMnuProjektNeu"
        Call openProjekt("", "Neues Projekt")

      Case "frmProjektListeMnuProjektBearbeiten"
        If Not (Me.dgProjekt.Selected.Rows.Count = 1) Then
          MsgBox("Bitte wählen Sie ein Dokument aus!", MsgBoxStyle.Information)
          Exit Sub
        Else
          ' The hidden IDProjekt cell supplies the key, and Projektkennung becomes the window
          ' title of the edit form.
          Call openProjekt(dgProjekt.Selected.Rows(0).Cells("IDProjekt").Text, dgProjekt.Selected.Rows(0).Cells("Projektkennung").Text)
        End If

      Case "frmProjektListeMnuProjektLoeschen"
        If Not (Me.dgProjekt.Selected.Rows.Count = 1) Then
          MsgBox("Bitte wählen Sie ein Dokument aus!", MsgBoxStyle.Information)
          Exit Sub
        Else
          Call deleteDokument(dgProjekt.Selected.Rows(0).Cells("IDProjekt").Text)
        End If

      Case "frmProjektListeMnuProjektDrucken"
        If Not (Me.dgProjekt.Selected.Rows.Count = 1) Then
          MsgBox("Bitte wählen Sie ein Dokument aus!", MsgBoxStyle.Information)
          Exit Sub
        Else
          Call openPrintProjekt(dgProjekt.Selected.Rows(0).Cells("IDProjekt").Text, dgProjekt.Selected.Rows(0).Cells("Projektkennung").Text)
        End If

      Case "frmProjektListeMnuBeenden"
        Me.Close()

    End Select

  End Sub

  Public Sub New()

    ' Dieser Aufruf ist für den Designer erforderlich.
    InitializeComponent()

    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    Me.Icon = My.Resources.FSVPBIcon

  End Sub


  '-----------------------------------------------------------------------
  '
  ' Name:        PushRibbonGroup
  ' Funktion:    Button der Ribbon-Bar aktivieren
  '
  ' Datum:       04.03.2008
  '
  ' Var.Input:	 -
  ' Var.Output:	 -
  '
  ' Aufrufe:		 -
  '
  '-----------------------------------------------------------------------
  Public Sub PushRibbonGroup()

    ' Any exception while selecting the tab is discarded, so a failure here never reaches the
    ' caller.
    Try

      ' Button aktiveren
      '-----------------
      Dim tabNewParent As Infragistics.Win.UltraWinToolbars.RibbonTab
      With Me.MainUltraToolbarsManager.Ribbon.Tabs("Projekte")
        ' AttachedParentTab is Nothing when this form's "Projekte" tab is not attached to a parent
        ' ribbon; only when it is attached does the parent ribbon switch to it.
        tabNewParent = .AttachedParentTab
        If Not IsNothing(tabNewParent) Then
          tabNewParent.Ribbon.SelectedTab = tabNewParent
        End If
      End With

    Catch ex As Exception

    End Try

  End Sub

  Private Sub frmProjekteListe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' The data is read on the timer tick and not here, so Load returns first and the form is shown
    ' before the list is filled.
    Me.timStart.Enabled = True
    Me.timStart.Start()

  End Sub

  Private Sub timStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timStart.Tick


    If Me.bolFirstStart = True Then

      Me.bolFirstStart = False

      ' The timer is stopped before the long work so that it raises no further ticks during
      ' ListFill.
      timStart.Stop()
      timStart.Enabled = False


      ' Starten, Daten einlesen
      '------------------------
      Me.SuspendLayout()

      Try
        ' The main window is disabled while the list loads; because the exception is caught at the
        ' message box, it is enabled again below even when ListFill fails.
        aktfrmHaupt.Enabled = False

        ' Dokumentliste füllen
        Call ListFill()

      Catch ex As Exception
        MsgBox(ex.Message)
      End Try

      Me.Enabled = True
      Me.Refresh()
      Me.ResumeLayout()

      ' Selektion vom Projektliste entfernen
      '-------------------------------------
      Call MakeProjektSelectionClear()

      ' Aufbau beendet
      bolAufbau = False
      ' From here on, changes to the filter controls reload the list.
      aktfrmHaupt.Enabled = True
      Me.BringToFront()

      ' Ribbon Group aktiveren
      ' -----------------------
      Call Me.PushRibbonGroup()

    End If


  End Sub

  ' ====================================================================================
  '
  ' Sub:         Fill
  ' Datum:       25.07.07
  ' Impact:      -
  '
  ' Inputvar:    -
  ' Outputvar:   -
  '
  ' Zweck:       Projekte listen
  ' Aufrufe:     -
  '
  ' ====================================================================================
  Public Sub ListFill()

    ' strFilter is set to an empty string below and not changed, so RowFilter becomes String.Empty
    ' and every row of dtProjekte is shown; the branch applies a filter expression only when the
    ' string is not empty.
    Dim strFilter As String                                             ' Declares a string.
    Dim dvListview As System.Data.DataView                              ' Declares a new DataView object to hold the results from the dataset.

    ' Filter aufbauen
    strFilter = ""

    ' Listview aufbauen und füllen
    dvListview = New System.Data.DataView(dtProjekte)

    ' With Sort set, rows come in Projektkennung order; ApplyDefaultSort only has an effect when
    ' Sort is empty.
    dvListview.Sort = "Projektkennung"                                ' Sets the default sort for the Dataview object.

    If Not strFilter = "" Then
      dvListview.RowFilter = strFilter                                  ' Sets the RowFilter or selected results for the DataView.
    Else
      dvListview.RowFilter = String.Empty                               ' Sets the RowFilter or selected results for the DataView.
    End If

    dvListview.ApplyDefaultSort = True

    ' Datagrid einstellungen
    '----
    dgProjekt.DataSource = dvListview
    ' Counts the rows left after the filter, e.g. twelve visible projects give "Prüfbuch: 12".
    lblDatensätze.Text = "Prüfbuch: " & dvListview.Count.ToString

  End Sub

  ' ====================================================================================
  '
  ' Sub:         Rows ausschneiden und anzeigen
  ' Zweck:       In das Anzeigefeld holen
  '
  ' Datum:       10.06.10
  '
  ' Inputvar:    strKey - Ausgewählte PrimärSchlüssel
  ' Outputvar:   -
  '
  ' Aufrufe:     BringActiveRowIntoView
  '
  ' ====================================================================================
  Public Sub BringActiveRowIntoView(ByVal strID As String)

    ' Finds a project by a linear search over the grid rows, then makes it the active, selected
    ' and visible row; if no row matches, nothing stays selected, and any exception is discarded.
    Dim objRow As Infragistics.Win.UltraWinGrid.UltraGridRow 'The UltraGridRow object that represents the row to display in detail form.
    Dim l As Long

    Try

      ' Grid aktivieren
      ' Alle aktiven Selektionen löschen
      dgProjekt.ActiveRow = Nothing
      ' All earlier selection is removed first, so at most the found row is selected afterwards.
      dgProjekt.ActiveCell = Nothing
      dgProjekt.Selected.Rows.Clear()
      dgProjekt.Selected.Cells.Clear()
      dgProjekt.Selected.Columns.Clear()

      For l = 0 To dgProjekt.Rows.Count - 1
        objRow = dgProjekt.Rows(l)
        ' The cell value is compared as a string, so a numeric ID 42 matches strID "42"; the first
        ' match ends the search.
        If objRow.Cells("IDProjekt").Value.ToString = strID Then
          dgProjekt.ActiveRow = objRow
          dgProjekt.Selected.Rows.Add(objRow)
          dgProjekt.ActiveRowScrollRegion.ScrollRowIntoView(objRow)
          Exit For
        End If
      Next
      'Refresh the grid.
      dgProjekt.Refresh()

    Catch ex As Exception

    End Try

  End Sub

  Private Sub dgProjekt_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgProjekt.InitializeLayout

    ' Layout festlegen
    ' -------------------
    e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
    ' The grid is read-only and one click selects the whole row; the band must contain the columns
    ' IDProjekt, IDPruefbuch, Projektkennung and Erstelldatum named below.
    e.Layout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
    e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
    e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
    e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
    e.Layout.Override.MaxSelectedRows = 1
    e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
    e.Layout.Override.RowAlternateAppearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))

    ' Spalten alle verstecken
    e.Layout.Bands(0).Columns("IDProjekt").Hidden = True
    e.Layout.Bands(0).Columns("IDPruefbuch").Hidden = True

    ' Spalten formatieren
    e.Layout.Bands(0).Columns("Projektkennung").Header.Caption = "Projekt"
    e.Layout.Bands(0).Columns("Erstelldatum").Header.Caption = "erstellt am"

    e.Layout.Bands(0).Columns("Projektkennung").Width = 600
    e.Layout.Bands(0).Columns("Erstelldatum").Width = 80

  End Sub

  ' ====================================================================================
  '
  ' Sub:         clear selects
  ' Zweck:       Liste leer holen
  '
  ' Datum:       20.12.06
  '
  ' Inputvar:    -
  ' Outputvar:   -
  '
  ' Aufrufe:     -
  '
  ' Impact:	   -
  '
  ' ====================================================================================
  Private Sub MakeProjektSelectionClear()

    ' Zeige Daten im Dokumentcockpit an
    ' ----------------------------
    dgProjekt.Refresh()

    ' Alle aktiven Selektionen löschen
    dgProjekt.ActiveRow = Nothing
    ' The grid is refreshed before and after clearing, so both the bound data and the empty
    ' selection are shown.
    dgProjekt.ActiveCell = Nothing
    dgProjekt.Selected.Rows.Clear()
    dgProjekt.Selected.Cells.Clear()
    dgProjekt.Selected.Columns.Clear()
    dgProjekt.Refresh()

  End Sub

  ' ====================================================================================
  '
  ' Sub:         DoubleClick
  ' Zweck:       Projekt zum Bearbeiten öffnen
  '
  ' Datum:       20.10.09
  '
  ' Inputvar:    -
  ' Outputvar:   -
  '
  ' Aufrufe:     -
  '
  ' Änderung:	 -
  ' ====================================================================================
  Private Sub dgProjekt_DoubleClickRow(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dgProjekt.DoubleClickRow

    ' The event supplies the clicked row, so no selection check is needed; the result is the same
    ' as the edit command.
    Call openProjekt(e.Row.Cells("IDProjekt").Text, e.Row.Cells("Projektkennung").Text)

  End Sub

  Private Sub openProjektAssitent()

    Dim frmProjektAssi As frmProjektAssistent

    Dim strNewID As String
    Dim strTitel As String

    ' The wizard opens modally, so this method continues only after it is closed.
    Call MakeProjektSelectionClear()

    frmProjektAssi = New frmProjektAssistent

    ' Eigenschaften
    With frmProjektAssi
      .FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
      .MaximizeBox = False
      .MinimizeBox = False
      .ShowInTaskbar = False
      .ControlBox = False
      .StartPosition = FormStartPosition.CenterParent
    End With

    ' Neues Objekt öffnen
    frmProjektAssi.ShowDialog()

    ' Only a wizard that reports a change and returns a project ID leads to a reload and to
    ' opening that project.
    If frmProjektAssi.aktBOLGeaendert = True And (Not frmProjektAssi.aktSTRIDProjekt = "") Then

      ' Liste auffrischen
      strNewID = frmProjektAssi.aktSTRIDProjekt
      strTitel = frmProjektAssi.aktSTRProjektkennung
      ' ID and title are copied out before the wizard is disposed, because its properties are read
      ' from the form.
      frmProjektAssi.Dispose()

      Call MakeStart()

      ' Dokumentliste füllen
      Call ListFill()

      ' Neu eröffnetes Projekt aktivieren
      Call BringActiveRowIntoView(strNewID)

      ' Projekt zum Bearbeiten öffnen
      Call openProjekt(strNewID, strTitel)

    End If

  End Sub

  ''' <summary>
  ''' An empty strID opens the input form for a new project (aktINTArt 1); a given ID opens it for
  ''' editing (aktINTArt 2). If an edit window for that ID is already open, it is brought to the
  ''' front instead of a second one being created.
  ''' </summary>
  Private Sub openProjekt(Optional ByVal strID As String = "",
                               Optional ByVal strTitel As String = "")

    Dim frmDokEin As frmProjekteEingabe

    Call MakeProjektSelectionClear()

    ' The search for an open window runs only with an ID, so every request for a new project opens
    ' a fresh window.
    If Not (strID = "") Then
      For Each Form As System.Windows.Forms.Form In Application.OpenForms
        If Form.Name = "frmProjekteEingabe" Then
          Dim frmOffen As frmProjekteEingabe
          ' Open forms are matched by the name frmProjekteEingabe and then by their
          ' aktSTRIDProjekt string.
          frmOffen = Form
          If frmOffen.aktSTRIDProjekt = strID Then
            Form.BringToFront()
            Form.Select()
            Me.ParentForm.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
          End If
        End If
      Next
    End If

    ' Neues Objekt öffnen
    frmDokEin = New frmProjekteEingabe
    If Not (strID = "") Then
      ' Edit Dokument
      frmDokEin.aktINTArt = 2
      frmDokEin.aktSTRIDProjekt = strID
    Else
      ' Neues Dokument
      frmDokEin.aktINTArt = 1
    End If

    ' Eigenschaften
    frmDokEin.MdiParent = aktfrmHaupt
    If Not (strTitel = "") Then frmDokEin.Text = strTitel
    ' Shown non-modally as an MDI child, so the list stays usable while projects are edited;
    ' without a title the form keeps its own text.
    frmDokEin.Show()

  End Sub

  Private Sub openPrintProjekt(ByVal strID As String, Optional ByVal strTitel As String = "")

  End Sub

  Private Sub deleteDokument(ByVal strID As String)

    Dim strSqlUserCmd As String
    Dim cmdSqlUserCmd As System.Data.OleDb.OleDbCommand

    ' Nothing is deleted unless the user answers Yes; if the connection cannot be opened, the
    ' message is shown and the list is left unchanged.
    If MsgBox("Wollen Sie das ausgewählte Projekt löschen?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

      Try
        myConnUserData = New System.Data.OleDb.OleDbConnection(strConnectionUserWrite)
        myConnUserData.Open()
      Catch ex As Exception
        MsgBox(ex.Message)
        Exit Sub
      End Try

      ' Dokument loeschen
      Try

        ' Rows of staProjektExport and staProjekteDaten are deleted before the staProjekte row
        ' with the same IDProjekt. Each command has one positional ? parameter, so the value is
        ' bound by order and not by its name.
        strSqlUserCmd = "DELETE FROM staProjektExport WHERE IDProjekt= ?"
        cmdSqlUserCmd = New System.Data.OleDb.OleDbCommand(strSqlUserCmd, myConnUserData)
        cmdSqlUserCmd.Parameters.AddWithValue("@IDProjekt", strID)
        cmdSqlUserCmd.ExecuteNonQuery()
        cmdSqlUserCmd.Dispose()

        strSqlUserCmd = "DELETE FROM staProjekteDaten WHERE IDProjekt= ?"
        cmdSqlUserCmd = New System.Data.OleDb.OleDbCommand(strSqlUserCmd, myConnUserData)
        cmdSqlUserCmd.Parameters.AddWithValue("@IDProjekt", strID)
        cmdSqlUserCmd.ExecuteNonQuery()
        cmdSqlUserCmd.Dispose()

        strSqlUserCmd = "DELETE FROM staProjekte WHERE IDProjekt= ?"
        cmdSqlUserCmd = New System.Data.OleDb.OleDbCommand(strSqlUserCmd, myConnUserData)
        cmdSqlUserCmd.Parameters.AddWithValue("@IDProjekt", strID)
        cmdSqlUserCmd.ExecuteNonQuery()
        cmdSqlUserCmd.Dispose()

      Catch ex As Exception
        ' The statements run one after another on one connection; an exception skips the remaining
        ' ones and is only shown as a message.
        MsgBox(ex.Message)
      End Try

      ' The connection is closed whether or not the deletes succeeded, and then the list is
      ' rebuilt without a selection.
      myConnUserData.Close()
      myConnUserData.Dispose()

      ' Starten, Daten einlesen
      Call MakeStart()

      ' Dokumentliste füllen
      Call ListFill()

      ' Selektion vom Projektliste entfernen
      Call MakeProjektSelectionClear()

    End If

  End Sub

  ' ====================================================================================
  '
  ' Sub:			FilterLeeren
  ' Zweck:		Filter Felder leeren
  '
  ' Datum:		02.10.09
  '
  ' Inputvar:	-
  ' Outputvar:	-
  '
  ' Aufrufe:	-
  ' Impact:		-
  '
  ' Änderung:	-
  ' ====================================================================================
  Private Sub FilterLeeren()

    txtBezeichnung.Text = ""
    ' Unchecking chkAlleDaten raises its CheckedChanged event, which reloads the list unless
    ' bolAufbau is set.
    chkAlleDaten.Checked = False

  End Sub

  ' ====================================================================================
  '
  ' Sub:			butFilterLeeren_Click
  ' Zweck:		Filter Felder leeren
  '
  ' Datum:		02.10.09
  '
  ' Inputvar:	-
  ' Outputvar:	-
  '
  ' Aufrufe:	ListFill
  '
  ' Impact:		-
  '
  ' Änderung:	-
  ' ====================================================================================
  Private Sub butFilterLeeren_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFilterLeeren.Click

    ' If chkAlleDaten was checked, FilterLeeren already causes a reload through its handler, and
    ' ListFill then runs a second time.
    Call FilterLeeren()
    Call ListFill()

  End Sub

  Private Sub chkAlleDaten_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAlleDaten.CheckedChanged

    ' Checking "all data" clears the other filters. FilterLeeren unchecks the box again, so it is
    ' set back to True, with bolAufbau raised so that neither nested event reloads; the one
    ' ListFill at the end then covers both cases.
    If Not bolAufbau Then
      If chkAlleDaten.Checked Then
        bolAufbau = True
        Call FilterLeeren()
        chkAlleDaten.Checked = True
        bolAufbau = False
      End If
      Call ListFill()
    End If

  End Sub

  Private Sub txt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBezeichnung.KeyPress

    ' Only the Enter key (character code 13) reloads. Non-empty text unchecks "all data" with
    ' bolAufbau raised, so the reload happens once, here.
    If Asc(e.KeyChar) = 13 Then
      If Not sender.text = "" Then
        If chkAlleDaten.Checked Then
          bolAufbau = True
          chkAlleDaten.Checked = False
          bolAufbau = False
        End If
      End If
      Call ListFill()
    End If

  End Sub

  Private Sub cmbIDProjektgruppe_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ' Same pattern as the text box: a real value change unchecks "all data" without a nested
    ' reload and then reloads once.
    If Not bolAufbau Then
      If chkAlleDaten.Checked Then
        bolAufbau = True
        chkAlleDaten.Checked = False
        bolAufbau = False
      End If
      Call ListFill()
    End If

  End Sub

  Private Sub cmbIDProjektgruppe_ItemNotInList(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.ValidationErrorEventArgs)
    ' Empty input lets the focus leave the combo; for other invalid text, RetainFocus keeps the
    ' value the event supplied.
    If e.InvalidText = Nothing Or e.InvalidText.Length = 0 Then e.RetainFocus = False
  End Sub

  ''' <summary>
  ''' Reloads on every value change once the initial setup has finished.
  ''' </summary>
  Private Sub optAktiv_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' Ansicht mit akutellen Datensätzen aktualisieren
    If Not bolAufbau Then Call ListFill()
  End Sub

End Class
