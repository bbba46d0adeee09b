' Lets the user move a stored project to another version of its logbook. On first activation the
' project's tender XML (Base64) is read from staProjekte; its namespace URI selects the matching
' logbook entries, and the combo box lists them, leaving out the one already assigned. Picking an
' entry validates the XML against that version's schema, extracts positions, document data, tender
' data and title into aktProjektDetail, and then shows Weiter. Weiter updates the project row,
' deletes the project's rows in staProjektExport and staProjekteDaten, and writes new rows pairing
' tender positions with matching logbook rows. aktSTRIDProjekt must be set before the form first
' activates, and aktBOLGeaendert turns True only after a successful save.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Public Class frmProjektAssistentChange

#Region "Declare - Global"
	''' <summary>
	''' Key of the staProjekte row that is read and updated, and of the derived rows that are
	''' deleted; if it is empty, the form closes on first activation.
	''' </summary>
	Private strIDProjekt As String = ""
	''' <summary>
	''' MakeDatenComplete overwrites this with the title extracted from the XML, so after a pick
	''' aktSTRProjektkennung returns that title, and Datenschreiben stores it as Projektkennung.
	''' </summary>
	Private strProjektkennung As String = ""
	''' <summary>
	''' Logbook ID currently stored for the project; DropDownFillPruefbuch removes this entry so
	''' that only other versions are offered.
	''' </summary>
	Private strOldIDPruefbuch As String = ""

	''' <summary>
	''' Set only in butWeiter_Click after Datenschreiben succeeds; callers read it through
	''' aktBOLGeaendert.
	''' </summary>
	Private bolAktGeaendert As Boolean = False
	Private bolAufbau As Boolean
	''' <summary>
	''' Activated fires every time the form regains focus, so this flag limits loading to the first
	''' activation.
	''' </summary>
	Private bolFirstTime As Boolean = True

	Private bolManuelleAktivierung As Boolean = False
	Private bolDeAktivierung As Boolean = False

	''' <summary>
	''' Base64 tender data as read from staProjekte; ClearVariable empties it when no logbook can be
	''' matched. It stays for every version picked in the selection list.
	''' </summary>
	Private strXMLONLVDatenBase64 As String = ""
	''' <summary>
	''' Namespace URI of the decoded XML; FindPruefbuch uses it to select logbook rows, and it is
	''' copied into aktProjektDetail.
	''' </summary>
	Private strONLVNamespaceUri As String = ""
	''' <summary>
	''' FindPruefbuch uses it to decode the Base64 data, and MakeDatenComplete uses it to validate
	''' the data and to supply the XML document for each extraction.
	''' </summary>
	Private c_XMLXSDValidieren As New clsXMLXSDValidieren


  ''' <summary>
  ''' Filled by MakeDatenComplete and read by Datenschreiben and its helpers; only
  ''' MakePruefbuchDaten sets its dtDatenProjekt.
  ''' </summary>
  Private aktProjektDetail As modProjektDaten.ProjektDetail
#End Region

#Region "Properties"
  Public Property aktSTRIDProjekt() As String
    Get
      aktSTRIDProjekt = strIDProjekt
    End Get
		Set(ByVal Value As String)
			strIDProjekt = Value
    End Set
  End Property

	Public Property aktSTRProjektkennung() As String
		Get
			aktSTRProjektkennung = strProjektkennung
		End Get
		Set(ByVal Value As String)
			strProjektkennung = Value
		End Set
	End Property

	Public Property aktBOLGeaendert() As Boolean
		Get
			aktBOLGeaendert = bolAktGeaendert
		End Get
		Set(ByVal Value As Boolean)
			bolAktGeaendert = Value
		End Set
	End Property
#End Region
#Region "Form-Constructor"
	Public Sub New()
		MyBase.New()

		'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()

		Me.Icon = My.Resources.FSVPBIcon

	End Sub
#End Region

  Private Sub frmProjektAssistentChange_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    If bolFirstTime Then
      bolFirstTime = False
      ' Weiter stays hidden until MakeDatenComplete has validated a picked version.
      Me.butWeiter.Visible = False

      If strIDProjekt <> "" Then
        Datenlesen()
      Else
        Me.Close()
      End If
    End If
  End Sub

  Private Sub frmProjektAssistentChange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
  End Sub

  Private Sub frmProjektAssistentChange_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

  End Sub


  Private Sub Datenlesen()
    Dim myConnData As System.Data.OleDb.OleDbConnection
    Dim myDataAdapter As OleDb.OleDbDataAdapter
    Dim cmdData As OleDb.OleDbCommand
    Dim dtData As System.Data.DataTable
    Dim drData As DataRow

    Dim strSQL As String

    ' If the connection cannot be opened, the form closes and nothing is loaded.
    Try
      myConnData = New System.Data.OleDb.OleDbConnection(modGlobals.strConnectionUserWrite)
      myConnData.Open()
    Catch ex As Exception
      MsgBox(ex.Message)
      Me.Close()
      Exit Sub
    End Try


    dtData = New DataTable()
    strSQL = "SELECT IDProjekt, IDPruefbuch, Projektkennung, ONLVDaten"
    strSQL = strSQL & " FROM staProjekte"
    ' OleDb binds ? placeholders by position, so the parameter name added below is not used for
    ' matching.
    strSQL = strSQL & " WHERE IDProjekt=?"
    cmdData = New OleDb.OleDbCommand(strSQL, myConnData)
    cmdData.Parameters.AddWithValue("@IDProjekt", strIDProjekt)

    Try
      myDataAdapter = New OleDb.OleDbDataAdapter(cmdData)
      myDataAdapter.Fill(dtData)
    Catch ex As Exception
      MsgBox(ex.Message)
    Finally
      myDataAdapter.Dispose()
      cmdData.Dispose()
    End Try

    ' Without a row, FindPruefbuch is not called, so no versions are offered and Weiter stays
    ' hidden.
    If dtData.Rows.Count > 0 Then
      drData = dtData.Rows(0)
      If IsDBNull(drData("Projektkennung")) = False Then
        txtProjektkennung.Text = CType(drData("Projektkennung"), String)
      End If
      If IsDBNull(drData("ONLVDaten")) = False Then
				strXMLONLVDatenBase64 = CType(drData("ONLVDaten"), String)
			End If

      If IsDBNull(drData("IDPruefbuch")) = False Then
        strOldIDPruefbuch = CType(drData("IDPruefbuch"), String)
      End If

			' Runs after the reads above because it needs both strXMLONLVDatenBase64 and
			' strOldIDPruefbuch.
			Call FindPruefbuch()

		End If

		myConnData.Close()
		myConnData.Dispose()
	End Sub

	Private Sub FindPruefbuch()
		Dim strMeldung As String = ""
		Dim drPruefbuch As DataRow
		Dim drPruefbuchFound() As DataRow
		Dim bolError As Boolean = True

    ' Resets the validator before each decode.
    c_XMLXSDValidieren.SetNothing()
		If c_XMLXSDValidieren.MakeXMLDocumentTextFromBase64(strXMLONLVDatenBase64) = True Then
			strONLVNamespaceUri = c_XMLXSDValidieren.XMLNamespaceUri
			' Logbook entries are found only through this URI, so an empty one ends the search
			' with a message.
			If strONLVNamespaceUri = "" Then
				Call ClearVariable()
				strMeldung = strMeldung & "Es wurde kein Verweis zu einem Prüfbuch gefunden!" & vbNewLine
				c_XMLXSDValidieren = Nothing
				Me.txtTab1Meldung.Text = strMeldung
				Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Sub
			End If
		Else
			Call ClearVariable()
			strMeldung = strMeldung & "Die gewählte Datei konnte NICHT korrekt geprüft werden!" & vbNewLine
			strMeldung = strMeldung & c_XMLXSDValidieren.Meldung & vbNewLine
			c_XMLXSDValidieren = Nothing
			Me.txtTab1Meldung.Text = strMeldung
			Me.Cursor = System.Windows.Forms.Cursors.Default
			Exit Sub
		End If

		' The URI goes into a DataTable.Select filter. One match is enough here to confirm a
		' logbook exists; DropDownFillPruefbuch then lists every matching version.
		drPruefbuchFound = modGlobals.dtPruefbuch.Select("ONLVSchemaNamespaceUri='" & strONLVNamespaceUri & "'", "")
		If drPruefbuchFound.Length > 0 Then
			drPruefbuch = drPruefbuchFound(0)
			Dim strPruefbuchName As String = ""
			If IsDBNull(drPruefbuch("Bezeichnung")) = False Then
				strPruefbuchName = CType(drPruefbuch("Bezeichnung"), String)
			End If

			strMeldung = strMeldung & "Es wurde ein gültiges Prüfbuch in den Daten gefunden." & vbNewLine
			strMeldung = strMeldung & "Bitte wählen Sie die gewünschte Version aus." & vbNewLine

			' Value is set to DBNull so no entry is preselected; the blank text keeps
			' cmb_ValueChanged from starting a validation.
			Call DropDownFillPruefbuch(strONLVNamespaceUri)
			Me.lblIDPruefbuch.Visible = True
			Me.cmbIDPruefbuch.Visible = True
			Me.cmbIDPruefbuch.Value = DBNull.Value
			Me.Refresh()
		Else
			strMeldung = strMeldung & "Die ausgewählte ONLV Datei entspricht nicht dem Anwendungsbereich des RENBEDOR-Prüfbuches (LB-VI, Version 5 nach ÖNORM A2063:2015)." & vbNewLine
      Call ClearVariable()
			c_XMLXSDValidieren = Nothing
			Me.txtTab1Meldung.Text = strMeldung
			Me.Cursor = System.Windows.Forms.Cursors.Default
			Exit Sub
		End If

		' Written with = here; a successful MakeDatenComplete appends to this text instead of
		' replacing it.
		Me.txtTab1Meldung.Text = strMeldung
	End Sub


	''' <summary>
	''' Builds the combo list from a copy of the global logbook table, keeping rows whose namespace
	''' equals the given URI minus the version already assigned, plus one blank entry.
	''' </summary>
	Private Sub DropDownFillPruefbuch(ByVal strONLVNamespaceUri As String)
		Dim dtDropDown As DataTable
		Dim drDropDown, drRow As DataRow

		' Erst mal leer machen
		Me.cmbIDPruefbuch.DisplayMember = Nothing
		Me.cmbIDPruefbuch.ValueMember = Nothing
		' The old binding is detached first so the new view is bound from a clean state.
		Me.cmbIDPruefbuch.DataSource = Nothing

		Try
      ' Rows are deleted from a copy so the shared modGlobals.dtPruefbuch is left unchanged.
      dtDropDown = modGlobals.dtPruefbuch.Copy()

			For Each drRow In dtDropDown.Rows
        If IsDBNull(drRow("ONLVSchemaNamespaceUri")) = False Then
          If drRow("ONLVSchemaNamespaceUri") <> strONLVNamespaceUri Then
            drRow.Delete()
          End If
        Else
          drRow.Delete()
        End If

        ' A row deleted just above is in Deleted state, and reading its fields would throw, so
        ' only rows still present are compared with the old ID.
        If drRow.RowState <> DataRowState.Deleted Then
          If drRow("IDPruefbuch") = strOldIDPruefbuch Then
            drRow.Delete()
          End If
        End If
			Next
			' AcceptChanges physically removes the rows marked Deleted.
			dtDropDown.AcceptChanges()

			' The blank entry has empty text, so choosing it does not run MakeDatenComplete; with
			' ascending sort it comes first.
			drDropDown = dtDropDown.NewRow()
			dtDropDown.Rows.Add(drDropDown)
			drDropDown.BeginEdit()
			drDropDown("IDPruefbuch") = ""
			drDropDown("Bezeichnung") = ""
			drDropDown.EndEdit()
			drDropDown = Nothing
			dtDropDown.AcceptChanges()

			' Versions with the same Bezeichnung appear newest GueltigAb first.
			dtDropDown.DefaultView.Sort = "Bezeichnung ASC, GueltigAb DESC"
			dtDropDown.AcceptChanges()

			' CmbAlle füllen
			Me.cmbIDPruefbuch.DisplayMember = "Bezeichnung"
			' Display and value members are set before DataSource so that binding uses them
			' immediately.
			Me.cmbIDPruefbuch.ValueMember = "IDPruefbuch"
			Me.cmbIDPruefbuch.DataSource = dtDropDown.DefaultView

		Catch ex As Exception
			MsgBox(ex.Message)
			Exit Sub
		Finally

		End Try


	End Sub

	''' <summary>
	''' Validates the stored XML against the picked version's schema, extracts the project data into
	''' aktProjektDetail, and only on full success shows Weiter. Each failure path stops with a
	''' message.
	''' </summary>
	Private Sub MakeDatenComplete(ByVal strIDPruefbuch As String)
		Dim strMeldung As String = ""
		Dim objPruefbuch As modPruefbuchDaten.PruefbuchDetail

		' Hidden until this pick succeeds, so a failed pick never saves an earlier one.
		Me.butWeiter.Visible = False
		' GetPruefbuch reports failure through a non-empty strMeldung.
		objPruefbuch = modPruefbuchDaten.GetPruefbuch(strIDPruefbuch)


		If objPruefbuch.strMeldung <> "" Then
			strMeldung = strMeldung & "Die Prüfbuch-Daten konnten nicht gelesen werden." & vbNewLine
			c_XMLXSDValidieren.SetNothing()
			Me.txtTab1Meldung.Text = strMeldung
			Me.Cursor = System.Windows.Forms.Cursors.Default
			Exit Sub
		End If

		' The same stored Base64 data is checked against each picked version's schema.
		If c_XMLXSDValidieren.validateXML(strXMLONLVDatenBase64, objPruefbuch.ONLVSchemaBase64) = True Then
      strMeldung = strMeldung & "Die Validierung gegen das Prüfbuch-Schema war erfolgreich." & vbNewLine
    Else
			strMeldung = strMeldung & "Die Validierung gegen das Prüfbuch-Schema war NICHT erfolgreich." & vbNewLine
      strMeldung = strMeldung & c_XMLXSDValidieren.Meldung & vbNewLine
			c_XMLXSDValidieren.SetNothing()
      ' Error paths replace the message box text, while success appends to it.
      Me.txtTab1Meldung.Text = strMeldung
      Me.Cursor = System.Windows.Forms.Cursors.Default
      Exit Sub
    End If

    Dim strProjekttitel As String = ""
    Dim strBeschreibung As String = ""
    Dim strProjektdaten As String
    Dim strAusschreibungsdaten As String

    Dim dtImportDatenLEvorh As DataTable = New DataTable()
    Dim bolOBBWTNgefunden As Boolean = False
    Dim xmlDokument As System.Xml.XmlDocument

    xmlDokument = c_XMLXSDValidieren.newXMLDocument
    ' The positions table becomes dtDatenExport and drives both matching steps when saving;
    ' bolOBBWTNgefunden only adds a notice below.
    Call modProjektDaten.GetProjektLGULGPOS(xmlDokument, dtImportDatenLEvorh, bolOBBWTNgefunden)

    strBeschreibung = ""
    strProjekttitel = ""
    strProjektdaten = ""
    ' newXMLDocument is read again before each extraction.
    xmlDokument = c_XMLXSDValidieren.newXMLDocument
    Call modProjektDaten.GetProjektDokumentdaten(xmlDokument, strProjektdaten)
    strBeschreibung = ""
    strProjekttitel = ""
    strAusschreibungsdaten = ""
    xmlDokument = c_XMLXSDValidieren.newXMLDocument
    Call modProjektDaten.GetProjektAusschreibungsdaten(xmlDokument, strAusschreibungsdaten)
    ' Example: document data "A" and tender data "B" give "A", an empty line, then "B"; if only
    ' one of them is non-empty, it is used alone.
    If strAusschreibungsdaten <> "" Then
      If strProjektdaten <> "" Then
        strProjektdaten = strProjektdaten & vbNewLine & vbNewLine & strAusschreibungsdaten
      Else
        strProjektdaten = strAusschreibungsdaten
      End If
    End If

    strBeschreibung = ""
    strProjekttitel = ""
    strProjektkennung = ""
    xmlDokument = c_XMLXSDValidieren.newXMLDocument
    ' This writes into the form's own strProjektkennung field.
    Call modProjektDaten.GetProjektTitel(xmlDokument, strProjektkennung)

    Me.aktProjektDetail.IDProjekt = Me.strIDProjekt
    Me.aktProjektDetail.IDPruefbuch = strIDPruefbuch
    Me.aktProjektDetail.Projektkennung = strProjektkennung
    Me.aktProjektDetail.Projektdaten = strProjektdaten
    Me.aktProjektDetail.Beschreibung = ""
    Me.aktProjektDetail.ONLVDatenBase64 = Me.strXMLONLVDatenBase64
    Me.aktProjektDetail.ONLVNamespaceUri = Me.strONLVNamespaceUri
    Me.aktProjektDetail.ONLVSchemaBase64 = objPruefbuch.ONLVSchemaBase64
    ' Datenschreiben writes back only IDPruefbuch, Projektkennung, ONLVSchemaBase64, Aenderung and
    ' AenderungVon from this structure; the other fields are only carried along.
    Me.aktProjektDetail.Erstelldatum = Now()
    Me.aktProjektDetail.Aenderung = Now()
    Me.aktProjektDetail.AenderungVon = modGlobals.strSYSArbeitsplatz
    Me.aktProjektDetail.dtDatenExport = dtImportDatenLEvorh
    ' When the logbook has no rows table, Datenschreiben updates only the project row and writes
    ' no derived rows.
    If Not IsNothing(objPruefbuch.dtDaten) Then
      Me.aktProjektDetail.dtDatenPruefbuch = objPruefbuch.dtDaten
    Else
      Me.aktProjektDetail.dtDatenPruefbuch = Nothing
    End If
    Me.aktProjektDetail.strMeldung = ""


    ' The leading and trailing line breaks separate this block from the text FindPruefbuch put in
    ' the box.
    strMeldung = vbNewLine & strMeldung & vbNewLine

    If bolOBBWTNgefunden = True Then
      strMeldung = strMeldung & "In der ausgewählten Datei wurden OG Daten gefunden, welche nicht der RENBEDOR-VI zugeordnet sind." & vbNewLine & _
                                "Diese Datenbereiche wurden nicht importiert!" & vbNewLine & vbNewLine
    End If

    strMeldung = strMeldung & "Die ausgewählte Datei kann als neues Projekt abgespeichert werden." & vbNewLine & vbNewLine & _
                  "Drücken Sie den Button [Weiter] um das Projekt zu speichern."

    ' Reached only at the end of the success path, so Weiter appears only after a validated pick.
    Me.butWeiter.Visible = True

    ' The file data and the validator stay, so another version can be picked and checked.
    c_XMLXSDValidieren.SetNothing()
    ' Because the text is appended, each successful pick adds another block below the earlier
    ' ones.
    Me.txtTab1Meldung.Text &= strMeldung
  End Sub


  ''' <summary>
  ''' Called on each failure path of FindPruefbuch, so no data or namespace is left from the failed
  ''' lookup.
  ''' </summary>
  Private Sub ClearVariable()
    strXMLONLVDatenBase64 = ""
    strONLVNamespaceUri = ""
  End Sub

  Private Sub cmb_ItemNotInList(ByVal sender As System.Object, _
               ByVal e As Infragistics.Win.UltraWinEditors.ValidationErrorEventArgs) Handles cmbIDPruefbuch.ItemNotInList

    ' Set this to False to allow the focus to leave, invalid value and all.
    If e.InvalidText = vbNullString Or e.InvalidText.Length = 0 Then
      e.RetainFocus = False
    End If

  End Sub
  Private Sub cmb_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIDPruefbuch.ValueChanged
    ' The blank entry and the DBNull value both give empty Text, so neither starts a validation.
    If Me.cmbIDPruefbuch.Text <> "" Then
      Call MakeDatenComplete(Me.cmbIDPruefbuch.Value.ToString)
    End If
  End Sub

  Private Sub butTab1Proxy_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs)

  End Sub
  Private Sub butTab1Abbruch_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles butTab1Abbruch.Click
    ' Closing here leaves aktBOLGeaendert False.
    Me.Close()
  End Sub

  Private Sub butWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butWeiter.Click
    ' If saving fails, the form stays open so the user can pick again or cancel.
    If Datenschreiben() = True Then
      bolAktGeaendert = True
      Me.Close()
    End If
  End Sub

  ''' <summary>
  ''' Returns True only when the project row is updated and, where both tender positions and logbook
  ''' data exist, the derived rows are also written.
  ''' </summary>
  Private Function Datenschreiben() As Boolean
    Dim myConnData As System.Data.OleDb.OleDbConnection
    Dim myDataAdapter As OleDb.OleDbDataAdapter
    Dim myCommandBuilder As OleDb.OleDbCommandBuilder
    Dim cmdData As OleDb.OleDbCommand
    Dim dtData As System.Data.DataTable
    Dim drData As DataRow

    Dim strSQL As String

    Try
      myConnData = New System.Data.OleDb.OleDbConnection(modGlobals.strConnectionUserWrite)
      myConnData.Open()
    Catch ex As Exception
      MsgBox(ex.Message)
      ' Exits before the return value is assigned, so the function returns False.
      Me.Close()
      Exit Function
    End Try


    dtData = New DataTable()
    Datenschreiben = False

    Try

      strSQL = "SELECT IDProjekt, IDPruefbuch, IDPruefbuchZ, Projektkennung, Projektdaten, Beschreibung, ONLVDaten, ONLVNamespaceUri, ONLVSchema, Erstelldatum, Aenderung, AenderungVon"
      strSQL = strSQL & " FROM staProjekte"
      strSQL = strSQL & " WHERE IDProjekt=?"
      cmdData = New OleDb.OleDbCommand(strSQL, myConnData)
      cmdData.Parameters.AddWithValue("@IDProjekt", strIDProjekt)

      Try
        myDataAdapter = New OleDb.OleDbDataAdapter(cmdData)
        myDataAdapter.Fill(dtData)
      Catch ex As Exception
        MsgBox(ex.Message)
      Finally
        myDataAdapter.Dispose()
        cmdData.Dispose()
      End Try

      ' Without a project row, nothing is written and the result stays False.
      If dtData.Rows.Count > 0 Then
        drData = dtData.Rows(0)

        ' Only these columns change; the other selected columns keep the values just read.
        drData("IDPruefbuch") = Me.aktProjektDetail.IDPruefbuch
        drData("IDPruefbuchZ") = System.DBNull.Value
        drData("Projektkennung") = Me.aktProjektDetail.Projektkennung
        drData("ONLVSchema") = Me.aktProjektDetail.ONLVSchemaBase64
        drData("Aenderung") = Me.aktProjektDetail.Aenderung
        drData("AenderungVon") = Me.aktProjektDetail.AenderungVon

        ' The update adapter selects the whole table without WHERE so the command builder can
        ' derive its commands from the table's key; Update sends only changed rows, here the
        ' single modified row.
        strSQL = "SELECT IDProjekt, IDPruefbuch, IDPruefbuchZ, Projektkennung, Projektdaten, Beschreibung, ONLVDaten, ONLVNamespaceUri, ONLVSchema, Erstelldatum, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staProjekte"
        myDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
        myCommandBuilder = New OleDb.OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
        myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
        myDataAdapter.Update(dtData)
        myCommandBuilder.Dispose()
        myDataAdapter.Dispose()

        dtData.Dispose()
        ' This True can still be replaced by the result of writing the derived rows.
        Datenschreiben = True

        ' Derived rows are written only when both the tender positions and the logbook data are
        ' present. The rows of the old logbook go first; a failed write returns False.
        If Not IsNothing(Me.aktProjektDetail.dtDatenExport) = True Then
				If IsNothing(Me.aktProjektDetail.dtDatenPruefbuch) = False Then
					' ***** Daten in ProjektAusschreibung schreiben *****
					Call DatenloeschenProjekteDatenExport(myConnData)
					Datenschreiben = DatenschreibenProjektDaten(myConnData)
				End If
			End If
      End If

    Catch Ex As Exception
      MsgBox(Ex.Message)
    End Try

    ' Reached on every path once the connection has opened, because exceptions above are caught.
    myConnData.Close()
    myConnData.Dispose()
  End Function

  ''' <summary>
  ''' Deletes all staProjektExport and staProjekteDaten rows of the project on the caller's open
  ''' connection. An exception in the first delete skips the second, and the Boolean result is never
  ''' assigned.
  ''' </summary>
  Private Function DatenloeschenProjekteDatenExport(ByRef myConnData As OleDb.OleDbConnection) As Boolean
    Dim myCommand As OleDb.OleDbCommand
    Dim strSQL As String

    Try
      strSQL = "DELETE FROM staProjektExport WHERE IDProjekt= ?"
      myCommand = New OleDb.OleDbCommand(strSQL, myConnData)
      myCommand.Parameters.AddWithValue("@IDProjekt", Me.strIDProjekt)
      myCommand.ExecuteNonQuery()
      myCommand.Dispose()

      strSQL = "DELETE FROM staProjekteDaten WHERE IDProjekt= ?"
      myCommand = New OleDb.OleDbCommand(strSQL, myConnData)
      myCommand.Parameters.AddWithValue("@IDProjekt", Me.strIDProjekt)
      myCommand.ExecuteNonQuery()
      myCommand.Dispose()
    Catch ex As Exception
    End Try

  End Function

  ''' <summary>
  ''' Builds one staProjekteDaten row for each pair of a matching logbook row and tender position,
  ''' then inserts them. The result is False if there is no matched logbook table or if an exception
  ''' occurs.
  ''' </summary>
  Private Function DatenschreibenProjektDaten(ByRef myConnUserData As OleDb.OleDbConnection) As Boolean
    Dim dtData As System.Data.DataTable
    Dim drData As DataRow
    Dim drFindRows() As DataRow
    Dim drFindRows2() As DataRow
    Dim drFindRow As DataRow

    ' Reduces the logbook rows to those with a tender position before pairing.
    Call MakePruefbuchDaten()

    ' Leaving here returns False without writing.
    If IsNothing(Me.aktProjektDetail.dtDatenProjekt) Then
      Exit Function
    End If


    ' Leistungsbereichsdaten auch
    Dim myCommand As OleDb.OleDbCommand
    Dim myDataAdapter As OleDb.OleDbDataAdapter
    Dim myCommandBuilder As OleDb.OleDbCommandBuilder
    Dim strSQL As String
    Dim strlg, strulg, strpos, strWhere, strFPos As String

    dtData = New DataTable()
    DatenschreibenProjektDaten = False
    Try
      strSQL = "SELECT IDProjektDaten, IDProjekt, HG, HGBezeichnung, OG, OGBezeichnung, LG, ULG, Pos, FPos, LGULFPos, Bezeichnung, Herkunftskennzeichen, Einheit, Normalposition, Leistungsteil, LVMenge, Zeile, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
      strSQL = strSQL & " FROM staProjekteDaten"
      ' Used to give dtData the column layout of staProjekteDaten so new rows can be added and
      ' inserted.
      strSQL = strSQL & " WHERE IDProjektDaten=''"
      myCommand = New OleDb.OleDbCommand(strSQL, myConnUserData)

      Try
        myDataAdapter = New OleDb.OleDbDataAdapter(myCommand)
        myDataAdapter.Fill(dtData)
      Catch ex As Exception
        MsgBox(ex.Message)
      Finally
        myDataAdapter.Dispose()
        myCommand.Dispose()
      End Try


      ' Logbook rows are processed in LG, ULG, Pos, FPos order.
      For Each drFindRow In Me.aktProjektDetail.dtDatenProjekt.Select("", "LG, ULG, Pos, FPos")
        strlg = "" : strulg = "" : strpos = "" : strFPos = "" : strWhere = ""
        If IsDBNull(drFindRow("LG")) = False Then strlg = drFindRow("LG").ToString
        If IsDBNull(drFindRow("ULG")) = False Then strulg = drFindRow("ULG").ToString
        If IsDBNull(drFindRow("Pos")) = False Then strpos = drFindRow("Pos").ToString
        If IsDBNull(drFindRow("FPos")) = False Then strFPos = drFindRow("FPos").ToString
        If strlg.Length > 0 Then
          ' LG, ULG and Pos are cut to two characters after left padding with zeros: "3" becomes
          ' "003" and then "03", "12" stays "12", and "123" becomes "23".
          strlg = "00" & strlg
          strlg = strlg.Substring(strlg.Length - 2, 2)
          strWhere = strWhere & "LG='" & strlg & "' AND "
        Else
          strWhere = strWhere & "(LG='' OR LG is NULL) AND "
        End If
        If strulg.Length > 0 Then
          strulg = "00" & strulg
          strulg = strulg.Substring(strulg.Length - 2, 2)
          strWhere = strWhere & "ULG='" & strulg & "' AND "
        Else
          strWhere = strWhere & "(ULG='' OR ULG is NULL) AND "
        End If
        If strpos.Length > 0 Then
          strpos = "00" & strpos
          strpos = strpos.Substring(strpos.Length - 2, 2)
          strWhere = strWhere & "Pos='" & strpos & "' AND "
        Else
          strWhere = strWhere & "(Pos='' OR Pos is NULL) AND "
        End If
        ' FPos is compared unchanged, without padding.
        If strFPos.Length > 0 Then
          strWhere = strWhere & "FPos='" & strFPos & "' AND "
        Else
          strWhere = strWhere & "(FPos='' OR FPos is NULL) AND "
        End If
        ' Always true because four clauses are added; the final five characters " AND " are
        ' removed.
        If strWhere.Length > 5 Then
          strWhere = strWhere.Substring(0, strWhere.Length - 5)
          ' One logbook row that matches three tender positions produces three rows.
          drFindRows = Me.aktProjektDetail.dtDatenExport.Select(strWhere, "")
          For Each drFindRow2 As DataRow In drFindRows
            ' The tender row's IDProjekteDaten is looked up among the rows already in dtData; if a
            ' row is found, only its logbook columns are overwritten.
            drFindRows2 = dtData.Select("IDProjektDaten='" & drFindRow2("IDProjekteDaten") & "'", "")
            If drFindRows2.Length > 0 Then
              drData = drFindRows2(0)
            Else
              ' A new row gets a fresh GUID key and the tender position's columns.
              drData = dtData.NewRow()
              dtData.Rows.Add(drData)
              drData("IDProjektDaten") = Guid.NewGuid.ToString
              drData("IDProjekt") = Me.aktProjektDetail.IDProjekt
              drData("HG") = drFindRow2("HG")
              drData("HGBezeichnung") = drFindRow2("HGUeberschrift")
              drData("OG") = drFindRow2("OG")
              drData("OGBezeichnung") = drFindRow2("OGUeberschrift")
              drData("LG") = drFindRow2("LG")
              drData("ULG") = drFindRow2("ULG")
              drData("Pos") = drFindRow2("Pos")
              drData("FPos") = drFindRow2("FPos")
              drData("LGULFPos") = drFindRow2("LGULFPos")
              drData("Bezeichnung") = drFindRow2("Bezeichnung")
              drData("Einheit") = drFindRow2("Einheit")
              drData("Leistungsteil") = drFindRow2("Leistungsteil")
              drData("LVMenge") = drFindRow2("LVMenge")
            End If
            ' The logbook columns are written both for new rows and for rows found.
            drData("Zeile") = drFindRow("Zeile")
            drData("Pruefgut") = drFindRow("Pruefgut")
            drData("Pruefart") = drFindRow("Pruefart")
            drData("Kurzbeschreibung") = drFindRow("Kurzbeschreibung")
            drData("Beschreibung") = drFindRow("Beschreibung")
            drData("Haeufigkeit") = drFindRow("Haeufigkeit")
            drData("Veranlassung") = drFindRow("Veranlassung")
            drData("Durchführung") = drFindRow("Durchführung")
            drData("Kostentragung") = drFindRow("Kostentragung")
            drData("Grundlagen") = drFindRow("Grundlagen")
            drData("Hilfsmittel") = drFindRow("Hilfsmittel")
            drData("Dokumentation") = drFindRow("Dokumentation")
            drData("Bemerkung") = drFindRow("Bemerkung")
            drData("Aenderung") = Now()
            drData("AenderungVon") = modGlobals.strSYSArbeitsplatz
          Next
        End If
      Next

      ' Whole-table select for the command builder; Update inserts the rows added above.
      strSQL = "SELECT IDProjektDaten, IDProjekt, HG, HGBezeichnung, OG, OGBezeichnung, LG, ULG, Pos, FPos, LGULFPos, Bezeichnung, Herkunftskennzeichen, Einheit, Normalposition, Leistungsteil, LVMenge, Zeile, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
      strSQL = strSQL & " FROM staProjekteDaten"
      myDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnUserData)
      myCommandBuilder = New OleDb.OleDbCommandBuilder(myDataAdapter)
      myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
      myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
      myDataAdapter.Update(dtData)
      myCommandBuilder.Dispose()
      myDataAdapter.Dispose()
      dtData.Dispose()
      ' Reached only without an exception; otherwise the message is shown and False is returned.
      DatenschreibenProjektDaten = True

    Catch Ex As Exception
      MsgBox(Ex.Message)
    End Try

  End Function

  ''' <summary>
  ''' Reduces the logbook rows to those with a tender position of the same LG, ULG, Pos and FPos; the
  ''' result becomes dtDatenProjekt.
  ''' </summary>
  Private Function MakePruefbuchDaten() As Boolean
    ' Needs dtDatenPruefbuch to be set; Datenschreiben checks this before the chain that calls
    ' this method.
    MakePruefbuchDaten = False
    Dim dtData As DataTable
    Dim drData As DataRow
    Dim drArr() As DataRow
    Dim strlg, strulg, strpos, strFPos As String
    Dim strWhere As String

    ' The work is done on a copy so the marker column and the deletions leave dtDatenPruefbuch
    ' unchanged.
    dtData = Me.aktProjektDetail.dtDatenPruefbuch.Copy
    dtData.Columns.Add("gefunden", Type.GetType("System.Boolean"))


    For Each drData In dtData.Rows
      drData("gefunden") = False
    Next
    ' Rows must be Unchanged before the delete loop, so Delete only marks them and does not remove
    ' them from the collection while it is being enumerated.
    dtData.AcceptChanges()

    For Each drData In dtData.Rows
      strlg = "" : strulg = "" : strpos = "" : strFPos = ""
      strWhere = ""
      If IsDBNull(drData("LG")) = False Then strlg = drData("LG").ToString
      If IsDBNull(drData("ULG")) = False Then strulg = drData("ULG").ToString
      If IsDBNull(drData("Pos")) = False Then strpos = drData("Pos").ToString
      If IsDBNull(drData("FPos")) = False Then strFPos = drData("FPos").ToString

      ' The key rule is the same as in DatenschreibenProjektDaten, so both steps agree on what
      ' matches; for example LG "7" is compared as "07".
      If strlg.Length > 0 Then
        strlg = "00" & strlg
        strlg = strlg.Substring(strlg.Length - 2, 2)
        strWhere = strWhere & "LG='" & strlg & "' AND "
      Else
        strWhere = strWhere & "(LG='' OR LG is NULL) AND "
      End If
      If strulg.Length > 0 Then
        strulg = "00" & strulg
        strulg = strulg.Substring(strulg.Length - 2, 2)
        strWhere = strWhere & "ULG='" & strulg & "' AND "
      Else
        strWhere = strWhere & "(ULG='' OR ULG is NULL) AND "
      End If
      If strpos.Length > 0 Then
        strpos = "00" & strpos
        strpos = strpos.Substring(strpos.Length - 2, 2)
        strWhere = strWhere & "Pos='" & strpos & "' AND "
      Else
        strWhere = strWhere & "(Pos='' OR Pos is NULL) AND "
      End If
      If strFPos.Length > 0 Then
        strWhere = strWhere & "FPos='" & strFPos & "' AND "
      Else
        strWhere = strWhere & "(FPos='' OR FPos is NULL) AND "
      End If

      If strWhere.Length > 5 Then
        strWhere = strWhere.Substring(0, strWhere.Length - 5)

        ' Only whether a match exists matters here.
        drArr = Me.aktProjektDetail.dtDatenExport.Select(strWhere, "")
        If drArr.Length > 0 Then
          drData("gefunden") = True
        End If
      End If
    Next
    dtData.AcceptChanges()

    For Each drData In dtData.Rows
      If drData("gefunden") = False Then
        drData.Delete()
      End If
    Next
    ' AcceptChanges removes the rows marked Deleted.
    dtData.AcceptChanges()

    ' The marker column is removed so the result has the logbook's own columns.
    dtData.Columns.Remove("gefunden")
    dtData.AcceptChanges()

    Me.aktProjektDetail.dtDatenProjekt = dtData

    ' Always True; the caller does not read it.
    Return True
  End Function


End Class
