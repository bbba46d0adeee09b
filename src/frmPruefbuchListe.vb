''' <summary>
''' Read-only list of the active standard Prüfbücher held in dtPruefbuch (loaded by MakeStart).
''' A book opens in frmPruefbuchEingabe as an MDI child.
''' </summary>
Public Class frmPruefbuchListe
    '====================================================================================================================
    Private Sub MainUltraToolbarsManager_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainUltraToolbarsManager.ToolClick
        ' The keys must match the tool keys on this form's ribbon.
        Select Case e.Tool.Key
            Case "frmPruefbuchListeMnuPruefbuchAnzeigen"
                ' MaxSelectedRows is 1, so in practice this branch is the case of no selected row.
                If dgPruefbuch.Selected.Rows.Count <> 1 Then
                    MsgBox("Bitte wählen Sie ein Prüfbuch aus!", MsgBoxStyle.Information)
                Else
                    ' The ID selects the book to open, and the Bezeichnung text becomes the new
                    ' window's title.
                    openPruefbuch(dgPruefbuch.Selected.Rows(0).Cells("IDPruefbuch").Text, dgPruefbuch.Selected.Rows(0).Cells("Bezeichnung").Text)
                End If

            Case "frmPruefbuchListeMnuBeenden"
                Me.Close()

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
        ' Within this form it runs only from Load, not on every activation as in
        ' frmPruefbuchEingabe. Any exception, such as a missing tab key, is swallowed and leaves
        ' the ribbon as it is.
        Try
            Dim tabT As Infragistics.Win.UltraWinToolbars.RibbonTab

            tabT = Me.MainUltraToolbarsManager.Ribbon.Tabs("PruefbuchStandard")
            ' With the ribbon merged into the MDI parent, the attached parent tab is selected there.
            tabT = tabT.AttachedParentTab

            If Not IsNothing(tabT) Then
                tabT.Ribbon.SelectedTab = tabT
            End If

        Catch ex As Exception

        End Try
    End Sub
    '====================================================================================================================
    Private Sub frmPruefbuchListe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list is bound before the selection is cleared, so no row starts selected; the ribbon
        ' tab is selected last.
        ListFill()
        MakePruefbuchSelectionClear()
        PushRibbonGroup()
    End Sub
    '====================================================================================================================
    Private Sub ListFill()
        ' Binds to the shared dtPruefbuch as it stands; nothing reloads it here.
        dgPruefbuch.DataSource = dtPruefbuch.DefaultView
    End Sub

    Private Sub dgPruefbuch_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgPruefbuch.InitializeLayout
        e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand

        ' The grid is read-only.
        e.Layout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        ' There are no row selectors; a click selects the whole row, and at most one row at a
        ' time.
        e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.MaxSelectedRows = 1
        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        e.Layout.Override.HotTrackRowCellAppearance.BackColor = System.Drawing.Color.FromArgb(153, 3, 19)

        ' These column keys must exist in dtPruefbuch.
        e.Layout.Bands(0).Columns("IDPruefbuch").Hidden = True
        e.Layout.Bands(0).Columns("ONLVSchemaNamespaceUri").Hidden = True

        e.Layout.Bands(0).Columns("Bezeichnung").Header.Caption = "Bezeichnung"
        e.Layout.Bands(0).Columns("GueltigAb").Header.Caption = "Gültig ab"
        e.Layout.Bands(0).Columns("GueltigBis").Header.Caption = "Gültig bis"

        e.Layout.Bands(0).Columns("Bezeichnung").Width = 400
        e.Layout.Bands(0).Columns("GueltigAb").Width = 120
        e.Layout.Bands(0).Columns("GueltigBis").Width = 120
    End Sub

    ''' <summary>
    ''' The same clearing as in frmPruefbuchEingabe, but without a record count.
    ''' </summary>
    Private Sub MakePruefbuchSelectionClear()
        dgPruefbuch.Refresh()
        dgPruefbuch.ActiveRow = Nothing
        dgPruefbuch.ActiveCell = Nothing
        dgPruefbuch.Selected.Rows.Clear()
        dgPruefbuch.Selected.Cells.Clear()
        dgPruefbuch.Selected.Columns.Clear()
        dgPruefbuch.Refresh()
    End Sub

    Private Sub dgPruefbuch_DoubleClickRow(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dgPruefbuch.DoubleClickRow
        openPruefbuch(e.Row.Cells("IDPruefbuch").Text, e.Row.Cells("Bezeichnung").Text)
    End Sub

    Private Sub openPruefbuch(strID As String, strTitel As String)

        ' The selection is cleared first, so the list is left with nothing selected whether an
        ' open window is reused or a new one is created.
        MakePruefbuchSelectionClear()

        ' A window already open for the same book is brought forward instead of opening a second one.
        For Each CHILD As Form In System.Windows.Forms.Application.OpenForms
            ' Matches first on the form's Name and then on its book ID. Opening book A twice
            ' brings the first window forward, while book B gets a new window.
            If CHILD.Name = "frmPruefbuchEingabe" Then
                Dim Eingabe As frmPruefbuchEingabe = CHILD
                If Eingabe.aktSTRIDPruefbuch = strID Then
                    CHILD.BringToFront()
                    CHILD.Select()
                    Exit Sub
                End If
            End If
        Next

        Dim NewMDIChild As New frmPruefbuchEingabe
        ' The ID is set before Show, since Show runs the child's Load, which fetches the book by
        ' that ID. aktfrmHaupt must be an MDI container for MdiParent to be accepted.
        NewMDIChild.aktSTRIDPruefbuch = strID
        NewMDIChild.MdiParent = aktfrmHaupt
        NewMDIChild.Text = strTitel
        NewMDIChild.Show()

    End Sub

End Class
