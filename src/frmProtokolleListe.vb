' Lists the files of the protocol folder strSYSDirectoryProtokolle in a read-only grid and lets
' the user copy one file or all of them to a chosen folder. Loading is deferred: Load only starts
' timStart, and its first tick creates dsOrdner and runs MakeDatenlesen. MakeDatenlesen rebuilds
' the table, binds its sorted view to dgOrdner, then clears the selection and updates the record
' count. dsOrdner, with its single table dtOrdner, is the state that every grid, copy and lookup
' method reads. Each row carries a GUID key, which a double-click or the edit button passes to
' openPruefbuchDaten.
Option Strict On

Imports Infragistics.Win.UltraWinToolbars
Public Class frmProtokolleListe

    ''' <summary>
    ''' Set to True while the first tick builds the list and reset to False afterwards; it is not
    ''' read in this class.
    ''' </summary>
    Private bolAufbau As Boolean = True
    ''' <summary>
    ''' Holds the single table dtOrdner with one string row per file; it is replaced, not cleared,
    ''' on every reread.
    ''' </summary>
    Private dsOrdner As DataSet
    Private bolGesperrt As Boolean
    Private bolHeadclick As Boolean
    Private strOrg As String
    ''' <summary>
    ''' Set by the first timer tick and cleared by the next Activated event, so the selection reset
    ''' in Activated runs once after loading.
    ''' </summary>
    Private bolFirstTime As Boolean
    ''' <summary>
    ''' Makes the body of timStart_Tick run only once, even if another tick is already queued before
    ''' the timer is stopped.
    ''' </summary>
    Private bolFirstStart As Boolean = True

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.FSVPBIcon
    End Sub
    Private Sub MainUltraToolbarsManager_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainUltraToolbarsManager.ToolClick

        Select Case e.Tool.Key

            Case "frmProtokolleListeMnuBeenden"
                Me.Close()

            Case "mnuProtokolleAktualisieren"

                ' The update dialog opens only when modForm.FormIsLoaded reports no loaded frmInfo
                ' form; otherwise the click does nothing.
                If Not modForm.FormIsLoaded("frmInfo", Me) = True Then
                    Dim aktFrmProtokollUpdate As New frmProtokollUpdate
                    ' The license object is created here with five empty strings rather than
                    ' inside the dialog, so that its Status can still be read after the dialog is
                    ' disposed.
                    Dim aktLizenzPur As New clsLizenzPur("", "", "", "", "")

                    aktFrmProtokollUpdate.aktLizenzPur = aktLizenzPur
                    aktFrmProtokollUpdate.MaximizeBox = False
                    aktFrmProtokollUpdate.MinimizeBox = False
                    aktFrmProtokollUpdate.ShowInTaskbar = True
                    aktFrmProtokollUpdate.ControlBox = False
                    aktFrmProtokollUpdate.StartPosition = FormStartPosition.CenterScreen

                    ' Shown modally, so the status check below runs only after the dialog has
                    ' closed.
                    aktFrmProtokollUpdate.ShowDialog()
                    aktFrmProtokollUpdate.Dispose()

                    ' Status is read from aktLizenzPur, which outlives the disposed dialog. "Update"
                    ' and "Close" (Abbrechen, also after a failed unzip that removed the old files)
                    ' reread the folder.
                    Select Case aktLizenzPur.Status
                        Case "Update", "Close"
                            Me.MakeDatenlesen()
                    End Select
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the table from disk, binds it to the grid and resets the selection, in that order;
    ''' the binding step needs the new table, and the reset reads its row count.
    ''' </summary>
    Public Sub MakeDatenlesen()
        Call Datenlesen()
        Call ListfillOrdnerDaten()
        Call MakePruefbuchDatenSelectionClear()
    End Sub
    Private Sub Datenlesen()
        ' Precondition: dsOrdner must already hold a DataSet, which the first timer tick creates,
        ' because it is disposed here before being replaced.
        dsOrdner.Dispose()
        dsOrdner = New DataSet
        dsOrdner.Tables.Add("dtOrdner")

        dsOrdner.Tables("dtOrdner").Columns.Add("IDDateiname", System.Type.GetType("System.String"))
        dsOrdner.Tables("dtOrdner").Columns.Add("Dateiname", System.Type.GetType("System.String"))
        dsOrdner.Tables("dtOrdner").Columns.Add("Endung", System.Type.GetType("System.String"))
        dsOrdner.Tables("dtOrdner").Columns.Add("Groesse", System.Type.GetType("System.String"))
        dsOrdner.Tables("dtOrdner").Columns.Add("Aenderung", System.Type.GetType("System.String"))
        dsOrdner.Tables("dtOrdner").Columns.Add("Pfad", System.Type.GetType("System.String"))

        Dim aktDatarow As DataRow

        ' The sort set here is set again in ListfillOrdnerDaten before binding, so the order of
        ' rows added below does not matter.
        dsOrdner.Tables("dtOrdner").DefaultView.Sort = "Dateiname, Endung"

        Try
            Dim objNeuVerzeichnis As New System.IO.DirectoryInfo(strSYSDirectoryProtokolle)
            ' GetFiles lists only the files directly in the folder, not subfolders.
            Dim objNeudaten() As System.IO.FileInfo = objNeuVerzeichnis.GetFiles()
            Dim x As System.IO.FileInfo
            Dim strDateiname As String
            Dim strEndung As String

            ' If anything in this loop or the directory read throws, for example because the
            ' folder does not exist, the empty Catch keeps the table as built so far: the columns
            ' plus any rows already added.
            For Each x In objNeudaten
                strDateiname = x.Name
                strEndung = x.Extension
                ' Extension includes its leading dot, so "a.pdf" gives "pdf"; a file without an
                ' extension gets an empty type.
                strEndung = Replace(strEndung, ".", "")

                aktDatarow = dsOrdner.Tables("dtOrdner").NewRow
                aktDatarow.BeginEdit()
                ' A fresh GUID per row and per read, so a key is valid only until the next
                ' MakeDatenlesen; it contains only hex digits and hyphens, which keeps the quoted
                ' Select filter in openPruefbuchDaten well formed.
                aktDatarow.Item("IDDateiname") = System.Guid.NewGuid.ToString
                aktDatarow.Item("Dateiname") = strDateiname
                aktDatarow.Item("Endung") = strEndung

                ' Division is floating point. A 1024-byte file gives exactly 1.0, which is not
                ' greater than 1, so it shows "1 KB", as do empty files. A 1536-byte file gives
                ' 1.5, and CInt rounds half to even, so it shows "2 KB"; 2560 bytes gives 2.5 and
                ' also shows "2 KB".
                If x.Length / 1024 > 1 Then
                    aktDatarow.Item("Groesse") = Format(CInt(x.Length / 1024), "#,##0") & " KB"
                Else
                    aktDatarow.Item("Groesse") = "1" & " KB"
                End If
                ' Stored as text, so any sorting by this column in the grid compares strings in
                ' dd.MM.yyyy order rather than dates.
                aktDatarow.Item("Aenderung") = Format(x.LastWriteTime, "dd.MM.yyyy")
                aktDatarow.Item("Pfad") = x.FullName

                aktDatarow.EndEdit()
                dsOrdner.Tables("dtOrdner").Rows.Add(aktDatarow)
            Next
        Catch excError As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Binds the sorted DefaultView, not the table, so the grid shows rows by name and then type.
    ''' </summary>
    Public Sub ListfillOrdnerDaten()

        dsOrdner.Tables("dtOrdner").DefaultView.Sort = "Dateiname, Endung"
        ' Marks all freshly added rows as unchanged before binding.
        dsOrdner.Tables("dtOrdner").AcceptChanges()

        dgOrdner.DataSource = dsOrdner.Tables("dtOrdner").DefaultView
        With dgOrdner.DisplayLayout.Bands(0)
            .Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
            .Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
            .Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.False
            .Override.WrapHeaderText = Infragistics.Win.DefaultableBoolean.False
            ' Header clicks sort by one or more columns in the grid; the view's own sort still
            ' decides the initial order.
            .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            .Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None

        End With
        With dgOrdner.DisplayLayout.Bands(0).Columns
            ' The key and the full path stay in the row for lookups and copying but are hidden
            ' from the user.
            .Item("IDDateiname").Hidden = True
            .Item("Pfad").Hidden = True

            .Item("Dateiname").Header.Caption = "Name"
            .Item("Dateiname").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Item("Dateiname").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Item("Dateiname").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Item("Dateiname").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Dateiname").PerformAutoResize()

            .Item("Endung").Header.Caption = "Typ"
            .Item("Endung").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Item("Endung").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Item("Endung").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Item("Endung").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Endung").PerformAutoResize()

            .Item("Groesse").Header.Caption = "Größe"
            .Item("Groesse").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Item("Groesse").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Item("Groesse").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Item("Groesse").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Groesse").PerformAutoResize()

            .Item("Aenderung").Header.Caption = "Änderungsdatum"
            .Item("Aenderung").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Item("Aenderung").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Item("Aenderung").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Item("Aenderung").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Aenderung").PerformAutoResize()
        End With
        ' AutoFree row sizing and auto-sizing by visible rows apply to the whole layout, not only
        ' this band.
        dgOrdner.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        dgOrdner.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.VisibleRows
    End Sub

    ''' <summary>
    ''' Clears the active row, cell and every selection, then reapplies the same column layout as
    ''' ListfillOrdnerDaten, so headers and widths are the same after a reread or the first
    ''' activation.
    ''' </summary>
    Private Sub MakePruefbuchDatenSelectionClear()
        dgOrdner.Refresh()
        dgOrdner.ActiveRow = Nothing
        dgOrdner.ActiveCell = Nothing
        dgOrdner.Selected.Rows.Clear()
        dgOrdner.Selected.Cells.Clear()
        dgOrdner.Selected.Columns.Clear()
        With dgOrdner.DisplayLayout.Bands(0).Columns
            .Item("IDDateiname").Hidden = True
            .Item("Pfad").Hidden = True

            .Item("Dateiname").Header.Caption = "Name"
            .Item("Dateiname").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Item("Dateiname").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Item("Dateiname").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Item("Dateiname").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Dateiname").PerformAutoResize()

            .Item("Endung").Header.Caption = "Typ"
            .Item("Endung").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Item("Endung").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Item("Endung").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Item("Endung").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Endung").PerformAutoResize()

            .Item("Groesse").Header.Caption = "Größe"
            .Item("Groesse").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Item("Groesse").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Item("Groesse").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Item("Groesse").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Groesse").PerformAutoResize()

            .Item("Aenderung").Header.Caption = "Änderungsdatum"
            .Item("Aenderung").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Item("Aenderung").Header.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Item("Aenderung").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Item("Aenderung").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
            .Item("Aenderung").PerformAutoResize()
        End With
        ' Counts the table's rows; no filter is set on the view, so this matches the number of
        ' rows the grid shows.
        lblDatensaetze.Text = "Datensätze: " & dsOrdner.Tables("dtOrdner").Rows.Count
        dgOrdner.Refresh()
    End Sub

    Private Sub dgOrdner_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgOrdner.InitializeLayout
        e.Layout.GroupByBox.Hidden = True
        ' Together with the Override settings below, this makes the grid a single-level list that
        ' can't be edited, added to or deleted from; a click selects the whole row.
        e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand

        e.Layout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.MaxSelectedRows = 0
        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect

        e.Layout.Override.RowAlternateAppearance.BackColor = Color.FromArgb(250, 226, 226)
    End Sub

    Private Sub dgOrdner_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles dgOrdner.InitializeRow

    End Sub

    Private Sub BringActiveRowIntoView(ByVal strID As String)

    End Sub

    ''' <summary>
    ''' Selects the ribbon tab that the form's ProtokolleListe tab is attached to, so the parent
    ''' window's ribbon shows this form's tools. If the parent tab is Nothing, nothing changes, and
    ''' any exception, such as a failed tab lookup, is swallowed.
    ''' </summary>
    Public Sub PushRibbonGroup()
        Dim rbtParent As RibbonTab

        Try
            Dim rbtProtokolleListe As RibbonTab = Me.MainUltraToolbarsManager.Ribbon.Tabs("ProtokolleListe")
            rbtParent = rbtProtokolleListe.AttachedParentTab

            If Not IsNothing(rbtParent) Then
                rbtParent.Ribbon.SelectedTab = rbtParent
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmProtokolleListe_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' The selection reset runs only on the first activation after the timer tick has loaded
        ' the data; every activation selects the ribbon tab.
        If bolFirstTime Then
            Call MakePruefbuchDatenSelectionClear()
            bolFirstTime = False
            Call PushRibbonGroup()
        Else
            Call PushRibbonGroup()
        End If
    End Sub

    Private Sub frmProtokolleListe_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frmProtokolleListe_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Loading is left to the timer so the form can finish Load and appear before the folder is
        ' read.
        timStart.Enabled = True
        timStart.Start()
    End Sub

    Private Sub timStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timStart.Tick
        If bolFirstStart Then
            bolFirstStart = False
            timStart.Stop()
            timStart.Enabled = False
            bolFirstTime = True
            bolAufbau = True

            ' Created before MakeDatenlesen, because Datenlesen disposes the existing DataSet as
            ' its first step.
            dsOrdner = New DataSet
            Me.SuspendLayout()
            Try
                ' The main form stays disabled while the list is built; an error is shown in a
                ' message box and the main form is enabled again afterwards in either case.
                aktfrmHaupt.Enabled = False
                Call MakeDatenlesen()
            Catch e1 As Exception
                MsgBox(e1.Message)
            End Try

            Me.Enabled = True
            Me.Refresh()
            Me.ResumeLayout()
            bolAufbau = False
            aktfrmHaupt.Enabled = True
            Me.BringToFront()

            Call PushRibbonGroup()
        End If
    End Sub

    Private Sub frmProtokolleListe_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub

    Private Sub dgOrdner_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dgOrdner.DoubleClickRow
        ' Passes the row's GUID, not its file name, so openPruefbuchDaten finds the row by its
        ' key.
        Call openPruefbuchDaten(e.Row.Cells("IDDateiname").Text)
    End Sub


    Private Sub butEditPruefbuchDaten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEditPruefbuchDaten.Click
        ' Exactly one selected row is required; none or several show the prompt and stop.
        If dgOrdner.Selected.Rows.Count <> 1 Then
            MsgBox("Bitte wählen Sie einen Datensatz aus!", MsgBoxStyle.Information)
            Exit Sub
        End If
        Call openPruefbuchDaten(dgOrdner.Selected.Rows.Item(0).Cells("IDDateiname").Text)
    End Sub

    Private Sub butProtokolleKomplett_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butProtokolleKomplett.Click
        Dim objAktFolderBrowserDialog As New System.Windows.Forms.FolderBrowserDialog
        Dim aktDatarow As DataRow

        objAktFolderBrowserDialog.ShowNewFolderButton = False
        objAktFolderBrowserDialog.Description = "Wohin soll das Protokoll gespeichert werden?"

        If objAktFolderBrowserDialog.ShowDialog() = DialogResult.OK Then
            ' Copies every file in the table into the chosen folder under its original name. A
            ' file whose name already exists there is skipped rather than overwritten, and the
            ' closing message appears whether or not any were skipped. A failing File.Copy is not
            ' caught here.
            For Each aktDatarow In dsOrdner.Tables("dtOrdner").Rows
                If System.IO.File.Exists(System.IO.Path.Combine(objAktFolderBrowserDialog.SelectedPath, aktDatarow("Dateiname").ToString)) Then
                    Continue For
                Else
                    System.IO.File.Copy(aktDatarow("Pfad").ToString, System.IO.Path.Combine(objAktFolderBrowserDialog.SelectedPath, aktDatarow("Dateiname").ToString))
                End If
            Next
            MessageBox.Show("Alle Protokolle wurden in das ausgewählte Verzeichnis kopiert.", "Protokolle kopieren", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub openPruefbuchDaten(ByVal strID As String)
        ' When no row matches, for example with a key from before the last reread, the method does
        ' nothing.
        Dim aktDataRowFind() As DataRow = dsOrdner.Tables("dtOrdner").Select("IDDateiname='" & strID & "'")
        If aktDataRowFind.Length > 0 Then
            Dim aktDataRow As DataRow = aktDataRowFind(0)
            Dim objAktFolderBrowserDialog As New System.Windows.Forms.FolderBrowserDialog

            objAktFolderBrowserDialog.ShowNewFolderButton = False
            objAktFolderBrowserDialog.Description = "Wohin soll das Protokoll gespeichert werden?"

            If objAktFolderBrowserDialog.ShowDialog() = DialogResult.OK Then
                ' An existing file with the same name in the target blocks the copy instead of
                ' being overwritten.
                If System.IO.File.Exists(System.IO.Path.Combine(objAktFolderBrowserDialog.SelectedPath, aktDataRow("Dateiname").ToString)) Then
                    MessageBox.Show("Das Protokoll ist in dem ausgewählten Ordner bereits vorhanden und kann daher nicht kopiert werden.", "Protokolle", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    System.IO.File.Copy(aktDataRow("Pfad").ToString, System.IO.Path.Combine(objAktFolderBrowserDialog.SelectedPath, aktDataRow("Dateiname").ToString))
                    ' The copy is checked on disk before DateiOeffnen is given the copied path, so
                    ' the file opened is the one in the chosen folder, not the one in the protocol
                    ' folder.
                    If System.IO.File.Exists(System.IO.Path.Combine(objAktFolderBrowserDialog.SelectedPath, aktDataRow("Dateiname").ToString)) Then
                        DateiOeffnen(System.IO.Path.Combine(objAktFolderBrowserDialog.SelectedPath, aktDataRow("Dateiname").ToString))
                    Else
                        MessageBox.Show("Das Protokoll konnte nicht kopiert werden.", "Protokolle", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Looks up an instance property of this form by name, public or not and ignoring case. It
    ''' returns the property's value only if that value is a Control, and otherwise returns Nothing.
    ''' Controls generated as WithEvents members are properties in VB, so they can be found this
    ''' way. Two properties whose names differ only in case would make GetProperty throw an
    ''' AmbiguousMatchException.
    ''' </summary>
    Public Overridable Function FindControl(ByVal Name As String) As Control
        Dim FrmProperty As System.Reflection.PropertyInfo

        FrmProperty = Me.GetType.GetProperty(Name, Reflection.BindingFlags.Instance Or _
                Reflection.BindingFlags.NonPublic Or _
                Reflection.BindingFlags.Public Or _
                Reflection.BindingFlags.IgnoreCase)

        If Not (FrmProperty Is Nothing) Then
            Dim FrmField As Object = FrmProperty.GetValue(Me, Nothing)
            If TypeOf (FrmField) Is Control Then
                Return CType(FrmField, Control)
            End If
        End If

        Return Nothing
    End Function
End Class
