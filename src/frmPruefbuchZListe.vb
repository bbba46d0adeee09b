' Lists the staPruefbuchZ rows whose nAktiv is null or zero in a read-only grid, and lets the user
' create, open or delete them from ribbon tools or by double-clicking a row. Loading waits for the
' timStart timer. Its first tick disables aktfrmHaupt, builds the list through ListFill, clears
' the selection and selects the ribbon tab. ListFill reads the rows over a short-lived OleDb
' connection and adds a Pruefbuch column, filled from matching rows of dtPruefbuch. openPruefbuchZ
' brings forward a frmPruefbuchZEingabe already open for the same ID or creates a new MDI child,
' and deleteSammlung removes the detail rows and then the main row before reloading the list.
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Math

Public Class frmPruefbuchZListe

    ''' <summary>
    ''' ListFill and deleteSammlung each assign a new connection here, then open, use and dispose
    ''' it, so no connection stays open between calls.
    ''' </summary>
    Private myConnUserData As OleDbConnection

    ''' <summary>
    ''' Set to False once the first timer tick has finished building the form.
    ''' </summary>
    Private bolAufbau As Boolean = True
    Private bolHeadclick As Boolean

    ''' <summary>
    ''' Makes the startup work in timStart_Tick run only once.
    ''' </summary>
    Private bolFirstStart As Boolean = True
    ''' <summary>
    ''' Replaced by each ListFill call; the grid is bound to the DefaultView of its staPruefbuchZ
    ''' table.
    ''' </summary>
    Private dsListFill As DataSet
    '====================================================================================================================
    Private Sub MainUltraToolbarsManager_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainUltraToolbarsManager.ToolClick
        ' Tool keys that match no case, including mnuDokumentLoeschen, do nothing.
        Select Case e.Tool.Key
            Case "frmPruefbuchZListeMnuPruefbuchZErstellen"
                openPruefbuchZ("", "")

            Case "frmPruefbuchZListeMnuPruefbuchZBearbeiten"
                ' Exactly one selected row is required; the layout caps selection at one row, so
                ' the message shows when nothing is selected.
                If dgPruefbuchZ.Selected.Rows.Count <> 1 Then
                    MsgBox("Bitte wählen Sie eine Sammlung aus!", MsgBoxStyle.Information)
                Else
                    ' The Bezeichnung text becomes the caption of the edit window.
                    openPruefbuchZ(dgPruefbuchZ.Selected.Rows(0).Cells("IDPruefbuchZ").Text, dgPruefbuchZ.Selected.Rows(0).Cells("Bezeichnung").Text)
                End If

            Case "frmPruefbuchZListeMnuPruefbuchZLoeschen"
                If dgPruefbuchZ.Selected.Rows.Count <> 1 Then
                    MsgBox("Bitte wählen Sie eine Sammlung aus!", MsgBoxStyle.Information)
                Else
                    ' deleteSammlung asks for confirmation itself before deleting anything.
                    deleteSammlung(dgPruefbuchZ.Selected.Rows(0).Cells("IDPruefbuchZ").Text)
                End If

            Case "mnuDokumentLoeschen"

            Case "frmPruefbuchZListeMnuBeenden"
                Me.Close()

            Case Else


        End Select
    End Sub
    '====================================================================================
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = My.Resources.FSVPBIcon
    End Sub
    '====================================================================================================================
    Public Sub PushRibbonGroup()
        Try
            Dim tabT As Infragistics.Win.UltraWinToolbars.RibbonTab

            ' Selects the AttachedParentTab of the tab keyed "PruefbuchZusatz"; if there is none,
            ' nothing changes, and any error, such as a missing key, is swallowed.
            tabT = Me.MainUltraToolbarsManager.Ribbon.Tabs("PruefbuchZusatz")
            tabT = tabT.AttachedParentTab

            If Not IsNothing(tabT) Then
                tabT.Ribbon.SelectedTab = tabT
            End If

        Catch ex As Exception

        End Try
    End Sub
    '====================================================================================================================
    Private Sub frmPruefbuchZListe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The data load runs on a later timer tick rather than inside the Load handler.
        timStart.Enabled = True
        timStart.Start()
    End Sub
    '==========================================================================================================================================
    Private Sub timStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timStart.Tick
        If bolFirstStart Then

            ' The flag is cleared and the timer stopped before any work, so a later tick does
            ' nothing.
            bolFirstStart = False
            timStart.Stop()
            timStart.Enabled = False
            Me.SuspendLayout()

            Try
                ' The main form stays disabled while loading; the Catch only shows the message, so
                ' it is re-enabled even when ListFill throws.
                aktfrmHaupt.Enabled = False
                dsListFill = New DataSet

                ListFill()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Me.Enabled = True
            Me.Refresh()
            Me.ResumeLayout()

            ' No row is preselected, so editing or deleting needs an explicit choice by the user.
            MakePruefbuchZSelectionClear()

            bolAufbau = False
            aktfrmHaupt.Enabled = True
            Me.BringToFront()
            PushRibbonGroup()
        End If
    End Sub
    '====================================================================================================================
    Public Sub ListFill()

        Try
            ' If the connection cannot open, a message is shown and the existing DataSet and grid
            ' stay unchanged.
            myConnUserData = New OleDbConnection(strConnectionUserRead)
            myConnUserData.Open()

        Catch ex As Exception
            myConnUserData.Dispose()
            MsgBox(ex.Message)
            Exit Sub
        End Try

        Dim strSql As String
        Dim strFilter As String = ""

        dsListFill.Dispose()
        dsListFill = New DataSet

        strSql = "SELECT IDPruefbuchZ, IDPruefbuch, Bezeichnung"
        strSql = strSql & " FROM staPruefbuchZ"
        strSql = strSql & " WHERE (nAktiv IS NULL OR nAktiv = 0)"
        strSql = strSql & " ORDER BY Bezeichnung"

        Dim da As New System.Data.OleDb.OleDbDataAdapter(strSql, myConnUserData)
        Try
            ' Finally closes the connection even when Fill throws; the exception then goes on to
            ' the caller.
            da.Fill(dsListFill, "staPruefbuchZ")
        Finally
            myConnUserData.Close()
            myConnUserData.Dispose()
        End Try

        Dim drPruefbuchZ As DataRow
        Dim drPruefbuchTemp As DataRow()
        Dim drPruefbuchSingle As DataRow

        ' This column exists only on the client side and is filled below, not by the query.
        dsListFill.Tables("staPruefbuchZ").Columns.Add("Pruefbuch", Type.GetType("System.String"))

        For Each drPruefbuchZ In dsListFill.Tables("staPruefbuchZ").Rows
            ' Rows with an empty IDPruefbuch keep a null Pruefbuch. For example, IDPruefbuch 7
            ' builds the filter IDPruefbuch='7', and the Bezeichnung of the first match is copied;
            ' with no match the value stays null.
            If drPruefbuchZ("IDPruefbuch").ToString <> "" Then
                drPruefbuchTemp = dtPruefbuch.Select("IDPruefbuch='" & drPruefbuchZ("IDPruefbuch") & "'")
                If drPruefbuchTemp.Length > 0 Then
                    drPruefbuchSingle = drPruefbuchTemp(0)
                    drPruefbuchZ("Pruefbuch") = drPruefbuchSingle("Bezeichnung")
                End If
            End If
        Next

        ' Accepting the changes marks the filled Pruefbuch values as unchanged rather than as
        ' pending edits.
        dsListFill.Tables("staPruefbuchZ").AcceptChanges()

        ' The view sorts by Bezeichnung and then by Pruefbuch, which also orders rows with the
        ' same Bezeichnung.
        dsListFill.Tables("staPruefbuchZ").DefaultView.Sort = ("Bezeichnung, Pruefbuch")
        dgPruefbuchZ.DataSource = dsListFill.Tables("staPruefbuchZ").DefaultView
        dsListFill.Tables("staPruefbuchZ").DefaultView.ApplyDefaultSort = True
    End Sub
    '====================================================================================================================
    Public Sub BringActiveRowIntoView(ByVal strID As String)
        ' Clears all selection, then activates, selects and scrolls to the first top-level row
        ' whose IDPruefbuchZ equals strID; with no match nothing is selected, and errors are
        ' swallowed.
        Try
            Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow

            Me.dgPruefbuchZ.ActiveRow = Nothing
            Me.dgPruefbuchZ.ActiveCell = Nothing
            Me.dgPruefbuchZ.Selected.Rows.Clear()
            Me.dgPruefbuchZ.Selected.Cells.Clear()
            Me.dgPruefbuchZ.Selected.Columns.Clear()

            For c As Long = 0 To dgPruefbuchZ.Rows.Count - 1
                row = dgPruefbuchZ.Rows(CInt(c))
                If row.Cells("IDPruefbuchZ").Value.ToString = strID Then
                    dgPruefbuchZ.ActiveRow = row
                    dgPruefbuchZ.Selected.Rows.Add(row)
                    dgPruefbuchZ.ActiveRowScrollRegion.ScrollRowIntoView(row)
                    Exit For
                End If
            Next
            dgPruefbuchZ.Refresh()

        Catch ex As Exception
        End Try
    End Sub


    Private Sub dgPruefbuchZ_InitializeLayout(sender As Object, e As InitializeLayoutEventArgs) Handles dgPruefbuchZ.InitializeLayout
        ' Single band, no add, delete or edit, and row selection on click with at most one
        ' selected row.
        e.Layout.ViewStyle = ViewStyle.SingleBand

        e.Layout.Override.AllowAddNew = AllowAddNew.No
        e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.MaxSelectedRows = 1
        e.Layout.Override.CellClickAction = CellClickAction.RowSelect
        e.Layout.Override.HotTrackRowCellAppearance.BackColor = System.Drawing.Color.FromArgb(153, 3, 19)

        ' These column keys must exist in the bound table; Pruefbuch does only because ListFill
        ' adds it.
        e.Layout.Bands(0).Columns("IDPruefbuchZ").Hidden = True
        e.Layout.Bands(0).Columns("IDPruefbuch").Hidden = True

        e.Layout.Bands(0).Columns("Bezeichnung").Header.Caption = "Bezeichnung"
        e.Layout.Bands(0).Columns("Pruefbuch").Header.Caption = "Prüfbuch"

        e.Layout.Bands(0).Columns("Bezeichnung").Width = 400
        e.Layout.Bands(0).Columns("Pruefbuch").Width = 400

    End Sub

    Private Sub MakePruefbuchZSelectionClear()
        ' The grid is refreshed both before and after the active row, active cell and selections
        ' are cleared.
        dgPruefbuchZ.Refresh()
        dgPruefbuchZ.ActiveRow = Nothing
        dgPruefbuchZ.ActiveCell = Nothing
        dgPruefbuchZ.Selected.Rows.Clear()
        dgPruefbuchZ.Selected.Cells.Clear()
        dgPruefbuchZ.Selected.Columns.Clear()
        dgPruefbuchZ.Refresh()
    End Sub

    Private Sub dgPruefbuchZ_DoubleClickRow(sender As Object, e As DoubleClickRowEventArgs) Handles dgPruefbuchZ.DoubleClickRow
        ' A double-click does the same as the edit tool, for the clicked row.
        openPruefbuchZ(e.Row.Cells("IDPruefbuchZ").Text, e.Row.Cells("Bezeichnung").Text)
    End Sub

    Private Sub openPruefbuchZ(strID As String, strTitel As String)

        MakePruefbuchZSelectionClear()

        ' Only existing IDs are checked against open forms: a frmPruefbuchZEingabe whose
        ' aktSTRIDPruefbuchZ equals strID is brought forward instead of opening a second copy.
        If strID <> "" Then
            For Each CHILD As Form In System.Windows.Forms.Application.OpenForms
                If CHILD.Name = "frmPruefbuchZEingabe" Then
                    Dim Eingabe As frmPruefbuchZEingabe = CHILD
                    If Eingabe.aktSTRIDPruefbuchZ = strID Then
                        CHILD.BringToFront()
                        CHILD.Select()
                        ' The cursor is reset on the parent form before returning early.
                        Me.ParentForm.Cursor = System.Windows.Forms.Cursors.Default

                        Exit Sub
                    End If
                End If
            Next
        End If

        ' aktINTArt is 2 when an existing ID is opened and 1 for a new entry; a new entry keeps
        ' the form's own caption because strTitel is empty.
        Dim NewMDIChild As New frmPruefbuchZEingabe
        If strID <> "" Then
            NewMDIChild.aktINTArt = 2
            NewMDIChild.aktSTRIDPruefbuchZ = strID
        Else
            NewMDIChild.aktINTArt = 1
        End If
        NewMDIChild.MdiParent = aktfrmHaupt
        If strTitel <> "" Then
            NewMDIChild.Text = strTitel
        End If
        NewMDIChild.Show()

    End Sub

    Private Sub deleteSammlung(strID As String)
        ' Only a Yes answer deletes anything; otherwise nothing happens.
        If MsgBox("Wollen Sie das ausgewählte Sammlung löschen?", MsgBoxStyle.YesNo) = vbYes Then
            Try
                myConnUserData = New OleDbConnection(strConnectionUserWrite)
                myConnUserData.Open()

            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try

            ' Rows in staPruefbuchZDaten for this ID go first, then the staPruefbuchZ row; both
            ' share one Try, so an error in the first delete skips the second.
            Try
                Dim strSql As String = "DELETE FROM staPruefbuchZDaten WHERE IDPruefbuchZ= ?"
                Dim myCmd As New OleDbCommand(strSql, myConnUserData)
                ' OleDb binds by position to the ? placeholder; the parameter name is not used for
                ' matching.
                myCmd.Parameters.AddWithValue("@IDPruefbuchZ", strID)

                myCmd.ExecuteNonQuery()
                myCmd.Dispose()

                strSql = "DELETE FROM staPruefbuchZ WHERE IDPruefbuchZ= ?"
                myCmd = New OleDbCommand(strSql, myConnUserData)
                myCmd.Parameters.AddWithValue("@IDPruefbuchZ", strID)

                myCmd.ExecuteNonQuery()
                myCmd.Dispose()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            ' The connection is closed whether or not the deletes succeeded.
            myConnUserData.Close()
            myConnUserData.Dispose()

            ' The list is then reloaded and the selection cleared, so the grid shows the state
            ' after the delete.
            MakeStart()
            ListFill()
            MakePruefbuchZSelectionClear()
        End If

    End Sub

End Class
