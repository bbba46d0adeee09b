' Lets the user pick which columns get printed, using a grid bound to the rows of tabPrintConfig
' in the data set dsPrintTabelleConfig, which the form edits in place. On first activation the
' form loads the grid and sets the "select all" checkbox; the checkbox and the grid cells then
' keep each other in step, guarded by bolAufbau. The Weiter button appears only after an edit. It
' serialises the whole data set to XML and stores it in staLizenzenNews under this workstation's
' name. Cancel rejects the edits instead.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Public Class frmPrintKonfiguration
    Inherits System.Windows.Forms.Form
    Private bolAktGeaendert As Boolean = False                          'Form wurde verändert
    Private bolAufbau As Boolean = True                                 'Form wird aufgebaut
    ''' <summary>
    ''' Makes the Activated handler load data only once, since Activated fires again whenever the
    ''' form regains focus.
    ''' </summary>
    Private bolFirstTime As Boolean = True

    ''' <summary>
    ''' Set to True only after a successful save, so the caller can tell whether the stored
    ''' configuration changed.
    ''' </summary>
    Public Property aktBOLGeaendert() As Boolean
        Get
            Return Me.bolAktGeaendert
        End Get
        Set(Value As Boolean)
            Me.bolAktGeaendert = Value
        End Set
    End Property


    ''' <summary>
    ''' An ArgumentException, such as one raised by a grid column name missing from the table, is
    ''' swallowed silently; any other exception shows only its type name.
    ''' </summary>
    Private Sub Datenlesen()

        Try
            Call MakeCheckChecked()
            Call ListfillPrintTabelleConfig()
        Catch ex1 As System.ArgumentException
        Catch ex As Exception
            MsgBox(ex.GetType.ToString)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Ticks chkMarkieren only if every row has bolAnzeigen True; a DBNull counts as unticked, and
    ''' an empty table leaves it ticked. Callers must set bolAufbau to True first, or the
    ''' CheckedChanged handler rewrites every row.
    ''' </summary>
    Private Sub MakeCheckChecked()
        Dim bolAnzeigenAll As Boolean = True
        For Each dRow As System.Data.DataRow In dsPrintTabelleConfig.Tables("tabPrintConfig").Select("", "intPosition, strBezeichnung")
            If IsDBNull(dRow("bolAnzeigen")) Then
                bolAnzeigenAll = False
            ElseIf dRow("bolAnzeigen") = False Then
                bolAnzeigenAll = False
            End If
        Next
        Me.chkMarkieren.Checked = bolAnzeigenAll
    End Sub

    ''' <summary>
    ''' Returns True only when the database update succeeds; a failed connection open returns False
    ''' with no message.
    ''' </summary>
    Private Function Datenschreiben() As Boolean
        Datenschreiben = False

        ' Accepting first makes the saved state the new baseline, so a later RejectChanges cannot
        ' undo what was written.
        dsPrintTabelleConfig.AcceptChanges()

        Dim StringWriter As New System.IO.StringWriter
        ' Writing the schema with the XML keeps column types, so the stored text can be read back
        ' into a typed data set.
        dsPrintTabelleConfig.WriteXml(StringWriter, System.Data.XmlWriteMode.WriteSchema)
        Dim strInhalt As String = StringWriter.ToString
        StringWriter.Dispose()

        'Verbindung öffnen
        Dim cnWrite As OleDb.OleDbConnection
        cnWrite = New OleDb.OleDbConnection(strConnectionWrite)
        Try
            cnWrite.Open()
        Catch ex As Exception
            cnWrite.Dispose()
            Exit Function
        End Try

        'Aktuelle Tabelle laden
        Dim DTSQL As DataTable
        Dim DRSQL As DataRow
        DTSQL = New DataTable
        Dim strSQL As String = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Von, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staLizenzenNews"
        ' One stored row is kept per workstation: Bezeichnung is fixed and AenderungVon holds the
        ' workstation name.
        strSQL = strSQL & " WHERE Bezeichnung ='PrintTabelleConfig' AND AenderungVon=?"
        Dim cmSQL As OleDb.OleDbCommand
        cmSQL = New OleDb.OleDbCommand(strSQL, cnWrite)
        ' OleDb binds "?" markers by position, not by name; appending "" turns a Nothing
        ' workstation name into an empty string.
        cmSQL.Parameters.AddWithValue("AenderungVon", strSYSArbeitsplatz & "")
        Dim daSQL As OleDb.OleDbDataAdapter = Nothing
        Try
            daSQL = New OleDb.OleDbDataAdapter(cmSQL)
            daSQL.Fill(DTSQL)
            daSQL.Dispose()
            cmSQL.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
            cnWrite.Dispose()
            Exit Function
        Finally
            daSQL.Dispose()
            cmSQL.Dispose()
        End Try

        'Werte speichern
        If DTSQL.Rows.Count > 0 Then
            DRSQL = DTSQL.Rows(0)
        Else
            DRSQL = DTSQL.NewRow
            DRSQL.Item("IDLizenzenNews") = System.Guid.NewGuid.ToString
            DRSQL.Item("Bezeichnung") = "PrintTabelleConfig"
            DRSQL.Item("AenderungVon") = strSYSArbeitsplatz
            DTSQL.Rows.Add(DRSQL)
        End If
        DRSQL.Item("Inhalt") = strInhalt
        DRSQL.Item("Aenderung") = Now

        'Abspeichern
        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Von, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staLizenzenNews"
        Try
            daSQL = New OleDb.OleDbDataAdapter(strSQL, cnWrite)
            Dim CB As OleDb.OleDbCommandBuilder
            CB = New OleDb.OleDbCommandBuilder(daSQL)
            daSQL.InsertCommand = CB.GetInsertCommand
            daSQL.UpdateCommand = CB.GetUpdateCommand
            daSQL.Update(DTSQL)
            DTSQL.AcceptChanges()
            CB.Dispose()
            daSQL.Dispose()
            Datenschreiben = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
        End Try
        cnWrite.Close()
        cnWrite.Dispose()
        DTSQL.Dispose()
    End Function

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' The icon is set after InitializeComponent so it replaces whatever icon the designer
        ' assigned.
        Me.Icon = My.Resources.FSVPBIcon

    End Sub


    Private Sub frmPrintKonfiguration_Activated(sender As System.Object, e As System.EventArgs) Handles MyBase.Activated
        If bolFirstTime Then
            bolFirstTime = False
            ' Weiter stays hidden until an edit happens, so an unchanged configuration is never
            ' saved.
            butWeiter.Visible = False
            Call Datenlesen()
            ' Cleared only after loading, so the CheckedChanged raised by MakeCheckChecked does
            ' not rewrite the rows.
            bolAufbau = False
        End If
    End Sub

    ''' <summary>
    ''' Copies the checkbox state to every row, writing only rows whose value differs. A DBNull row
    ''' is written only when ticking, so unticking leaves it null. Weiter appears if any row
    ''' changed.
    ''' </summary>
    Private Sub chkMarkieren_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkMarkieren.CheckedChanged
        If bolAufbau = False Then
            For Each dRow As System.Data.DataRow In dsPrintTabelleConfig.Tables("tabPrintConfig").Rows
                If IsDBNull(dRow("bolAnzeigen")) Then
                    If chkMarkieren.Checked = True Then
                        dRow("bolAnzeigen") = chkMarkieren.Checked
                        butWeiter.Visible = True
                    End If
                ElseIf dRow("bolAnzeigen") = True Then
                    If chkMarkieren.Checked = False Then
                        dRow("bolAnzeigen") = chkMarkieren.Checked
                        butWeiter.Visible = True
                    End If
                Else
                    If chkMarkieren.Checked = True Then
                        dRow("bolAnzeigen") = chkMarkieren.Checked
                        butWeiter.Visible = True
                    End If
                End If
            Next
            ' The grid is refreshed after the loop, so rows changed in the data set show their new
            ' values at once.
            dgPrintTabelleConfig.Refresh()
        End If
    End Sub

    Private Sub frmPrintKonfiguration_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmPrintKonfiguration_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub butTab1Abbruch_Click(sender As System.Object, e As System.EventArgs) Handles butTab1Abbruch.Click
        ' The grid edits the shared data set, so its unsaved edits are undone.
        dsPrintTabelleConfig.RejectChanges()
        Me.Close()
    End Sub

    Private Sub butWeiter_Click(sender As System.Object, e As System.EventArgs) Handles butWeiter.Click
        ' The form stays open if saving fails, so the user can try again or cancel.
        If Datenschreiben() Then
            bolAktGeaendert = True
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Called before the grid is shown. AcceptChanges marks the loaded values as the baseline that
    ''' Cancel's RejectChanges returns to.
    ''' </summary>
    Public Sub ListfillPrintTabelleConfig()
        dsPrintTabelleConfig.Tables("tabPrintConfig").DefaultView.Sort = "intPosition, strBezeichnung"
        dsPrintTabelleConfig.Tables("tabPrintConfig").AcceptChanges()
        dgPrintTabelleConfig.DataSource = dsPrintTabelleConfig.Tables("tabPrintConfig").DefaultView

        ' Rows can be neither added nor deleted, and columns cannot be moved or grouped, so only
        ' existing cell values change.
        With dgPrintTabelleConfig.DisplayLayout.Bands(0)
            .Override.AllowColMoving = AllowColMoving.NotAllowed
            .Override.AllowColSwapping = AllowColSwapping.NotAllowed
            .Override.AllowGroupBy = DefaultableBoolean.False
            .Override.WrapHeaderText = DefaultableBoolean.False
            .Override.HeaderClickAction = HeaderClickAction.Select
            .Override.SelectTypeCol = SelectType.None
            .Override.AllowAddNew = AllowAddNew.No
            .Override.AllowDelete = DefaultableBoolean.False
            .Override.AllowUpdate = DefaultableBoolean.True
        End With

        With dgPrintTabelleConfig.DisplayLayout.Bands(0).Columns
            .Item("intPosition").Hidden = True
            .Item("strKey").Hidden = True
            .Item("strBezeichnung").Header.Caption = "Spalte"
            .Item("strBezeichnung").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Item("strBezeichnung").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Item("strBezeichnung").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Item("strBezeichnung").Header.FixedHeaderIndicator = FixedHeaderIndicator.None
            .Item("strBezeichnung").CellMultiLine = DefaultableBoolean.True
            ' Only the Drucken column is editable; the column name is display-only.
            .Item("strBezeichnung").CellActivation = Activation.NoEdit
            .Item("bolAnzeigen").Header.Caption = "Drucken"
            .Item("bolAnzeigen").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Item("bolAnzeigen").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Item("bolAnzeigen").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Item("bolAnzeigen").Header.FixedHeaderIndicator = FixedHeaderIndicator.None
            .Item("bolAnzeigen").CellActivation = Activation.AllowEdit
            .Item("strBezeichnung").Width = 550
            .Item("bolAnzeigen").Width = 200
        End With

        ' AutoFree lets each row grow to fit the multi-line column names.
        dgPrintTabelleConfig.DisplayLayout.Override.RowSizing = UltraWinGrid.RowSizing.AutoFree
        dgPrintTabelleConfig.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.VisibleRows

    End Sub
    ''' <summary>
    ''' Clears the active row, the active cell and every selection, then restores the fixed column
    ''' widths that ListfillPrintTabelleConfig sets.
    ''' </summary>
    Private Sub MakeProjektDatenSelectionClear()

        dgPrintTabelleConfig.Refresh()
        dgPrintTabelleConfig.ActiveRow = Nothing
        dgPrintTabelleConfig.ActiveCell = Nothing

        dgPrintTabelleConfig.Selected.Rows.Clear()
        dgPrintTabelleConfig.Selected.Cells.Clear()
        dgPrintTabelleConfig.Selected.Columns.Clear()
        With dgPrintTabelleConfig.DisplayLayout.Bands(0).Columns
            .Item("strBezeichnung").Width = 550
            .Item("bolAnzeigen").Width = 200
        End With

        dgPrintTabelleConfig.Refresh()

    End Sub
    ''' <summary>
    ''' After a cell edit the checkbox is recomputed. bolAufbau is raised around it so its
    ''' CheckedChanged does not overwrite all rows with the new checkbox state. The flag is then
    ''' left False.
    ''' </summary>
    Private Sub dgPrintTabelleConfig_AfterCellUpdate(sender As System.Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles dgPrintTabelleConfig.AfterCellUpdate
        butWeiter.Visible = True
        bolAufbau = True
        MakeCheckChecked()
        bolAufbau = False

    End Sub

    Private Sub dgPrintTabelleConfig_TextChanged(sender As System.Object, e As System.EventArgs) Handles dgPrintTabelleConfig.TextChanged
        butWeiter.Visible = True
    End Sub
    Private Sub dgPrintTabelleConfig_AfterEnterEditMode(sender As System.Object, e As System.EventArgs) Handles dgPrintTabelleConfig.AfterEnterEditMode
        butWeiter.Visible = True
    End Sub
    Private Sub dgPrintTabelleConfig_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgPrintTabelleConfig.InitializeLayout

        e.Layout.GroupByBox.Hidden = True
        e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        e.Layout.Override.MaxSelectedRows = 0
        ' A single click enters edit mode, so one click toggles a Drucken checkbox.
        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        ' Gridfarbe
        e.Layout.Override.RowAlternateAppearance.BackColor = Color.FromArgb(250, 226, 226)


    End Sub


    Private Sub dgPrintTabelleConfig_InitializeRow(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles dgPrintTabelleConfig.InitializeRow

    End Sub

End Class
