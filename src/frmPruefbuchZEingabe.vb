' Edits one staPruefbuchZ header and its staPruefbuchZDaten position rows in a single dialog,
' holding both tables in dsPruefbuchZ. The first timStart tick opens a read connection and either
' loads the record (Datenlesen, DatenlesenPruefbuchZDaten) or duplicates it under new GUIDs
' (DatenlesenPruefbuchZDaten, DatenCopy, DatenCopyPruefbuchZDaten), then binds the grid. Position
' edits stay in memory and are recorded in an added Status column. The enabled state of the save
' tool serves as the unsaved-changes flag. Saving opens a write connection, writes the header,
' then applies each position row according to its Status.
Imports Infragistics.Win.UltraWinGrid

Public Class frmPruefbuchZEingabe

    '**
    ' Formular Pruefbuch Eingabe
    '**

    '** Eigenschaften **
    Dim myConnUserData As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Read once, on the first timer tick. True sends loading down the copy path, which reads the
    ''' record named by strIDPruefbuchZ and its positions and rebuilds them under new GUIDs. The
    ''' caller must therefore set both the flag and the ID before the form loads.
    ''' </summary>
    Public bolCopy As Boolean = False 'Variable zur Festlegung ob man eine Kopie macht
    ''' <summary>
    ''' Key of the header row and the parameter of every header and position query. In new mode
    ''' Datenlesen overwrites it with a fresh GUID string, and on the copy path DatenCopy does.
    ''' After loading it names the row a save will write, and FormClosing scrolls the list form to
    ''' that same key.
    ''' </summary>
    Private strIDPruefbuchZ As String 'Variable ID f. Datenzugriff
    ''' <summary>
    ''' 1 = new record, 2 = edit. Datenlesen and Datenschreiben branch on it, the copy path sets it
    ''' to 1, and a written header sets it to 2.
    ''' </summary>
    Private intArt As Integer 'Variable Art der Öffnung 1=New 2=Edit
    ''' <summary>
    ''' Becomes True only after Datenschreiben returned True. When the save tool is disabled,
    ''' FormClosing reads it to decide whether the open frmPruefbuchZListe must be refilled. The
    ''' public aktBOLGeaendert property exposes the same field.
    ''' </summary>
    Private bolAktGeaendert As Boolean = False 'Variable 'Flag ob Projekt geändert wurde 
    ''' <summary>
    ''' While True, TXT_TextChanged and cmb_ValueChanged ignore the change events that filling the
    ''' controls raises, so loading a record does not mark it dirty. The copy path sets it False
    ''' before filling. The edit and new path sets it False only after the save tool was disabled.
    ''' </summary>
    Private bolAufbau As Boolean = True 'Variable 'Flag ob Projekt im Aufbau wurde 
    ''' <summary>
    ''' Created on the first timer tick with two tables: staPruefbuchZ holds the single header row,
    ''' and staPruefbuchZDaten holds the position rows plus the Status column. openPruefbuchZDaten
    ''' hands this same object to the position dialog.
    ''' </summary>
    Private dsPruefbuchZ As DataSet 'DataSet Projekt Daten
    Private strXMLONLVSchemaBase64 As String = "" 'Variable XML Schema im Base64 Format für Sicherung
    Private bolGesperrt As Boolean
    Private bolHeadclick As Boolean
    Private strOrg As String
    ''' <summary>
    ''' Set True on the first tick, so the next Activated event focuses txtBezeichnung and clears
    ''' the flag. Every later activation instead restores the ribbon tab through PushRibbonGroup.
    ''' </summary>
    Private bolFirstTime As Boolean
    ''' <summary>
    ''' Guards timStart_Tick so the whole loading sequence runs once, even if the timer fires again
    ''' before it is stopped.
    ''' </summary>
    Private bolFirstStart As Boolean = True

    ''' <summary>
    ''' Must be set by the opener before the form loads. For the edit and copy paths it has to name
    ''' an existing staPruefbuchZ row. For a new record it is replaced by a generated GUID.
    ''' </summary>
    Public Property aktSTRIDPruefbuchZ As String
        Get
            aktSTRIDPruefbuchZ = strIDPruefbuchZ
        End Get
        Set(ByVal value As String)
            strIDPruefbuchZ = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes intArt as Short. timStart_Tick reads it to swap the Pruefbuch combo for a text box
    ''' when it is 2.
    ''' </summary>
    Public Property aktINTArt As Short
        Get
            aktINTArt = intArt
        End Get
        Set(ByVal value As Short)
            intArt = value
        End Set
    End Property

    ''' <summary>
    ''' Lets callers read or reset the saved flag that FormClosing consults.
    ''' </summary>
    Public Property aktBOLGeaendert() As Boolean
        Get
            aktBOLGeaendert = bolAktGeaendert
        End Get
        Set(ByVal Wert As Boolean)
            bolAktGeaendert = Wert
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.FSVPBIcon
    End Sub

    Private Sub MainUltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainUltraToolbarsManager.ToolClick

        Select Case e.Tool.Key

            Case "frmProjektEingabeMnuProjektSpeichern"

                'Daten im Speicher lesen
                If Datenschreiben() = True Then
                    bolAktGeaendert = True
                    ' The save tool is disabled before Close so that FormClosing sees no pending
                    ' changes. With bolAktGeaendert now True, it refreshes the list form instead
                    ' of asking whether to save. A False result keeps the form open with the tool
                    ' still enabled, so the user can correct the input and save again.
                    Me.MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = False
                    Me.Close()
                End If

            Case "frmProjektEingabeMnuBeenden"

                Me.Close()

            Case "frmProjektEingabeMnuProjektPruefbuchTauschen"

                ' Swapping is answered only with a warning, and only when unsaved changes exist.
                ' With none, this tool does nothing in this form.
                If MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = True Then
                    MsgBox("Sie haben bereits Änderungen an dem Datensatz vorgenommen!", MsgBoxStyle.Information)
                End If

            Case "frmProjektEingabeMnuProjektDrucken"

        End Select

    End Sub

    ''' <summary>
    ''' Loads the header row named by strIDPruefbuchZ into a new staPruefbuchZ table of
    ''' dsPruefbuchZ. It runs once per dataset and only while myConnUserData is open inside
    ''' timStart_Tick. In new mode it adds an empty row under a fresh GUID. In edit mode it copies
    ''' the row into the controls by name and fills the Pruefbuch text and change labels, reading
    ''' the fetched row at index 0 unguarded.
    ''' </summary>
    Private Sub Datenlesen()

        'Variablen deklarieren
        Dim strSQL As String
        Dim adpAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim sqlCMD As System.Data.OleDb.OleDbCommand

        'Daten einlesen
        strSQL = "SELECT IDPruefbuchZ, IDPruefbuch, Bezeichnung, Aenderung, AenderungVon"
        strSQL &= " FROM staPruefbuchZ"
        strSQL &= " WHERE IDPruefbuchZ=?"
        sqlCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnUserData)
        ' An unset ID is sent as an empty string, so the parameter never holds Nothing. In new
        ' mode the fill matters mainly for the columns it creates from the query, which NewRow
        ' below depends on.
        sqlCMD.Parameters.AddWithValue("?", If(strIDPruefbuchZ, ""))
        Try
            ' The table is added by name first so that Fill loads into it. Adding a second table
            ' with the same name throws, and the Catch reports that in a message box.
            dsPruefbuchZ.Tables.Add("staPruefbuchZ")
            adpAdapter = New System.Data.OleDb.OleDbDataAdapter(sqlCMD)
            adpAdapter.Fill(dsPruefbuchZ, "staPruefbuchZ")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            adpAdapter.Dispose()
            sqlCMD.Dispose()
        End Try

        'DataSet Bereitstellung
        Dim drPruefbuchZ As DataRow 'DataRow Projekt
        Dim drPruefbuch() As DataRow 'DataRow Einheit Array (Sicheit wegen Kopieauftruf)

        '*Daten einlesen*
        If intArt = 1 Then
            'Neuen ID erstellen
            strIDPruefbuchZ = System.Guid.NewGuid.ToString
            ' The generated key stays in strIDPruefbuchZ, so Datenschreiben inserts the header
            ' under it. DatenlesenPruefbuchZDaten runs next and queries positions for this key, so
            ' it starts with an empty table.
            drPruefbuchZ = dsPruefbuchZ.Tables("staPruefbuchZ").NewRow
            dsPruefbuchZ.Tables("staPruefbuchZ").Rows.Add(drPruefbuchZ)
            drPruefbuchZ.Item("IDPruefbuchZ") = strIDPruefbuchZ
        Else
            drPruefbuchZ = dsPruefbuchZ.Tables("staPruefbuchZ").Rows(0)
            'Übernahme der Werte in die Form Controls
            For Each ctl As Control In Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.Controls
                DatenlesenControl(ctl, drPruefbuchZ)
            Next
            '** End von Übernahme Daten **

            'Pruefbuch
            If drPruefbuchZ.Item("IDPruefbuch").ToString <> "" Then
                ' Looks up the referenced Pruefbuch in dtPruefbuch by ID and shows its Bezeichnung
                ' in txSPruefbuch, the text box that timStart_Tick put in place of the combo for
                ' edit mode. With an empty or unmatched ID the text box keeps whatever it held
                ' before.
                drPruefbuch = dtPruefbuch.Select("IDPruefbuch='" & drPruefbuchZ.Item("IDPruefbuch") & "'")
                If drPruefbuch.Length > 0 Then
                    Dim drAkt As DataRow = drPruefbuch(0)
                    Me.txSPruefbuch.Text = drAkt.Item("Bezeichnung").ToString
                End If
            End If
            'Aenderung
            If IsDBNull(drPruefbuchZ("Aenderung")) Then
                ' The change date and author go to labels here because DatenlesenControl skips the
                ' lbl prefix. A null becomes an empty label rather than the text of DBNull.
                Me.lblAenderung.Text = ""
            Else
                Me.lblAenderung.Text = drPruefbuchZ("Aenderung")
            End If
            'AenderungVon
            If IsDBNull(drPruefbuchZ("AenderungVon")) Then
                Me.lblAenderungVon.Text = ""
            Else
                Me.lblAenderungVon.Text = drPruefbuchZ("AenderungVon")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the header of a copy. It reads the source header named by strIDPruefbuchZ into a
    ''' local dataset and creates the empty staPruefbuchZ table in dsPruefbuchZ from a schema-only
    ''' query. It then switches strIDPruefbuchZ to a new GUID and adds one row copied column by
    ''' column. It needs the open read connection and an existing source row. It must run after
    ''' DatenlesenPruefbuchZDaten, which still needs the old key.
    ''' </summary>
    Private Sub DatenCopy()
        Dim ds As New DataSet 'DataSet Datenschreiben
        Dim strSQL As String  'Variable SQL Statement
        Dim adpAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim sqlCMD As System.Data.OleDb.OleDbCommand
        Dim dcDataColum As DataColumn

        Dim drPruefbuchZOld As DataRow 'DataRow Projekt alt
        Dim drPruefbuchZNew As DataRow 'DataRow Projekt neu

        '*Daten einlesen*
        'Daten einlesen
        strSQL = "SELECT IDPruefbuchZ, IDPruefbuch, Bezeichnung, Aenderung, AenderungVon"
        strSQL &= " FROM staPruefbuchZ"
        strSQL &= " WHERE IDPruefbuchZ=?"
        sqlCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnUserData)
        sqlCMD.Parameters.AddWithValue("?", If(strIDPruefbuchZ, ""))
        Try
            ds.Tables.Add("staPruefbuchZ")
            adpAdapter = New System.Data.OleDb.OleDbDataAdapter(sqlCMD)
            adpAdapter.Fill(ds, "staPruefbuchZ")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            adpAdapter.Dispose()
            sqlCMD.Dispose()
        End Try

        'Neu SQL-String für Tabelle Pruefbuch im dsPruefbuchZ
        strSQL = "SELECT IDPruefbuchZ, IDPruefbuch, Bezeichnung, Aenderung, AenderungVon"
        strSQL &= " FROM staPruefbuchZ"
        ' The literal empty key is used to obtain the table's columns. The later Rows(0) assumes
        ' this fill added no row, so that index 0 is the copy added below.
        strSQL &= " WHERE IDPruefbuchZ=''"
        sqlCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnUserData)
        Try
            dsPruefbuchZ.Tables.Add("staPruefbuchZ")
            adpAdapter = New System.Data.OleDb.OleDbDataAdapter(sqlCMD)
            adpAdapter.Fill(dsPruefbuchZ, "staPruefbuchZ")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            adpAdapter.Dispose()
            sqlCMD.Dispose()
        End Try

        '** Neue Daten erstellen **
        'Neuen ID erstellen
        strIDPruefbuchZ = System.Guid.NewGuid.ToString
        '** End von Neue Daten erstellen **

        '*Daten einlesen*
        'DataRow definieren
        drPruefbuchZOld = ds.Tables("staPruefbuchZ").Rows(0)
        drPruefbuchZNew = dsPruefbuchZ.Tables("staPruefbuchZ").NewRow
        'Bearbeitung der Datensätze starten
        drPruefbuchZNew.BeginEdit()
        '** Kopieren der Daten für susätzliche Informationen **
        For Each dcDataColum In ds.Tables("staPruefbuchZ").Columns
            ' IDPruefbuch and Bezeichnung are cleared, so the required-field checks in
            ' Datenschreiben make the user choose a Pruefbuch and enter a name for the copy. Every
            ' other column is copied, including Aenderung and AenderungVon, though a save
            ' overwrites those two.
            Select Case dcDataColum.ColumnName
                Case "IDPruefbuchZ"
                    drPruefbuchZNew.Item("IDPruefbuchZ") = strIDPruefbuchZ
                Case "IDPruefbuch"
                    drPruefbuchZNew.Item("IDPruefbuch") = DBNull.Value
                Case "Bezeichnung"
                    drPruefbuchZNew.Item("Bezeichnung") = DBNull.Value
                Case Else
                    drPruefbuchZNew.Item(dcDataColum.ColumnName) = drPruefbuchZOld.Item(dcDataColum.ColumnName)
            End Select
        Next
        '** End von Kopieren der Information **
        drPruefbuchZNew.EndEdit() 'Bearbeitung der Datensätze beenden
        dsPruefbuchZ.Tables("staPruefbuchZ").Rows.Add(drPruefbuchZNew) '** End von neue Datenzeile ins dsl. einfügen **
        ds.Dispose()

        '** Daten anzeigen
        'DataRow definieren
        drPruefbuchZNew = dsPruefbuchZ.Tables("staPruefbuchZ").Rows(0)
        'Übernahme der Werte in die Form Controls
        For Each ctl As Control In Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.Controls
            DatenlesenControl(ctl, drPruefbuchZNew)
        Next

    End Sub

    ''' <summary>
    ''' Copies one column value into one control, choosing the column by the control's name: the
    ''' first three characters give the kind of control and the rest is the column name, so
    ''' txtBezeichnung reads column Bezeichnung. Names shorter than three characters and unknown
    ''' prefixes such as lbl or but are skipped. A control with a handled prefix must have a
    ''' matching column, or the row indexer throws. DatenschreibenControl applies the same
    ''' convention in reverse.
    ''' </summary>
    Private Sub DatenlesenControl(ByRef aktSteuerelement As Control, ByRef drAkt As DataRow)

        Dim strControlName As String 'Variable für die Angabe des Namen eines Controls
        Dim strControlVarType As String 'Variable Steuerelement Typbezeichnung

        '*Lesen von Steuerelementen für das Beschreiben der DataRow*
        'Name lesen
        strControlName = aktSteuerelement.Name.ToString
        'Wenn keine Zeiten gleich verlassen
        If strControlName.Length < 3 Then Exit Sub
        strControlVarType = strControlName.Substring(0, 3)
        Select Case strControlVarType
            Case "txt" 'Textbox mit Text gelesen (Rückgabeformat = Text) 
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                If IsDBNull(drAkt(strControlName)) Then
                    aktSteuerelement.Text = ""
                Else
                    aktSteuerelement.Text = drAkt(strControlName).ToString
                End If
            Case "txr" 'Textbox mit Radio gelesen (Rückgabeformat = Text) 
            ' Val understands only a dot as decimal separator, so a comma in the value's text
            ' becomes a dot first. The number is then formatted with two decimals in the current
            ' culture, so 12,5 is read as 12.5 and shown as 12,50 under German settings. A null
            ' column shows 0.
            Case "txd" 'Textbox mit Datum gelesen (Rückgabeformat = Date)
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                If IsDBNull(drAkt(strControlName)) Then
                    aktSteuerelement.Text = 0
                Else
                    aktSteuerelement.Text = drAkt(strControlName)
                    aktSteuerelement.Text = Format(Val(Replace(aktSteuerelement.Text, ",", ".")), "0.00")
                End If
            Case "txi" 'Textbox mit Zahl gelesen (Rückgabeformat = Integer) 
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                If IsDBNull(drAkt(strControlName)) Then
                    aktSteuerelement.Text = 0
                Else
                    aktSteuerelement.Text = drAkt(strControlName)
                End If
            Case "chk" 'Check Box
                Dim chkAktControl As CheckBox
                chkAktControl = CType(aktSteuerelement, CheckBox)
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                If IsDBNull(drAkt(strControlName)) Then
                    chkAktControl.Checked = False
                Else
                    If drAkt(strControlName) = True Then
                        chkAktControl.Checked = True
                    Else
                        chkAktControl.Checked = False
                    End If
                End If
            ' Radio pairs are named opt<Column>1 and opt<Column>2, and only the button ending in 1
            ' is processed. Column value 1 checks it. Any other non-null value checks its partner,
            ' which FindControl locates by the name with suffix 2. A null leaves both buttons as
            ' they are.
            Case "opt" 'Option Button
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                If strControlName.Substring(strControlName.Length - 1, 1) = "1" Then
                    strControlName = strControlName.Substring(0, strControlName.Length - 1)
                    Dim optAktControl As RadioButton
                    optAktControl = CType(aktSteuerelement, RadioButton)
                    If Not IsDBNull(drAkt(strControlName)) Then
                        If drAkt(strControlName) = 1 Then
                            optAktControl.Checked = True
                        Else
                            optAktControl = CType(FindControl("opt" & strControlName & "2"), RadioButton)
                            optAktControl.Checked = True
                        End If
                    End If
                End If
            ' A null column sets the value to an empty string. That matches the blank item
            ' DropDownFillPruefbuch adds with IDPruefbuch set to an empty string, so the combo
            ' shows no selection.
            Case "cmb" 'Combo Boxen
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                Dim cmbAktControl As Infragistics.Win.UltraWinEditors.UltraComboEditor = CType(aktSteuerelement, Infragistics.Win.UltraWinEditors.UltraComboEditor)
                If Not IsDBNull(drAkt(strControlName)) Then
                    cmbAktControl.Value = drAkt(strControlName)
                Else
                    cmbAktControl.Value = ""
                End If
            ' cmt combos hold their column as display text rather than as the bound value.
            Case "cmt" 'Combo Boxen mit Textwert
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                Dim cmbAktControl As Infragistics.Win.UltraWinEditors.UltraComboEditor = CType(aktSteuerelement, Infragistics.Win.UltraWinEditors.UltraComboEditor)
                If Not IsDBNull(drAkt(strControlName)) Then
                    cmbAktControl.Text = drAkt(strControlName)
                Else
                    cmbAktControl.Text = ""
                End If
            ' Panels and tab controls are containers: their children are mapped against the same
            ' row. Fields can therefore be regrouped on the form without changing this code, as
            ' long as their names keep a prefix.
            Case "pan", "tab"
                For Each ctl As Control In aktSteuerelement.Controls
                    DatenlesenControl(ctl, drAkt)
                Next
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Loads every position row of the header named by strIDPruefbuchZ into a new
    ''' staPruefbuchZDaten table of dsPruefbuchZ, in the same order the grid sorts them, over the
    ''' open read connection. In new mode the key is already the fresh GUID from Datenlesen, so the
    ''' table stays empty. On the copy path it still holds the source key, which is why this runs
    ''' before DatenCopy.
    ''' </summary>
    Private Sub DatenlesenPruefbuchZDaten()

        'Variablen deklarieren
        Dim strSQL As String
        Dim adpAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim sqlCMD As System.Data.OleDb.OleDbCommand
        Dim dcAkt As DataRow
        '*Einlesen der Tabelle in das DataSet
        strSQL = "SELECT IDPruefbuchZDaten, IDPruefbuchZ, LG, ULG, Pos, FPos, LGULFPos, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
        strSQL &= " FROM staPruefbuchZDaten"
        strSQL &= " WHERE IDPruefbuchZ=?"
        strSQL &= " ORDER BY LG, ULG, Pos, FPos, LGULFPos"
        sqlCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnUserData)
        sqlCMD.Parameters.AddWithValue("?", If(strIDPruefbuchZ, ""))
        Try
            dsPruefbuchZ.Tables.Add("staPruefbuchZDaten")
            adpAdapter = New System.Data.OleDb.OleDbDataAdapter(sqlCMD)
            adpAdapter.Fill(dsPruefbuchZ, "staPruefbuchZDaten")
            ' Status exists only in memory. It is not in the SELECT, so it starts null for every
            ' loaded row. It later carries the markers that the delete and write code test (Neu,
            ' Bearbeitet, Gelöscht, Kill), and the write code copies named columns and never sends
            ' it.
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns.Add("Status", System.Type.GetType("System.String"))
            '*Reihenfolge der Spalten
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("IDPruefbuchZDaten").SetOrdinal(0)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("IDPruefbuchZ").SetOrdinal(1)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Status").SetOrdinal(2)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("LG").SetOrdinal(3)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("ULG").SetOrdinal(4)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Pos").SetOrdinal(5)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("FPos").SetOrdinal(6)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("LGULFPos").SetOrdinal(7)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Pruefgut").SetOrdinal(8)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Pruefart").SetOrdinal(9)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Kurzbeschreibung").SetOrdinal(10)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Beschreibung").SetOrdinal(11)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Haeufigkeit").SetOrdinal(12)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Veranlassung").SetOrdinal(13)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Durchführung").SetOrdinal(14)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Kostentragung").SetOrdinal(15)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Grundlagen").SetOrdinal(16)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Hilfsmittel").SetOrdinal(17)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Dokumentation").SetOrdinal(18)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Bemerkung").SetOrdinal(19)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("Aenderung").SetOrdinal(20)
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns("AenderungVon").SetOrdinal(21)
            'AcceptChanges
            dsPruefbuchZ.AcceptChanges()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            adpAdapter.Dispose()
            sqlCMD.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Turns the loaded positions into copies that belong to the new header. Each row is rebuilt in
    ''' a staging table with a new GUID, with IDPruefbuchZ set to the key DatenCopy generated, and
    ''' with Status Neu, so the save inserts every one. The working table is then refilled from the
    ''' staging rows. This must run after DatenCopy, since it stamps whatever strIDPruefbuchZ holds.
    ''' </summary>
    Private Sub DatenCopyPruefbuchZDaten()
        Dim dsPruefbuchZDaten As New DataSet 'DataSet Pruefbeschreibung
        Dim strSQL As String 'Variable SQL Statement
        Dim adpAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim sqlCMD As System.Data.OleDb.OleDbCommand
        Dim dcDataColum As DataColumn

        Dim drPruefbuchZDatenOld As DataRow 'DataRow Pruefbeschreibung alt
        Dim drPruefbuchZDatenNew As DataRow 'DataRow Pruefbeschreibung neu

        '*Daten einlesen*
        strSQL = "SELECT IDPruefbuchZDaten, IDPruefbuchZ, LG, ULG, Pos, FPos, LGULFPos, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
        strSQL &= " FROM staPruefbuchZDaten"
        strSQL &= " WHERE IDPruefbuchZ=''"
        sqlCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnUserData)
        Try
            dsPruefbuchZDaten.Tables.Add("staPruefbuchZDaten")
            adpAdapter = New System.Data.OleDb.OleDbDataAdapter(sqlCMD)
            adpAdapter.Fill(dsPruefbuchZDaten, "staPruefbuchZDaten")
            ' The staging table gets the same Status column and ordinals as the working table. The
            ' second loop can therefore index both tables by the working table's column names.
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns.Add("Status", System.Type.GetType("System.String"))
            '*Reihenfolge der Spalten
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("IDPruefbuchZDaten").SetOrdinal(0)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("IDPruefbuchZ").SetOrdinal(1)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Status").SetOrdinal(2)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("LG").SetOrdinal(3)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("ULG").SetOrdinal(4)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Pos").SetOrdinal(5)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("FPos").SetOrdinal(6)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("LGULFPos").SetOrdinal(7)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Pruefgut").SetOrdinal(8)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Pruefart").SetOrdinal(9)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Kurzbeschreibung").SetOrdinal(10)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Beschreibung").SetOrdinal(11)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Haeufigkeit").SetOrdinal(12)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Veranlassung").SetOrdinal(13)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Durchführung").SetOrdinal(14)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Kostentragung").SetOrdinal(15)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Grundlagen").SetOrdinal(16)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Hilfsmittel").SetOrdinal(17)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Dokumentation").SetOrdinal(18)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Bemerkung").SetOrdinal(19)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("Aenderung").SetOrdinal(20)
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Columns("AenderungVon").SetOrdinal(21)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            adpAdapter.Dispose()
            sqlCMD.Dispose()
        End Try


        Try
            '** Überträgen der Daten in das Kopierte DS**
            '*Pruefbuchdaten
            '*Daten kopieren*
            For Each drPruefbuchZDatenOld In dsPruefbuchZ.Tables("staPruefbuchZDaten").Rows
                'Bearbeitung starten
                drPruefbuchZDatenNew = dsPruefbuchZDaten.Tables("staPruefbuchZDaten").NewRow
                drPruefbuchZDatenNew.BeginEdit()

                '** Kopieren der Daten für susätzliche Informationen **
                For Each dcDataColum In dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns
                    Select Case dcDataColum.ColumnName
                        Case "IDPruefbuchZDaten"
                            ' Each position receives a fresh key, so the copies never collide with
                            ' the source rows, which stay stored under the old header.
                            drPruefbuchZDatenNew.Item("IDPruefbuchZDaten") = System.Guid.NewGuid.ToString
                        Case "IDPruefbuchZ"
                            drPruefbuchZDatenNew.Item("IDPruefbuchZ") = strIDPruefbuchZ
                        Case "Status"
                            drPruefbuchZDatenNew.Item("Status") = "Neu"
                        Case Else
                            drPruefbuchZDatenNew.Item(dcDataColum.ColumnName) = drPruefbuchZDatenOld.Item(dcDataColum.ColumnName)
                    End Select
                Next
                drPruefbuchZDatenNew.EndEdit() 'Bearbeitung der Datensätze beenden
                dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Rows.Add(drPruefbuchZDatenNew)
            Next
            ' The staging rows are accepted. The working table is then cleared of the source rows
            ' and refilled only from the copies, so no source position is ever marked for
            ' deletion.
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").AcceptChanges()
            '*End von Informationen übertragen
            '*Leeren Zieldataset
            dsPruefbuchZ.Tables("staPruefbuchZDaten").Clear()
            '**Überträgen der Daten in das Kopierte DS**
            '*Pruefpostitionsdaten
            '*Daten kopieren*
            For Each drPruefbuchZDatenOld In dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Rows
                'Bearbeitung starten
                drPruefbuchZDatenNew = dsPruefbuchZ.Tables("staPruefbuchZDaten").NewRow
                drPruefbuchZDatenNew.BeginEdit()

                '** Kopieren der Daten für susätzliche Informationen **
                For Each dcDataColum In dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns
                    drPruefbuchZDatenNew.Item(dcDataColum.ColumnName) = drPruefbuchZDatenOld.Item(dcDataColum.ColumnName)
                Next
                '** End von Kopieren der Information **
                drPruefbuchZDatenNew.EndEdit() 'Bearbeitung der Datensätze beenden
                dsPruefbuchZ.Tables("staPruefbuchZDaten").Rows.Add(drPruefbuchZDatenNew) '** End von neue Datenzeile ins dsl. einfügen **
            Next
            ' The copies are accepted as Unchanged, like loaded rows, and their pending insert is
            ' recorded only in Status.
            dsPruefbuchZ.Tables("staPruefbuchZDaten").AcceptChanges()
            dsPruefbuchZ.Tables("staPruefbuchZDaten").DefaultView.Sort = "LG, ULG, Pos, FPos, LGULFPos" 'View sortieren
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Binds the grid to the default view of the positions table and sets captions, alignment,
    ''' formats and widths column by column. Every column named here must exist in the table,
    ''' because the band's column collection is indexed by key.
    ''' </summary>
    Public Sub ListfillPruefbuchZDaten()

        Dim clmPruefbuchZDaten As ColumnsCollection

        ' The sort repeats the ORDER BY of the position query, so rows added in memory by copying
        ' or through the dialog appear at their numbered place instead of at the end.
        dsPruefbuchZ.Tables("staPruefbuchZDaten").DefaultView.Sort = "LG, ULG, Pos, FPos, LGULFPos" 'View sortieren
        ' AcceptChanges here only settles row states. Pending work is carried by Status, so the
        ' save still sees every change.
        dsPruefbuchZ.Tables("staPruefbuchZDaten").AcceptChanges() 'Lesesicherheit der View erzeugen

        dgPruefbuchZDaten.DataSource = dsPruefbuchZ.Tables("staPruefbuchZDaten").DefaultView
        'Setzen der Eigenschaften des einzigen UltraGridBand 
        '(da ViewStyle = SingleBand)
        With dgPruefbuchZDaten.DisplayLayout.Bands(0)
            .Override.AllowColMoving = AllowColMoving.NotAllowed
            .Override.AllowColSwapping = AllowColSwapping.NotAllowed
            .Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.False
            .Override.WrapHeaderText = Infragistics.Win.DefaultableBoolean.False
            .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select
            .Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        End With
        'Zugriff über einzelne Column auf das Bold-Flag und Zugriff auf Col über Columnsliste 
        'des einzigen UltraGridBand (da ViewStyle = SingleBand)
        clmPruefbuchZDaten = dgPruefbuchZDaten.DisplayLayout.Bands(0).Columns

        '** Spaltenbreite **
        clmPruefbuchZDaten("IDPruefbuchZDaten").Hidden = True
        clmPruefbuchZDaten("IDPruefbuchZ").Hidden = True
        'Status
        clmPruefbuchZDaten("Status").Header.Caption = "Status"
        clmPruefbuchZDaten("Status").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("Status").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Status").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("Status").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'LG
        clmPruefbuchZDaten("LG").Header.Caption = "LG"
        clmPruefbuchZDaten("LG").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("LG").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("LG").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("LG").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        ' Format 00 pads the number to two digits, so 3 is shown as 03 and LG, ULG and Pos line
        ' up.
        clmPruefbuchZDaten("LG").Format = "00"
        'ULG
        clmPruefbuchZDaten("ULG").Header.Caption = "ULG"
        clmPruefbuchZDaten("ULG").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("ULG").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("ULG").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("ULG").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        clmPruefbuchZDaten("ULG").Format = "00"
        'Pos
        clmPruefbuchZDaten("Pos").Header.Caption = "Pos."
        clmPruefbuchZDaten("Pos").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("Pos").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Pos").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("Pos").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        clmPruefbuchZDaten("Pos").Format = "00"
        'FPos
        clmPruefbuchZDaten("FPos").Header.Caption = " "
        clmPruefbuchZDaten("FPos").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("FPos").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("FPos").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("FPos").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'LGULFPos
        clmPruefbuchZDaten("LGULFPos").Header.Caption = "LG/ULG/Pos"
        clmPruefbuchZDaten("LGULFPos").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("LGULFPos").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("LGULFPos").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("LGULFPos").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'Pruefgut
        clmPruefbuchZDaten("Pruefgut").Header.Caption = "Prüfgut"
        clmPruefbuchZDaten("Pruefgut").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Pruefgut").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Pruefgut").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Pruefgut").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'Pruefart
        clmPruefbuchZDaten("Pruefart").Header.Caption = "Prüfart"
        clmPruefbuchZDaten("Pruefart").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Pruefart").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Pruefart").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Pruefart").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'Kurzbeschreibung
        clmPruefbuchZDaten("Kurzbeschreibung").Header.Caption = "Kurzbeschreibung"
        clmPruefbuchZDaten("Kurzbeschreibung").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Kurzbeschreibung").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Kurzbeschreibung").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Kurzbeschreibung").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'Beschreibung
        clmPruefbuchZDaten("Beschreibung").Header.Caption = "Beschreibung"
        clmPruefbuchZDaten("Beschreibung").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Beschreibung").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Beschreibung").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Beschreibung").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'Haeufigkeit
        clmPruefbuchZDaten("Haeufigkeit").Header.Caption = "Häufigkeit"
        clmPruefbuchZDaten("Haeufigkeit").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Haeufigkeit").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Haeufigkeit").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Haeufigkeit").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'Veranlassung
        clmPruefbuchZDaten("Veranlassung").Header.Caption = "Veranlassung"
        clmPruefbuchZDaten("Veranlassung").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("Veranlassung").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Veranlassung").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("Veranlassung").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'Durchführung
        clmPruefbuchZDaten("Durchführung").Header.Caption = "Durchführung"
        clmPruefbuchZDaten("Durchführung").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("Durchführung").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Durchführung").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("Durchführung").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'Kostentragung
        clmPruefbuchZDaten("Kostentragung").Header.Caption = "Kostentragung"
        clmPruefbuchZDaten("Kostentragung").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("Kostentragung").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Kostentragung").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        clmPruefbuchZDaten("Kostentragung").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'Grundlagen
        clmPruefbuchZDaten("Grundlagen").Header.Caption = "Grundlagen"
        clmPruefbuchZDaten("Grundlagen").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Grundlagen").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Grundlagen").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Grundlagen").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'Hilfsmittel
        clmPruefbuchZDaten("Hilfsmittel").Header.Caption = "Hilfsmittel"
        clmPruefbuchZDaten("Hilfsmittel").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Hilfsmittel").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Hilfsmittel").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Hilfsmittel").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'Dokumentation
        clmPruefbuchZDaten("Dokumentation").Header.Caption = "Dokumentation"
        clmPruefbuchZDaten("Dokumentation").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Dokumentation").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Dokumentation").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Dokumentation").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'Bemerkung
        clmPruefbuchZDaten("Bemerkung").Header.Caption = "Bemerkung"
        clmPruefbuchZDaten("Bemerkung").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Bemerkung").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Bemerkung").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Bemerkung").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'Aenderung
        clmPruefbuchZDaten("Aenderung").Header.Caption = "Änderung"
        clmPruefbuchZDaten("Aenderung").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Aenderung").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("Aenderung").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("Aenderung").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        'AenderungVon
        clmPruefbuchZDaten("AenderungVon").Header.Caption = "Von"
        clmPruefbuchZDaten("AenderungVon").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("AenderungVon").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
        clmPruefbuchZDaten("AenderungVon").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        clmPruefbuchZDaten("AenderungVon").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None

        'Spaltenbreite
        clmPruefbuchZDaten("Status").Width = 70
        clmPruefbuchZDaten("LG").Width = 50
        clmPruefbuchZDaten("ULG").Width = 50
        clmPruefbuchZDaten("Pos").Width = 50
        clmPruefbuchZDaten("FPos").Width = 30
        clmPruefbuchZDaten("LGULFPos").Width = 100
        clmPruefbuchZDaten("Pruefgut").Width = 200
        clmPruefbuchZDaten("Pruefart").Width = 100
        clmPruefbuchZDaten("Kurzbeschreibung").Width = 200
        clmPruefbuchZDaten("Beschreibung").Width = 200
        clmPruefbuchZDaten("Haeufigkeit").Width = 150
        clmPruefbuchZDaten("Veranlassung").Width = 150
        clmPruefbuchZDaten("Durchführung").Width = 150
        clmPruefbuchZDaten("Kostentragung").Width = 150
        clmPruefbuchZDaten("Grundlagen").Width = 200
        clmPruefbuchZDaten("Hilfsmittel").Width = 150
        clmPruefbuchZDaten("Dokumentation").Width = 150
        clmPruefbuchZDaten("Bemerkung").Width = 200
        clmPruefbuchZDaten("Aenderung").Width = 70
        clmPruefbuchZDaten("AenderungVon").Width = 200

    End Sub

    ''' <summary>
    ''' Clears the active row, the active cell and all selections, then refreshes the grid. DoEvents
    ''' lets pending paint messages run before the count label is updated. The count covers all
    ''' table rows, so rows marked Gelöscht still count until a save removes them.
    ''' </summary>
    Private Sub MakePruefbuchZDatenSelectionClear()
        'Grid aktualisieren
        dgPruefbuchZDaten.Refresh()
        'ActiveRow und ActiveCell löschen
        dgPruefbuchZDaten.ActiveRow = Nothing
        dgPruefbuchZDaten.ActiveCell = Nothing
        'Allen Collection löschen
        dgPruefbuchZDaten.Selected.Rows.Clear()
        dgPruefbuchZDaten.Selected.Cells.Clear()
        dgPruefbuchZDaten.Selected.Columns.Clear()
        'Grid aktualisieren
        dgPruefbuchZDaten.Refresh()
        Application.DoEvents()
        'Label Anzahl
        Me.lblDatensaetze.Text = "Datensätze: " & dsPruefbuchZ.Tables("staPruefbuchZDaten").Rows.Count
    End Sub

    ''' <summary>
    ''' Makes the grid display-only: no adding, deleting or editing in cells, and a click selects
    ''' the whole row. All position changes therefore go through the buttons and the position
    ''' dialog, which read the selection from Selected.Rows.
    ''' </summary>
    Private Sub dgPruefbuchZDaten_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgPruefbuchZDaten.InitializeLayout
        e.Layout.GroupByBox.Hidden = True
        e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        e.Layout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.MaxSelectedRows = 0
        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        e.Layout.Override.RowAlternateAppearance.BackColor = Color.FromArgb(250, 226, 226)
        Dim MyColor As Color
    End Sub

    Private Sub dgPruefbuchZDaten_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles dgPruefbuchZDaten.InitializeRow
    End Sub

    ''' <summary>
    ''' Selects the grid row whose IDPruefbuchZDaten equals strID and scrolls it into view,
    ''' searching the top-level rows from the first. If no row matches, for example because a filter
    ''' hides it, the grid ends with nothing selected. Any exception is swallowed, so a failed
    ''' search never interrupts the calling action.
    ''' </summary>
    Private Sub BringPruefbuchZDatenActiveRowIntoView(ByVal strID As String)
        Try
            dgPruefbuchZDaten.ActiveRow = Nothing
            dgPruefbuchZDaten.ActiveCell = Nothing
            dgPruefbuchZDaten.Selected.Rows.Clear()
            dgPruefbuchZDaten.Selected.Cells.Clear()
            dgPruefbuchZDaten.Selected.Columns.Clear()
            Dim myUltraGridRow As UltraGridRow
            For i As Long = 0 To dgPruefbuchZDaten.Rows.Count - 1
                myUltraGridRow = dgPruefbuchZDaten.Rows(i)
                If myUltraGridRow.Cells("IDPruefbuchZDaten").Value.ToString = strID Then
                    dgPruefbuchZDaten.ActiveRow = myUltraGridRow
                    dgPruefbuchZDaten.Selected.Rows.Add(myUltraGridRow)
                    dgPruefbuchZDaten.ActiveRowScrollRegion.ScrollRowIntoView(myUltraGridRow)
                    Exit For
                End If
            Next
            dgPruefbuchZDaten.Refresh()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Binds cmbIDPruefbuch to a copy of dtPruefbuch with one extra blank row, whose IDPruefbuch is
    ''' an empty string; DatenlesenControl selects that item for a null reference. The copy keeps
    ''' the blank row out of dtPruefbuch, which Datenlesen also searches. The sort is by name, then
    ''' newest GueltigAb first, so the blank row precedes named entries. The source must have the
    ''' columns IDPruefbuch, Bezeichnung and GueltigAb.
    ''' </summary>
    Private Sub DropDownFillPruefbuch()

        'DropDown Reset
        cmbIDPruefbuch.DisplayMember = Nothing
        cmbIDPruefbuch.ValueMember = Nothing
        cmbIDPruefbuch.DataSource = Nothing

        Try

            Dim drAkt As DataRow
            Dim dtTemp As DataTable
            'Kopie von DS erstellen
            dtTemp = dtPruefbuch.Copy
            drAkt = dtTemp.NewRow
            dtTemp.Rows.Add(drAkt)
            drAkt.BeginEdit()
            drAkt("IDPruefbuch") = ""
            drAkt("Bezeichnung") = ""
            drAkt.EndEdit()
            drAkt = Nothing
            dtTemp.AcceptChanges()

            'Tabelle Rohdaten soritieren
            dtTemp.DefaultView.Sort = "Bezeichnung ASC, GueltigAb DESC"
            dtTemp.AcceptChanges()

            'Artikel
            cmbIDPruefbuch.DisplayMember = "Bezeichnung"
            cmbIDPruefbuch.ValueMember = "IDPruefbuch"
            cmbIDPruefbuch.DataSource = dtTemp.DefaultView

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Opens its own write connection in myConnUserData. It returns True only when the header and
    ''' all rows were written; the caller closes the form only on True.
    ''' </summary>
    Private Function Datenschreiben() As Boolean

        '* Verbindungsaufbau *
        Try
            ' A new connection built from the write connection string replaces the one used while
            ' loading. If it cannot open, the form is closed and the function returns its default
            ' False.
            myConnUserData = New System.Data.OleDb.OleDbConnection(strConnectionUserWrite)
            myConnUserData.Open()
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Close()
            Exit Function
        End Try

        'Default Status
        Datenschreiben = False

        'Variablen deklarieren
        Dim strSQL As String 'Variable SQL Statement
        Dim adpAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim sqlCMD As System.Data.OleDb.OleDbCommand
        Dim sqlCMDBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim drAkt As DataRow
        'Exception ini
        Try
            '* Pflichtfelder abfragen und stop
            If txtBezeichnung.Text = "" Then
                MsgBox("Bitte tragen Sie eine Bezeichnung ein!", MsgBoxStyle.Critical)
                txtBezeichnung.Focus()
                Exit Function
            End If
            ' Both required-field checks exit inside the Try, so the Finally still closes the
            ' write connection, and the False result keeps the form open. The Pruefbuch choice is
            ' required only while the combo is visible, that is, for new records and copies. In
            ' edit mode the combo is hidden and not checked.
            If cmbIDPruefbuch.Visible = True Then
                If cmbIDPruefbuch.Text = "" Then
                    MsgBox("Bitte wählen sie eine Prüfbuch aus!", MsgBoxStyle.Critical)
                    cmbIDPruefbuch.Focus()
                    Exit Function
                End If
            End If

            '* Daten einlesen *
            '* Datenschreiben für Pruefbuch *
            'Leeren Schreibpuffer
            strSQL = "SELECT IDPruefbuchZ, IDPruefbuch, Bezeichnung, Aenderung, AenderungVon"
            strSQL &= " FROM staPruefbuchZ"
            strSQL &= " WHERE IDPruefbuchZ=?"
            sqlCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnUserData)
            sqlCMD.Parameters.AddWithValue("?", If(strIDPruefbuchZ, ""))
            Try
                ' The in-memory header is discarded and reread through the write connection. In
                ' edit mode the row being updated therefore carries the stored values as its
                ' originals, which the command builder's UPDATE compares against. In new mode the
                ' fill returns nothing, and a row is added below.
                dsPruefbuchZ.Tables.Remove("staPruefbuchZ")
                dsPruefbuchZ.Tables.Add("staPruefbuchZ")
                adpAdapter = New System.Data.OleDb.OleDbDataAdapter(sqlCMD)
                adpAdapter.Fill(dsPruefbuchZ, "staPruefbuchZ")
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                adpAdapter.Dispose()
                sqlCMD.Dispose()
            End Try
            '*Neue Datenzeile und ID einstellen wenn in Art 1 = New
            If intArt = 1 Then
                ' intArt chooses between adding a row under strIDPruefbuchZ, which becomes an
                ' INSERT, and editing the reread row at index 0, which becomes an UPDATE. Edit
                ' mode therefore needs the row to exist in the database.
                drAkt = dsPruefbuchZ.Tables("staPruefbuchZ").NewRow
                dsPruefbuchZ.Tables("staPruefbuchZ").Rows.Add(drAkt)
                drAkt.BeginEdit()
                drAkt("IDPruefbuchZ") = strIDPruefbuchZ
            Else
                drAkt = dsPruefbuchZ.Tables("staPruefbuchZ").Rows(0)
                drAkt.BeginEdit()
            End If
            ' Control values go back into the row by the same naming convention. In edit mode the
            ' hidden cmbIDPruefbuch still holds the value Datenlesen gave it, so IDPruefbuch is
            ' written back unchanged. txSPruefbuch has no handled prefix and is ignored.
            For Each ctlControl As Control In Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.Controls
                DatenschreibenControl(ctlControl, drAkt)
            Next
            'Übernahme der Systemwerte für Änderungsstatus
            drAkt("Aenderung") = Now
            ' Every save stamps the current time and the workstation name from strSYSArbeitsplatz,
            ' whatever the controls contained.
            drAkt("AenderungVon") = strSYSArbeitsplatz
            drAkt.EndEdit()
            '*Daten schreiben*
            '*adpAdapter starten*
            strSQL = "SELECT IDPruefbuchZ, IDPruefbuch, Bezeichnung, Aenderung, AenderungVon"
            strSQL &= " FROM staPruefbuchZ"
            ' This adapter's query covers the whole table but is never filled. It only lets the
            ' command builder derive INSERT and UPDATE statements, which needs the table's key
            ' among the selected columns. Update then sends an INSERT for an added row and an
            ' UPDATE for a modified one.
            adpAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnUserData)
            '*CMDBuilder starten*
            sqlCMDBuilder = New System.Data.OleDb.OleDbCommandBuilder(adpAdapter)
            'Insert und Updatestring erstellen
            adpAdapter.InsertCommand = sqlCMDBuilder.GetInsertCommand
            adpAdapter.UpdateCommand = sqlCMDBuilder.GetUpdateCommand
            '*Update dsPruefbuchZ *
            adpAdapter.Update(dsPruefbuchZ, "staPruefbuchZ")
            dsPruefbuchZ.Tables("staPruefbuchZ").AcceptChanges()
            ' The header now exists, so a save repeated after a failed row updates it.
            intArt = 2
            '*Dispose*
            sqlCMDBuilder.Dispose()
            adpAdapter.Dispose()
            '* End von Datenschreiben für Pruefbuch *
            '* Datenschreiben für Pruefpositionsdaten *
            Datenschreiben = DatenschreibenPruefbuchZDaten()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            '* Verbindung schliessen *
            myConnUserData.Close()
            myConnUserData.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Writes one control's value into the header row, using DatenlesenControl's naming convention
    ''' in reverse. Conversion errors are not caught here. They reach the Catch in Datenschreiben,
    ''' which reports them, and the save returns False.
    ''' </summary>
    Private Sub DatenschreibenControl(ByRef aktSteuerelement As Control, ByRef drAkt As DataRow)

        Dim strControlName As String 'Variable für die Angabe des Namen eines Controls
        Dim strControlVarType As String 'Variable Steuerelement Typbezeichnung

        '*Lesen von Steuerelementen für das Beschreiben der DataRow*
        'Name lesen
        strControlName = aktSteuerelement.Name.ToString
        'Wenn keine Zeiten gleich verlassen
        If strControlName.Length < 3 Then Exit Sub
        strControlVarType = strControlName.Substring(0, 3)
        Select Case strControlVarType
            Case "txt" 'Textbox mit Text gelesen (Rückgabeformat = Text) 
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                ' An empty text box is stored as an empty string, not as null.
                If aktSteuerelement.Text = "" Then
                    drAkt(strControlName) = ""
                Else
                    drAkt(strControlName) = aktSteuerelement.Text
                End If
            Case "txr" 'Textbox mit Radio gelesen (Rückgabeformat = Text) 
            ' CDbl parses with the current culture, so under German settings 12,50 is read as
            ' 12.5. An empty box stores 0.
            Case "txd" 'Textbox mit Datum gelesen (Rückgabeformat = Date)
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                If aktSteuerelement.Text = "" Then
                    drAkt(strControlName) = 0
                Else
                    drAkt(strControlName) = CDbl(aktSteuerelement.Text)
                End If
            ' CShort accepts whole numbers from -32768 to 32767. Text such as 40000 or abc throws,
            ' which ends the save through the Catch in Datenschreiben. An empty box stores 0.
            Case "txi" 'Textbox mit Zahl gelesen (Rückgabeformat = Integer) 
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                If aktSteuerelement.Text = "" Then
                    drAkt(strControlName) = 0
                Else
                    drAkt(strControlName) = CShort(aktSteuerelement.Text)
                End If
            Case "chk" 'Check Box
                Dim chkAktControl As CheckBox
                chkAktControl = CType(aktSteuerelement, CheckBox)
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                If chkAktControl.Checked = True Then
                    drAkt(strControlName) = True
                Else
                    drAkt(strControlName) = False
                End If
            ' Only the button ending in 1 writes the column: checked stores 1, otherwise 2. A pair
            ' with neither button checked is therefore stored as 2.
            Case "opt" 'Option Button
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                If strControlName.Substring(strControlName.Length - 1, 1) = "1" Then
                    strControlName = strControlName.Substring(0, strControlName.Length - 1)
                    Dim optAktControl As RadioButton
                    optAktControl = CType(aktSteuerelement, RadioButton)
                    If optAktControl.Checked = True Then
                        drAkt(strControlName) = 1
                    Else
                        drAkt(strControlName) = 2
                    End If
                End If
            ' An empty combo text stores null, so choosing the blank item clears the reference.
            ' Otherwise the bound value is stored, not the displayed name.
            Case "cmb" 'Combo Boxen
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                Dim cmbAktControl As Infragistics.Win.UltraWinEditors.UltraComboEditor = CType(aktSteuerelement, Infragistics.Win.UltraWinEditors.UltraComboEditor)
                If cmbAktControl.Text <> "" Then
                    drAkt(strControlName) = cmbAktControl.Value
                Else
                    drAkt(strControlName) = DBNull.Value
                End If
            Case "cmt" 'Combo Boxen mit Textwert
                strControlName = strControlName.Substring(3, strControlName.Length - 3)
                Dim cmbAktControl As Infragistics.Win.UltraWinEditors.UltraComboEditor = CType(aktSteuerelement, Infragistics.Win.UltraWinEditors.UltraComboEditor)
                If cmbAktControl.Text <> "" Then
                    drAkt(strControlName) = cmbAktControl.Text
                Else
                    drAkt(strControlName) = ""
                End If
            Case "pan", "tab"
                For Each ctl As Control In aktSteuerelement.Controls
                    DatenschreibenControl(ctl, drAkt)
                Next
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Writes the position rows by their in-memory Status. Rows with Status "Gelöscht" are deleted
    ''' in the database, "Neu" rows are inserted, "Bearbeitet" rows are updated, and rows with no
    ''' Status are not written. Any exception ends the loop, so later rows are not written, and the
    ''' result is False.
    ''' </summary>
    Private Function DatenschreibenPruefbuchZDaten() As Boolean

        'Variablen deklarieren
        Dim strSQL As String
        Dim adpAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim sqlCMD As System.Data.OleDb.OleDbCommand
        Dim sqlCMDBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim drAkt As DataRow
        Dim drNew As DataRow
        Dim ds As DataSet
        DatenschreibenPruefbuchZDaten = False

        '*Löschen*
        Try
            ' Deletes from the database every row marked Gelöscht. The row handlers in this form
            ' end with AcceptChanges, so these rows are Unchanged and Delete only marks them
            ' Deleted while the enumeration runs. The AcceptChanges after the loop then removes
            ' them from the table. An error here stops before any insert or update.
            For Each drAkt In dsPruefbuchZ.Tables("staPruefbuchZDaten").Rows
                Dim strStatus As String = drAkt.Item("Status").ToString
                Select Case strStatus
                    Case "Gelöscht"
                        strSQL = "DELETE FROM staPruefbuchZDaten WHERE IDPruefbuchZDaten=?"
                        sqlCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnUserData)
                        sqlCMD.Parameters.AddWithValue("?", drAkt.Item("IDPruefbuchZDaten").ToString)
                        sqlCMD.ExecuteNonQuery()
                        sqlCMD.Dispose()
                        drAkt.Delete()
                End Select
            Next
            dsPruefbuchZ.Tables("staPruefbuchZDaten").AcceptChanges()
            ' Walks the remaining rows: Neu rows are inserted and Bearbeitet rows are updated.
            ' Rows with a null Status are passed over, meaning they are unchanged since loading or
            ' already written.
            For Each drAkt In dsPruefbuchZ.Tables("staPruefbuchZDaten").Rows
                Dim strStatus As String = drAkt.Item("Status").ToString
                Select Case strStatus
                    Case "Neu"
                        ' The literal empty key fetches only the table's columns, which gives a
                        ' staging table for a single inserted row. Status is not among them, which
                        ' is why each column is copied by name below.
                        strSQL = "SELECT IDPruefbuchZDaten, IDPruefbuchZ, LG, ULG, Pos, FPos, LGULFPos, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
                        strSQL &= " FROM staPruefbuchZDaten"
                        strSQL &= " WHERE IDPruefbuchZDaten = ''"
                        ds = New System.Data.DataSet
                        'Verbindung öffnen
                        sqlCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnUserData)
                        'Daten in Tabelle einlesen
                        ds.Tables.Add("staPruefbuchZDaten")
                        adpAdapter = New System.Data.OleDb.OleDbDataAdapter(sqlCMD)
                        adpAdapter.Fill(ds, "staPruefbuchZDaten")

                        'Dispose
                        adpAdapter.Dispose()
                        'Dispose
                        sqlCMD.Dispose()

                        '** Datenzeile erstellen **
                        drNew = ds.Tables("staPruefbuchZDaten").NewRow
                        drNew.BeginEdit()

                        '*Aufbau der Datensätze aus dem Quellendatenset*
                        drNew.Item("IDPruefbuchZDaten") = drAkt.Item("IDPruefbuchZDaten")
                        drNew.Item("IDPruefbuchZ") = drAkt.Item("IDPruefbuchZ")
                        drNew.Item("LG") = drAkt.Item("LG")
                        drNew.Item("ULG") = drAkt.Item("ULG")
                        drNew.Item("Pos") = drAkt.Item("Pos")
                        drNew.Item("FPos") = drAkt.Item("FPos")
                        drNew.Item("LGULFPos") = drAkt.Item("LGULFPos")
                        drNew.Item("Pruefgut") = drAkt.Item("Pruefgut")
                        drNew.Item("Pruefart") = drAkt.Item("Pruefart")
                        drNew.Item("Kurzbeschreibung") = drAkt.Item("Kurzbeschreibung")
                        drNew.Item("Beschreibung") = drAkt.Item("Beschreibung")
                        drNew.Item("Haeufigkeit") = drAkt.Item("Haeufigkeit")
                        drNew.Item("Veranlassung") = drAkt.Item("Veranlassung")
                        drNew.Item("Durchführung") = drAkt.Item("Durchführung")
                        drNew.Item("Kostentragung") = drAkt.Item("Kostentragung")
                        drNew.Item("Grundlagen") = drAkt.Item("Grundlagen")
                        drNew.Item("Hilfsmittel") = drAkt.Item("Hilfsmittel")
                        drNew.Item("Dokumentation") = drAkt.Item("Dokumentation")
                        drNew.Item("Bemerkung") = drAkt.Item("Bemerkung")
                        drNew.Item("Aenderung") = drAkt.Item("Aenderung")
                        drNew.Item("AenderungVon") = drAkt.Item("AenderungVon")
                        drNew.EndEdit() 'Bearbeitung der Datensätze beenden
                        ds.Tables("staPruefbuchZDaten").Rows.Add(drNew)

                        '*Daten schreiben*
                        adpAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnUserData) 'adpAdapter starten
                        sqlCMDBuilder = New System.Data.OleDb.OleDbCommandBuilder(adpAdapter) 'CMDBuilder starten
                        adpAdapter.InsertCommand = sqlCMDBuilder.GetInsertCommand 'Insert und Updatestring erstellen
                        adpAdapter.UpdateCommand = sqlCMDBuilder.GetUpdateCommand
                        adpAdapter.Update(ds, "staPruefbuchZDaten") 'Update dsPruefbuchZ DS
                        ds.Tables("staPruefbuchZDaten").AcceptChanges()
                        ' Written: a save repeated after a later failure does not insert it again.
                        drAkt.Item("Status") = DBNull.Value
                        'Dispose
                        sqlCMDBuilder.Dispose()
                        adpAdapter.Dispose()
                        ds.Dispose()

                    ' An update rereads the stored row by key so that its current values become
                    ' the originals for the builder's UPDATE. It then overwrites every column
                    ' except the key. Rows(0) needs the row to exist in the database.
                    Case "Bearbeitet"

                        '*Daten einlesen*
                        strSQL = "SELECT IDPruefbuchZDaten, IDPruefbuchZ, LG, ULG, Pos, FPos, LGULFPos, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
                        strSQL &= " FROM staPruefbuchZDaten"
                        strSQL &= " WHERE IDPruefbuchZDaten =?"

                        'Dataset
                        ds = New System.Data.DataSet
                        sqlCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnUserData)
                        sqlCMD.Parameters.AddWithValue("?", drAkt.Item("IDPruefbuchZDaten").ToString)
                        'Daten in Tabelle einlesen
                        ds.Tables.Add("staPruefbuchZDaten")
                        adpAdapter = New System.Data.OleDb.OleDbDataAdapter(sqlCMD)
                        adpAdapter.Fill(ds, "staPruefbuchZDaten")
                        'Dispose
                        adpAdapter.Dispose()
                        sqlCMD.Dispose()

                        '*Beschreiben*
                        drNew = ds.Tables("staPruefbuchZDaten").Rows(0)
                        drNew.BeginEdit()
                        drNew.Item("IDPruefbuchZ") = drAkt.Item("IDPruefbuchZ")
                        drNew.Item("LG") = drAkt.Item("LG")
                        drNew.Item("ULG") = drAkt.Item("ULG")
                        drNew.Item("Pos") = drAkt.Item("Pos")
                        drNew.Item("FPos") = drAkt.Item("FPos")
                        drNew.Item("LGULFPos") = drAkt.Item("LGULFPos")
                        drNew.Item("Pruefgut") = drAkt.Item("Pruefgut")
                        drNew.Item("Pruefart") = drAkt.Item("Pruefart")
                        drNew.Item("Kurzbeschreibung") = drAkt.Item("Kurzbeschreibung")
                        drNew.Item("Beschreibung") = drAkt.Item("Beschreibung")
                        drNew.Item("Haeufigkeit") = drAkt.Item("Haeufigkeit")
                        drNew.Item("Veranlassung") = drAkt.Item("Veranlassung")
                        drNew.Item("Durchführung") = drAkt.Item("Durchführung")
                        drNew.Item("Kostentragung") = drAkt.Item("Kostentragung")
                        drNew.Item("Grundlagen") = drAkt.Item("Grundlagen")
                        drNew.Item("Hilfsmittel") = drAkt.Item("Hilfsmittel")
                        drNew.Item("Dokumentation") = drAkt.Item("Dokumentation")
                        drNew.Item("Bemerkung") = drAkt.Item("Bemerkung")
                        drNew.Item("Aenderung") = drAkt.Item("Aenderung")
                        drNew.Item("AenderungVon") = drAkt.Item("AenderungVon")

                        drNew.EndEdit() 'Bearbeitung der Datensätze beenden

                        'Dataadapter
                        adpAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnUserData)
                        ' The adapter for the builder reuses the parameterised query text, so its
                        ' select command gets the key value again for the placeholder.
                        adpAdapter.SelectCommand.Parameters.AddWithValue("?", drAkt.Item("IDPruefbuchZDaten").ToString)
                        sqlCMDBuilder = New System.Data.OleDb.OleDbCommandBuilder(adpAdapter)
                        adpAdapter.InsertCommand = sqlCMDBuilder.GetInsertCommand
                        adpAdapter.UpdateCommand = sqlCMDBuilder.GetUpdateCommand
                        ' Unlike a Neu row, a Bearbeitet row keeps its Status after writing, so a
                        ' save repeated after a later failure writes it again.
                        adpAdapter.Update(ds, "staPruefbuchZDaten")
                        'AcceptChanges
                        ds.Tables("staPruefbuchZDaten").AcceptChanges()
                        'Dispose
                        sqlCMDBuilder.Dispose()
                        adpAdapter.Dispose()
                        ds.Dispose()
                    Case "Gelöscht"
                        strSQL = "DELETE FROM staPruefbuchZDaten WHERE IDPruefbuchZDaten=?"
                        sqlCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnUserData)
                        sqlCMD.Parameters.AddWithValue("?", drAkt.Item("IDPruefbuchZDaten").ToString)
                        sqlCMD.ExecuteNonQuery()
                        sqlCMD.Dispose()
                End Select
            Next
            'Rückgabe True wenn alles geschrieben
            DatenschreibenPruefbuchZDaten = True
        Catch ex As System.Exception
            MsgBox(ex.Message)
            ' Rows deleted in the database so far leave the table, so a repeated save can read it.
            dsPruefbuchZ.Tables("staPruefbuchZDaten").AcceptChanges()
        End Try
    End Function


    ''' <summary>
    ''' When the PruefbuchZusatzBearbeiten ribbon tab is attached to a parent tab, that parent tab
    ''' is selected in its ribbon. Errors, such as a missing tab key, are swallowed.
    ''' </summary>
    Public Sub PushRibbonGroup()
        Try
            Dim StartTab As Infragistics.Win.UltraWinToolbars.RibbonTab = Nothing
            Dim SelectTab As Infragistics.Win.UltraWinToolbars.RibbonTab = Nothing
            StartTab = MainUltraToolbarsManager.Ribbon.Tabs("PruefbuchZusatzBearbeiten")

            SelectTab = StartTab.AttachedParentTab
            If Not IsNothing(SelectTab) Then
                SelectTab.Ribbon.SelectedTab = SelectTab
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmPruefbuchZEingabe_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'Daten lesen nur beim erstenmal
        If bolFirstTime = True Then
            Me.txtBezeichnung.Focus()
            bolFirstTime = False
        Else
            '*RibbonBar aktivieren mit dem vorherigen Zustand
            PushRibbonGroup()
        End If
    End Sub

    ''' <summary>
    ''' An enabled save button means unsaved changes. Answering Yes cancels closing so the user
    ''' can save; No closes and discards them.
    ''' </summary>
    Private Sub frmPruefbuchZEingabe_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = True Then
            If (MsgBox("Sie haben Änderungen an dem Datensatz vorgenommen, wollen Sie diese speichern?" _
                   , MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes) Then

                e.Cancel = True

            End If
        Else
            If bolAktGeaendert = True Then
                Dim myFrmElement As Form
                For Each myFrmElement In Application.OpenForms
                    If myFrmElement.Name = "frmPruefbuchZListe" Then
                        Dim myListForm As frmPruefbuchZListe = myFrmElement
                        myListForm.ListFill()
                        myListForm.BringActiveRowIntoView(strIDPruefbuchZ)

                        myListForm.BringToFront()
                        myListForm.Select()
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loading is deferred to the first tick of timStart, so it runs after Load has returned.
    ''' </summary>
    Private Sub frmPruefbuchZEingabe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        timStart.Enabled = True
        timStart.Start()
    End Sub

    ''' <summary>
    ''' Runs the loading sequence once, over a read connection that is closed at the end, so the
    ''' load methods work only inside this block. The dropdown is filled first. On the copy path,
    ''' positions are read under the old key before DatenCopy switches the key and
    ''' DatenCopyPruefbuchZDaten restamps them. Otherwise the header and its positions load under
    ''' the caller's key.
    ''' </summary>
    Private Sub timStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timStart.Tick
        If bolFirstStart = True Then
            bolFirstStart = False
            'Timer Stop
            timStart.Stop()
            timStart.Enabled = False

            bolFirstTime = True

            dsPruefbuchZ = New DataSet 'DataSet ProjektDaten

            '* Verbindungsaufbau *
            Try
                myConnUserData = New System.Data.OleDb.OleDbConnection(strConnectionUserRead)
                myConnUserData.Open()
            Catch ex As Exception
                ' A failed connection closes the form before anything is loaded.
                MsgBox(ex.Message)
                Me.Close()
                Exit Sub
            End Try

            'Dropdown Pruefbuch
            Call DropDownFillPruefbuch()


            If bolCopy = True Then 'Ist diese Form eine Kopie dann Funktion 

                'Formzustand für das Copiesetting
                bolAufbau = False

                'Daten für Copyvorgang einlesen
                Call DatenlesenPruefbuchZDaten()
                'Copy

                Call DatenCopy()
                'Kopie der Positionen
                Call DatenCopyPruefbuchZDaten()

                '*Grid füllen*
                ListfillPruefbuchZDaten()

                ' The copy is a new record, so intArt becomes 1 and the save inserts the header.
                ' The enabled save tool makes FormClosing ask before the unsaved copy can be
                ' dropped.
                intArt = 1
                txtBezeichnung.Text = ""

                MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = True


            Else 'Wenn Form kein Kopie ist normale Funktion

                'Formzustand für das Aufbauen der Form
                bolAufbau = True

                'Bei Bearbeitung eines Datensatzes
                If intArt = 2 Then
                    'Pruefbuchdrodown mit Textfeld ersetzen
                    Me.cmbIDPruefbuch.Visible = False
                    ' In edit mode the Pruefbuch is shown, not chosen: txSPruefbuch takes the
                    ' hidden combo's place. Datenlesen then replaces this text with the name found
                    ' in dtPruefbuch when the record's IDPruefbuch is listed there.
                    Me.txSPruefbuch.Top = Me.cmbIDPruefbuch.Top
                    Me.txSPruefbuch.Text = Me.cmbIDPruefbuch.Text
                    Me.txSPruefbuch.Visible = True
                End If

                'Daten einlesen
                Call Datenlesen()
                '*Daten einlesen für Pruefbuch Positionsdaten
                Call DatenlesenPruefbuchZDaten()
                '*Grid füllen*
                ListfillPruefbuchZDaten()

                ' Loading ran with bolAufbau True, so no change handler marked the form. The save
                ' tool starts disabled, and the form counts as unchanged until an edit.
                MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = False
                bolAufbau = False
            End If

            '* Verbindung schliessen *
            myConnUserData.Close()
            myConnUserData.Dispose()

            Application.DoEvents()
            Me.Refresh()
            'SelectionClear
            MakePruefbuchZDatenSelectionClear()
            '*RibbonBar aktivieren mit dem vorherigen Zustand
            PushRibbonGroup()

        End If
    End Sub

    Private Sub frmPruefbuchZEingabe_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub

    ''' <summary>
    ''' Opens the position dialog in edit mode for the key of the double-clicked row.
    ''' </summary>
    Private Sub dgPruefbuchZDaten_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dgPruefbuchZDaten.DoubleClickRow
        openPruefbuchZDaten(e.Row.Cells("IDPruefbuchZDaten").Text)
    End Sub

    ''' <summary>
    ''' MakePruefbuchZDatenSelectionClear writes the table's full row count, so the label is
    ''' overwritten afterwards with the number of rows the filter lets through.
    ''' </summary>
    Private Sub dgPruefbuchZDaten_AfterRowFilterChanged(sender As Object, e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs) Handles dgPruefbuchZDaten.AfterRowFilterChanged
        'Selection Clear
        MakePruefbuchZDatenSelectionClear()
        'Label Anzahl
        Me.lblDatensaetze.Text = "Datensätze: " & dgPruefbuchZDaten.Rows.GetFilteredInNonGroupByRows.Length
    End Sub

    ''' <summary>
    ''' An empty key opens the position dialog in new-record mode.
    ''' </summary>
    Private Sub butNeuPruefbuchZDaten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNeuPruefbuchZDaten.Click
        openPruefbuchZDaten("")
    End Sub

    Private Sub butEditPruefbuchZDaten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEditPruefbuchZDaten.Click

        ' Editing needs exactly one selected row.
        If dgPruefbuchZDaten.Selected.Rows.Count <> 1 Then
            MsgBox("Bitte wählen Sie einen Datensatz aus!", MsgBoxStyle.Information)
        Else
            openPruefbuchZDaten(dgPruefbuchZDaten.Selected.Rows(0).Cells("IDPruefbuchZDaten").Text)
        End If
    End Sub

    ''' <summary>
    ''' Marks the selected positions for deletion rather than deleting them at once. A row still
    ''' marked Neu was never stored, so it becomes Kill and leaves the table immediately. Any other
    ''' row, including one marked Bearbeitet, becomes Gelöscht, stays visible in the grid and is
    ''' deleted in the database only when saved.
    ''' </summary>
    Private Sub butDeletePruefbuchZDaten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeletePruefbuchZDaten.Click
        Dim drAkt As DataRow
        Dim drAktList() As DataRow
        Dim i As Long
        Dim drKill() As DataRow
        If dgPruefbuchZDaten.Selected.Rows.Count < 1 Then
            MsgBox("Bitte wählen Sie einen Datensatz aus!", MsgBoxStyle.Information)
        Else
            For i = 0 To dgPruefbuchZDaten.Selected.Rows.Count - 1
                ' Each selected grid row is mapped back to its table row by key through a Select
                ' filter. A key with no table row is passed over.
                drAktList = dsPruefbuchZ.Tables("staPruefbuchZDaten").Select("IDPruefbuchZDaten='" & dgPruefbuchZDaten.Selected.Rows(CInt(i)).Cells("IDPruefbuchZDaten").Value.ToString & "'", "")
                If drAktList.Length > 0 Then
                    drAkt = drAktList(0)
                    If IsDBNull(drAkt.Item("Status")) Then
                        drAkt.Item("Status") = "Gelöscht"
                    Else
                        If drAkt.Item("Status") = "Neu" Then
                            drAkt.Item("Status") = "Kill"
                        Else
                            drAkt.Item("Status") = "Gelöscht"
                        End If

                    End If
                End If
            Next i
            'Löschen von Kills aus dem Dataset
            drKill = dsPruefbuchZ.Tables("staPruefbuchZDaten").Select("Status='Kill'", "")
            ' Select returns an array, so deleting its rows does not alter a collection being
            ' iterated. AcceptChanges then drops them, while rows marked Gelöscht stay in the
            ' table.
            For i = 0 To drKill.Length - 1
                drAkt = drKill(i)
                drAkt.Delete()
            Next i
            dsPruefbuchZ.Tables("staPruefbuchZDaten").AcceptChanges()
            MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = True
            'Neuliste füllen
            MakePruefbuchZDatenSelectionClear()
        End If
    End Sub

    ''' <summary>
    ''' Duplicates the one selected position under a new key within the same header. All columns are
    ''' copied first, Status included. The time, workstation and Status Neu are then set, so the
    ''' save inserts the duplicate even when the source was marked Bearbeitet or Gelöscht.
    ''' </summary>
    Private Sub butCopyPruefbuchZDaten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCopyPruefbuchZDaten.Click
        Dim dcDataColum As DataColumn
        Dim drAkt As DataRow
        Dim drNew As DataRow
        Dim drAktList() As DataRow
        Dim strNewID As String

        If dgPruefbuchZDaten.Selected.Rows.Count <> 1 Then
            MsgBox("Bitte wählen Sie einen Datensatz aus!", MsgBoxStyle.Information)
        Else
            drAktList = dsPruefbuchZ.Tables("staPruefbuchZDaten").Select("IDPruefbuchZDaten='" & dgPruefbuchZDaten.Selected.Rows(0).Cells("IDPruefbuchZDaten").Text & "'", "")
            If drAktList.Length > 0 Then
                drAkt = drAktList(0)
                drNew = dsPruefbuchZ.Tables("staPruefbuchZDaten").NewRow
                strNewID = System.Guid.NewGuid.ToString
                '*Datensatz kopieren
                For Each dcDataColum In dsPruefbuchZ.Tables("staPruefbuchZDaten").Columns
                    If dcDataColum.ColumnName = "IDPruefbuchZDaten" Then
                        drNew.Item("IDPruefbuchZDaten") = strNewID
                    Else
                        drNew.Item(dcDataColum.ColumnName) = drAkt.Item(dcDataColum.ColumnName)
                    End If
                Next
                drNew.Item("Aenderung") = Now
                drNew.Item("AenderungVon") = strSYSArbeitsplatz
                drNew.Item("Status") = "Neu"
                'Datensatz zuordnen
                dsPruefbuchZ.Tables("staPruefbuchZDaten").Rows.Add(drNew)
                dsPruefbuchZ.Tables("staPruefbuchZDaten").AcceptChanges()
                'Save
                MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = True
                dgPruefbuchZDaten.Refresh()
                MakePruefbuchZDatenSelectionClear()
                ' The new row is selected and scrolled into view by its key after the selection
                ' was cleared.
                BringPruefbuchZDatenActiveRowIntoView(strNewID)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the position dialog modally with the header key and the shared dataset, in mode 2 with
    ''' a row key or mode 1 without one. When the dialog reports a change, the table is accepted and
    ''' the row with the key the dialog returns is looked up. Only when that row exists are the save
    ''' tool enabled and the row selected.
    ''' </summary>
    Private Sub openPruefbuchZDaten(Optional ByVal strID As String = "")
        Dim frmDaten As New frmPruefbuchZDatenEingabe
        'Return Value
        Dim drAktList() As DataRow
        frmDaten.aktSTRIDPruefbuchZ = strIDPruefbuchZ
        frmDaten.aktDSPruefbuchZDaten = dsPruefbuchZ
        If strID <> "" Then
            frmDaten.aktINTArt = 2
            frmDaten.aktSTRIDPruefbuchZDaten = strID
        Else
            frmDaten.aktINTArt = 1
        End If
        'Formbezogene Einstellungen
        frmDaten.FormBorderStyle = FormBorderStyle.FixedSingle
        frmDaten.MaximizeBox = False
        frmDaten.MinimizeBox = False
        frmDaten.ShowInTaskbar = False
        frmDaten.ControlBox = False
        frmDaten.StartPosition = FormStartPosition.CenterParent
        frmDaten.ShowDialog()
        If frmDaten.aktBOLGeaendert = True Then
            dsPruefbuchZ.Tables("staPruefbuchZDaten").AcceptChanges()
            drAktList = dsPruefbuchZ.Tables("staPruefbuchZDaten").Select("IDPruefbuchZDaten='" & frmDaten.aktSTRIDPruefbuchZDaten & "'", "")
            If drAktList.Length > 0 Then
                MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = True
                dgPruefbuchZDaten.Refresh()
                MakePruefbuchZDatenSelectionClear()
                BringPruefbuchZDatenActiveRowIntoView(frmDaten.aktSTRIDPruefbuchZDaten)
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after its properties were read.
        frmDaten.Dispose()

    End Sub

    ''' <summary>
    ''' Turns the grid's filter row on or off. Both butFilter and chkFilter are wired here, and the
    ''' state always comes from butFilter.Checked. Switching off restores the default filter
    ''' settings and clears the filters of every band, so rows hidden by an earlier filter return.
    ''' </summary>
    Private Sub chkFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFilter.CheckedChanged, chkFilter.CheckedChanged
        If butFilter.Checked = True Then
            dgPruefbuchZDaten.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True
            dgPruefbuchZDaten.DisplayLayout.Override.FilterUIType = FilterUIType.FilterRow
            ' Filters apply when a filter cell is left. A typed value matches by Contains, and the
            ' operator selector is hidden.
            dgPruefbuchZDaten.DisplayLayout.Override.FilterEvaluationTrigger = FilterEvaluationTrigger.OnLeaveCell
            dgPruefbuchZDaten.DisplayLayout.Override.FilterOperatorDefaultValue = FilterOperatorDefaultValue.Contains
            dgPruefbuchZDaten.DisplayLayout.Override.FilterOperandStyle = FilterOperandStyle.DropDownList
            dgPruefbuchZDaten.DisplayLayout.Override.FilterOperatorLocation = FilterOperatorLocation.Hidden
            dgPruefbuchZDaten.DisplayLayout.Override.FilterOperatorDropDownItems = FilterOperatorDropDownItems.All
            dgPruefbuchZDaten.DisplayLayout.Override.FilterClearButtonLocation = FilterClearButtonLocation.RowAndCell
            dgPruefbuchZDaten.DisplayLayout.Override.FilterRowPrompt = "Klicken Sie hier, um Zeilen zu filtern..."
        Else
            dgPruefbuchZDaten.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
            dgPruefbuchZDaten.DisplayLayout.Override.FilterUIType = FilterUIType.Default
            dgPruefbuchZDaten.DisplayLayout.Override.FilterEvaluationTrigger = FilterEvaluationTrigger.Default
            dgPruefbuchZDaten.DisplayLayout.Override.FilterOperatorDefaultValue = FilterOperatorDefaultValue.Default
            dgPruefbuchZDaten.DisplayLayout.Override.FilterOperandStyle = FilterOperandStyle.Default
            dgPruefbuchZDaten.DisplayLayout.Override.FilterOperatorLocation = FilterOperatorLocation.Default
            dgPruefbuchZDaten.DisplayLayout.Override.FilterOperatorDropDownItems = FilterOperatorDropDownItems.Default
            dgPruefbuchZDaten.DisplayLayout.Override.FilterClearButtonLocation = FilterClearButtonLocation.Default
            dgPruefbuchZDaten.DisplayLayout.Override.FilterRowPrompt = ""
            For Each aktGridBand As UltraGridBand In dgPruefbuchZDaten.DisplayLayout.Bands
                aktGridBand.ColumnFilters.ClearAllFilters()
            Next
        End If
        MakePruefbuchZDatenSelectionClear()
    End Sub

    ''' <summary>
    ''' Only txtBezeichnung is wired here. Outside loading, an edit colours the field red and
    ''' enables the save tool, which FormClosing treats as unsaved changes.
    ''' </summary>
    Private Sub TXT_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtBezeichnung.TextChanged
        If bolAufbau <> True Then
            sender.Appearance.ForeColor = Color.Red
            MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Lets the user leave the Pruefbuch combo while its text is empty. Text that is not in the
    ''' list keeps the editor's default handling.
    ''' </summary>
    Private Sub cmb_ItemNotInList(sender As Object, e As Infragistics.Win.UltraWinEditors.ValidationErrorEventArgs) Handles cmbIDPruefbuch.ItemNotInList
        If e.InvalidText = Nothing OrElse e.InvalidText.Length = 0 Then
            e.RetainFocus = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the same dirty marking as the name field when the chosen Pruefbuch changes.
    ''' </summary>
    Private Sub cmb_ValueChanged(sender As System.Object, e As System.EventArgs) Handles cmbIDPruefbuch.ValueChanged
        If bolAufbau <> True Then
            sender.Appearance.ForeColor = Color.Red
            MainUltraToolbarsManager.Tools("frmProjektEingabeMnuProjektSpeichern").SharedProps.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Finds a form member by name through reflection, ignoring case and accepting public and
    ''' non-public instance properties. It returns Nothing when no such property exists or when its
    ''' value is not a Control. DatenlesenControl uses it to reach the second radio button of a
    ''' pair.
    ''' </summary>
    Public Overridable Function FindControl(ByVal Name As String) As Control
        ' Suche nach einem Feld oder Eigenschaft mit dem gewünschten Name
        Dim pInfo As Reflection.PropertyInfo = Me.GetType().GetProperty(Name, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)

        ' Wenn es existiert und ein Steuerelement ist, wird es zurückgegeben
        If Not pInfo Is Nothing Then
            Dim o As Object = pInfo.GetValue(Me, Nothing)
            If TypeOf o Is Control Then
                Return CType(o, Control)
            End If
        End If

        ' Wenn nichts gefunden wird, Nothing zurückgeben
        Return Nothing
    End Function
End Class
