' Stand-in for Infragistics.Win.UltraWinGrid (UltraGrid and its layout/band/column/row/cell model): a Panel holding
' an unbound DataGridView filled from the bound DataView, plus a filter row of text boxes named by column key (own code).
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinGrid

    ''' <summary>
    ''' Imitates the UltraWinGrid object model on top of a Panel that holds a plain DataGridView
    ''' and, docked above it, a strip of filter text boxes. Setting DataSource to a DataView or
    ''' DataTable rebuilds one grid column and one filter box per data column and raises
    ''' InitializeLayout; it then copies every view row into the DataGridView and raises
    ''' InitializeRow once per row. UltraGridRow, UltraGridCell and the selection wrappers read and
    ''' write through the bound DataRowView and the DataGridView by row index, so a row's Index must
    ''' equal its position in the view. Changes to the view mark the rows dirty, and EnsureRows
    ''' rebuilds them on next access. Layout, band and column settings call ApplyOverride whenever a
    ''' setting the grid acts on changes, and ApplyOverride maps those settings onto DataGridView
    ''' modes and styles.
    ''' </summary>
    Public Interface IFilterUIProvider
    End Interface

    Public Enum Activation
        AllowEdit
        NoEdit
    End Enum

    Public Enum AllowAddNew
        [Default]
        No
    End Enum

    Public Enum AllowColMoving
        [Default]
        NotAllowed
    End Enum

    Public Enum AllowColSwapping
        [Default]
        NotAllowed
    End Enum

    Public Enum CellClickAction
        [Default]
        Edit
        RowSelect
    End Enum

    Public Enum ColumnAutoSizeMode
        [Default]
        VisibleRows
    End Enum

    Public Enum FilterClearButtonLocation
        [Default]
        RowAndCell
    End Enum

    Public Enum FilterEvaluationTrigger
        [Default]
        OnLeaveCell
    End Enum

    Public Enum FilterOperandStyle
        [Default]
        DropDownList
    End Enum

    Public Enum FilterOperatorDefaultValue
        [Default]
        Contains
    End Enum

    Public Enum FilterOperatorDropDownItems
        [Default]
        All
    End Enum

    Public Enum FilterOperatorLocation
        [Default]
        Hidden
    End Enum

    Public Enum FilterUIType
        [Default]
        FilterRow
    End Enum

    Public Enum FixedHeaderIndicator
        [Default]
        None
    End Enum

    Public Enum HeaderClickAction
        [Default]
        [Select]
        SortMulti
    End Enum

    Public Enum RowConnectorStyle
        [Default]
        Solid
    End Enum

    Public Enum RowSizing
        [Default]
        AutoFree
    End Enum

    Public Enum ScrollBounds
        [Default]
        ScrollToFill
    End Enum

    Public Enum ScrollStyle
        [Default]
        Immediate
    End Enum

    Public Enum SelectType
        [Default]
        None
    End Enum

    Public Enum ViewStyle
        [Default]
        SingleBand
    End Enum

    Public Delegate Sub InitializeLayoutEventHandler(sender As Object, e As InitializeLayoutEventArgs)
    Public Delegate Sub InitializeRowEventHandler(sender As Object, e As InitializeRowEventArgs)
    Public Delegate Sub DoubleClickRowEventHandler(sender As Object, e As DoubleClickRowEventArgs)
    Public Delegate Sub CellEventHandler(sender As Object, e As CellEventArgs)
    Public Delegate Sub AfterRowFilterChangedEventHandler(sender As Object, e As AfterRowFilterChangedEventArgs)

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs

        Private ReadOnly _layout As UltraGridLayout

        Friend Sub New(layout As UltraGridLayout)
            _layout = layout
        End Sub

        Public ReadOnly Property Layout As UltraGridLayout
            Get
                Return _layout
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries no row in this stub, and BuildRows raises InitializeRow once per row with nothing to
    ''' tell the calls apart. The library's InitializeRowEventArgs exposes the Row being
    ''' initialized.
    ''' </summary>
    Public Class InitializeRowEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' Empty in this stub, so AfterCellUpdate handlers cannot tell which cell changed, whereas the
    ''' library's CellEventArgs carries the Cell.
    ''' </summary>
    Public Class CellEventArgs
        Inherits EventArgs
    End Class

    Public Class AfterRowFilterChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class DoubleClickRowEventArgs
        Inherits EventArgs

        Private ReadOnly _row As UltraGridRow

        Friend Sub New(row As UltraGridRow)
            _row = row
        End Sub

        Public ReadOnly Property Row As UltraGridRow
            Get
                Return _row
            End Get
        End Property
    End Class

    Public Class Resources
        Private Shared ReadOnly _customizer As New Infragistics.Shared.ResourceCustomizer()

        Public Shared ReadOnly Property Customizer As Infragistics.Shared.ResourceCustomizer
            Get
                Return _customizer
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The grid. DataSource = DataView builds one column per DataColumn, raises InitializeLayout, then one row per
    ''' DataRowView (Rows(i) is view(i)) and InitializeRow. Edits write through to the DataRow; changes of the view
    ''' rebuild the rows. The filter row (shown while AllowRowFiltering is True) holds a TextBox per column, named by
    ''' the column key; a row is filtered out unless, for every non-empty box, its cell text contains the box text
    ''' (case-insensitive). Filters apply whether or not the row is shown.
    ''' </summary>
    Public Class UltraGrid
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _dgv As New DataGridView()
        Private ReadOnly _filterBar As New Panel()
        Private ReadOnly _layout As UltraGridLayout
        Private ReadOnly _rows As RowsCollection
        Private ReadOnly _selected As Selected
        Private ReadOnly _scrollRegion As RowScrollRegion
        Private _dataSource As Object
        Private _view As DataView
        Private _syncing As Boolean
        Private _writing As Boolean
        Private _dirty As Boolean
        Private _filterOn As Boolean

        Public Event InitializeLayout As InitializeLayoutEventHandler
        Public Event InitializeRow As InitializeRowEventHandler
        Public Event DoubleClickRow As DoubleClickRowEventHandler
        Public Event AfterCellUpdate As CellEventHandler
        Public Event AfterEnterEditMode As EventHandler
        Public Event AfterRowFilterChanged As AfterRowFilterChangedEventHandler

        Public Sub New()
            _layout = New UltraGridLayout(Me)
            _rows = New RowsCollection(Me)
            _selected = New Selected(Me)
            _scrollRegion = New RowScrollRegion(Me)
            _dgv.Name = "DataGridView"
            _dgv.Dock = DockStyle.Fill
            _dgv.AllowUserToAddRows = False
            _dgv.AllowUserToDeleteRows = False
            _dgv.AllowUserToOrderColumns = False
            _dgv.ReadOnly = False
            _dgv.BackgroundColor = SystemColors.Window
            _filterBar.Name = "FilterRow"
            _filterBar.Dock = DockStyle.Top
            _filterBar.Height = 22
            _filterBar.Visible = False
            Controls.Add(_dgv)
            Controls.Add(_filterBar)
            AddHandler _dgv.CellDoubleClick, AddressOf OnGridDoubleClick
            AddHandler _dgv.CellValueChanged, AddressOf OnGridValueChanged
            AddHandler _dgv.CurrentCellDirtyStateChanged, AddressOf OnGridDirty
            AddHandler _dgv.CellBeginEdit, Sub(s, e) RaiseEvent AfterEnterEditMode(Me, EventArgs.Empty)
            AddHandler _dgv.DataError, Sub(s, e) e.ThrowException = False
            AddHandler _dgv.CellFormatting, AddressOf OnGridFormatting
            AddHandler _dgv.ColumnWidthChanged, Sub(s, e) LayoutFilterBar()
            AddHandler _dgv.ColumnDisplayIndexChanged, Sub(s, e) LayoutFilterBar()
            AddHandler _dgv.RowHeadersWidthChanged, Sub(s, e) LayoutFilterBar()
            AddHandler _dgv.Scroll, Sub(s, e) LayoutFilterBar()
            AddHandler _dgv.SizeChanged, Sub(s, e) LayoutFilterBar()
            ApplyOverride()
        End Sub

        Friend ReadOnly Property GridView As DataGridView
            Get
                Return _dgv
            End Get
        End Property

        Friend ReadOnly Property View As DataView
            Get
                Return _view
            End Get
        End Property

        Public ReadOnly Property DisplayLayout As UltraGridLayout
            Get
                Return _layout
            End Get
        End Property

        Public ReadOnly Property Rows As RowsCollection
            Get
                EnsureRows()
                Return _rows
            End Get
        End Property

        Public ReadOnly Property Selected As Selected
            Get
                EnsureRows()
                Return _selected
            End Get
        End Property

        Public ReadOnly Property ActiveRowScrollRegion As RowScrollRegion
            Get
                Return _scrollRegion
            End Get
        End Property

        ''' <summary>
        ''' Only a DataView, or a DataTable through its DefaultView, is bound here. Any other
        ''' source, such as a DataSet or a list, leaves the grid with no columns or rows, while the
        ''' library binds those sources as well.
        ''' </summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                If _view IsNot Nothing Then RemoveHandler _view.ListChanged, AddressOf OnListChanged
                _dataSource = value
                _view = TryCast(value, DataView)
                If _view Is Nothing AndAlso TypeOf value Is DataTable Then _view = DirectCast(value, DataTable).DefaultView
                If _view IsNot Nothing Then AddHandler _view.ListChanged, AddressOf OnListChanged
                Rebind()
            End Set
        End Property

        Public Property ActiveRow As UltraGridRow
            Get
                EnsureRows()
                If _dgv.CurrentCell Is Nothing Then Return Nothing
                Return _rows(_dgv.CurrentCell.RowIndex)
            End Get
            Set(value As UltraGridRow)
                EnsureRows()
                Try
                    If value Is Nothing Then
                        _dgv.CurrentCell = Nothing
                    ElseIf value.Grid Is Me AndAlso value.Index < _dgv.Rows.Count AndAlso _dgv.Rows(value.Index).Visible Then
                        For Each c As DataGridViewColumn In _dgv.Columns
                            If c.Visible Then
                                _dgv.CurrentCell = _dgv.Rows(value.Index).Cells(c.Index)
                                Exit For
                            End If
                        Next
                    End If
                Catch ex As InvalidOperationException
                End Try
            End Set
        End Property

        Public Property ActiveCell As UltraGridCell
            Get
                EnsureRows()
                Dim c As DataGridViewCell = _dgv.CurrentCell
                If c Is Nothing Then Return Nothing
                Return _rows(c.RowIndex).Cells(_dgv.Columns(c.ColumnIndex).Name)
            End Get
            Set(value As UltraGridCell)
                EnsureRows()
                Try
                    If value Is Nothing Then
                        _dgv.CurrentCell = Nothing
                    Else
                        _dgv.CurrentCell = _dgv.Rows(value.Row.Index).Cells(value.Column.GridColumn.Index)
                    End If
                Catch ex As InvalidOperationException
                End Try
            End Set
        End Property

        Public Overrides Sub Refresh()
            EnsureRows()
            MyBase.Refresh()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            EnsureRows()
        End Sub

        ' ---- building ----

        Private Sub Rebind()
            _syncing = True
            Try
                _dgv.CurrentCell = Nothing
                _dgv.Rows.Clear()
                _dgv.Columns.Clear()
                _filterBar.Controls.Clear()
                Dim band As UltraGridBand = _layout.Bands(0)
                band.Columns.List.Clear()
                If _view IsNot Nothing Then
                    For Each dc As DataColumn In _view.Table.Columns
                        Dim gc As DataGridViewColumn
                        If dc.DataType Is GetType(Boolean) Then
                            gc = New DataGridViewCheckBoxColumn()
                        Else
                            gc = New DataGridViewTextBoxColumn()
                        End If
                        gc.Name = dc.ColumnName
                        gc.HeaderText = dc.ColumnName
                        ' Columns never sort in this stub, whatever HeaderClickAction says. In the
                        ' library, a HeaderClickAction of SortMulti sorts the rows when the user
                        ' clicks column headers.
                        gc.SortMode = DataGridViewColumnSortMode.NotSortable
                        gc.ValueType = If(dc.DataType.IsPrimitive OrElse dc.DataType Is GetType(String) OrElse dc.DataType Is GetType(Decimal) OrElse dc.DataType Is GetType(DateTime), dc.DataType, GetType(Object))
                        _dgv.Columns.Add(gc)
                        band.Columns.List.Add(New UltraGridColumn(Me, dc.ColumnName, gc))
                        Dim tb As New TextBox()
                        tb.Name = dc.ColumnName
                        tb.Text = band.ColumnFilters.GetText(dc.ColumnName)
                        AddHandler tb.TextChanged, AddressOf OnFilterTextChanged
                        _filterBar.Controls.Add(tb)
                    Next
                End If
            Finally
                _syncing = False
            End Try
            If _view IsNot Nothing Then RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(_layout))
            BuildRows()
            ApplyOverride()
        End Sub

        Private Sub BuildRows()
            _dirty = False
            _syncing = True
            Dim list As New List(Of UltraGridRow)
            Try
                _dgv.CurrentCell = Nothing
                _dgv.Rows.Clear()
                If _view IsNot Nothing Then
                    Dim n As Integer = _view.Table.Columns.Count
                    Dim gridRows As New List(Of DataGridViewRow)
                    For i As Integer = 0 To _view.Count - 1
                        Dim drv As DataRowView = _view(i)
                        Dim values(n - 1) As Object
                        For j As Integer = 0 To n - 1
                            values(j) = drv(j)
                        Next
                        Dim r As New DataGridViewRow()
                        r.CreateCells(_dgv, values)
                        gridRows.Add(r)
                        list.Add(New UltraGridRow(Me, i, drv))
                    Next
                    _dgv.Rows.AddRange(gridRows.ToArray())
                End If
                _rows.List.Clear()
                _rows.List.AddRange(list)
                _dgv.ClearSelection()
            Finally
                _syncing = False
            End Try
            For Each r As UltraGridRow In list
                RaiseEvent InitializeRow(Me, New InitializeRowEventArgs())
            Next
            ApplyFilters(False)
        End Sub

        Friend Sub EnsureRows()
            If _dirty Then BuildRows()
        End Sub

        Private Sub OnListChanged(sender As Object, e As ListChangedEventArgs)
            If _writing Then Return
            Select Case e.ListChangedType
                Case ListChangedType.ItemChanged
                    If Not _dirty AndAlso e.NewIndex >= 0 AndAlso e.NewIndex < _rows.List.Count AndAlso _view.Count = _rows.List.Count Then
                        UpdateRow(e.NewIndex)
                    Else
                        MarkDirty()
                    End If
                Case ListChangedType.PropertyDescriptorAdded, ListChangedType.PropertyDescriptorDeleted, ListChangedType.PropertyDescriptorChanged
                    If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Rebind)) Else Rebind()
                Case Else
                    MarkDirty()
            End Select
        End Sub

        Private Sub MarkDirty()
            If _dirty Then Return
            _dirty = True
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf EnsureRows))
        End Sub

        Private Sub UpdateRow(index As Integer)
            Dim drv As DataRowView = _view(index)
            _rows.List(index).DataRowView = drv
            _syncing = True
            Try
                For j As Integer = 0 To _dgv.Columns.Count - 1
                    _dgv.Rows(index).Cells(j).Value = drv(j)
                Next
            Finally
                _syncing = False
            End Try
        End Sub

        ' ---- layout settings ----

        Private Shared Function Pick(band As DefaultableBoolean, layout As DefaultableBoolean) As DefaultableBoolean
            Return If(band <> DefaultableBoolean.Default, band, layout)
        End Function

        Friend Sub ApplyOverride()
            Dim o As UltraGridOverride = _layout.Override
            Dim b As UltraGridOverride = _layout.Bands(0).Override
            Dim click As CellClickAction = If(b.CellClickAction <> CellClickAction.Default, b.CellClickAction, o.CellClickAction)
            Dim rowSelect As Boolean = click = CellClickAction.RowSelect
            Dim editable As Boolean = Pick(b.AllowUpdate, o.AllowUpdate) <> DefaultableBoolean.False AndAlso Not rowSelect
            Try
                _dgv.SelectionMode = If(rowSelect, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.RowHeaderSelect)
            Catch ex As InvalidOperationException
            End Try
            ' Only the value 1 matters here: any other value, including 0, allows an unlimited
            ' multiselect. The library instead caps the selection at MaxSelectedRows when that
            ' value is above zero.
            _dgv.MultiSelect = If(b.MaxSelectedRows <> 0, b.MaxSelectedRows, o.MaxSelectedRows) <> 1
            _dgv.EditMode = If(click = CellClickAction.Edit, DataGridViewEditMode.EditOnEnter, DataGridViewEditMode.EditOnKeystrokeOrF2)
            For Each c As UltraGridColumn In _layout.Bands(0).Columns.List
                c.GridColumn.ReadOnly = Not editable OrElse c.CellActivation = Activation.NoEdit
            Next
            _dgv.RowHeadersVisible = Pick(b.RowSelectors, o.RowSelectors) <> DefaultableBoolean.False
            Dim autoRows As Boolean = If(b.RowSizing <> RowSizing.Default, b.RowSizing, o.RowSizing) = RowSizing.AutoFree
            _dgv.AutoSizeRowsMode = If(autoRows, DataGridViewAutoSizeRowsMode.DisplayedCells, DataGridViewAutoSizeRowsMode.None)
            _filterOn = Pick(b.AllowRowFiltering, o.AllowRowFiltering) = DefaultableBoolean.True
            _filterBar.Visible = _filterOn
            For Each ov As UltraGridOverride In New UltraGridOverride() {o, b}
                If Not ov.RowAlternateAppearance.BackColor.IsEmpty Then _dgv.AlternatingRowsDefaultCellStyle.BackColor = ov.RowAlternateAppearance.BackColor
                If Not ov.RowAppearance.BackColor.IsEmpty Then _dgv.RowsDefaultCellStyle.BackColor = ov.RowAppearance.BackColor
                If Not ov.RowAppearance.ForeColor.IsEmpty Then _dgv.RowsDefaultCellStyle.ForeColor = ov.RowAppearance.ForeColor
                If Not ov.SelectedRowAppearance.BackColor.IsEmpty Then _dgv.DefaultCellStyle.SelectionBackColor = ov.SelectedRowAppearance.BackColor
                If Not ov.SelectedRowAppearance.ForeColor.IsEmpty Then _dgv.DefaultCellStyle.SelectionForeColor = ov.SelectedRowAppearance.ForeColor
                If Not ov.HeaderAppearance.BackColor.IsEmpty Then
                    _dgv.EnableHeadersVisualStyles = False
                    _dgv.ColumnHeadersDefaultCellStyle.BackColor = ov.HeaderAppearance.BackColor
                End If
                If Not ov.HeaderAppearance.ForeColor.IsEmpty Then _dgv.ColumnHeadersDefaultCellStyle.ForeColor = ov.HeaderAppearance.ForeColor
            Next
            If Not _layout.Appearance.BackColor.IsEmpty Then _dgv.BackgroundColor = _layout.Appearance.BackColor
            LayoutFilterBar()
        End Sub

        ' ---- filtering ----

        ''' <summary>Puts each filter box over its column; also while the grid is hidden (e.g. on an unselected tab).</summary>
        Friend Sub LayoutFilterBar()
            If Not _filterOn Then Return
            Dim x As Integer = If(_dgv.RowHeadersVisible, _dgv.RowHeadersWidth, 0) - _dgv.HorizontalScrollingOffset + 1
            Dim cols As New List(Of DataGridViewColumn)
            For Each c As DataGridViewColumn In _dgv.Columns
                cols.Add(c)
            Next
            cols.Sort(Function(a, c) a.DisplayIndex.CompareTo(c.DisplayIndex))
            For Each c As DataGridViewColumn In cols
                Dim tb As Control = _filterBar.Controls(c.Index)
                tb.Visible = c.Visible
                If c.Visible Then
                    tb.SetBounds(x, 0, c.Width, _filterBar.Height)
                    x += c.Width
                End If
            Next
        End Sub

        Friend Sub RefreshFilterBoxes()
            _syncing = True
            Try
                For Each tb As Control In _filterBar.Controls
                    tb.Text = _layout.Bands(0).ColumnFilters.GetText(tb.Name)
                Next
            Finally
                _syncing = False
            End Try
        End Sub

        Private Sub OnFilterTextChanged(sender As Object, e As EventArgs)
            If _syncing Then Return
            Dim tb As Control = DirectCast(sender, Control)
            _layout.Bands(0).ColumnFilters.SetText(tb.Name, tb.Text)
            EnsureRows()
            ApplyFilters(True)
        End Sub

        Friend Sub ApplyFilters(raise As Boolean)
            Dim filters As List(Of KeyValuePair(Of String, String)) = _layout.Bands(0).ColumnFilters.Active()
            Dim cols As ColumnsCollection = _layout.Bands(0).Columns
            For Each r As UltraGridRow In _rows.List
                Dim out As Boolean = False
                For Each f As KeyValuePair(Of String, String) In filters
                    Dim col As UltraGridColumn = cols.Find(f.Key)
                    ' Each non-empty filter box is matched as a case-insensitive "contains" on the
                    ' formatted cell text, so "ab" keeps "CAB". The library's filter row applies
                    ' the operator chosen through the FilterOperator settings, which this stub
                    ' stores without reading.
                    If col IsNot Nothing AndAlso col.FormatValue(r.ValueOf(f.Key)).IndexOf(f.Value, StringComparison.OrdinalIgnoreCase) < 0 Then
                        out = True
                        Exit For
                    End If
                Next
                r.FilteredOut = out
            Next
            Try
                If _dgv.CurrentCell IsNot Nothing AndAlso _rows.List(_dgv.CurrentCell.RowIndex).FilteredOut Then _dgv.CurrentCell = Nothing
                For Each r As UltraGridRow In _rows.List
                    Dim gr As DataGridViewRow = _dgv.Rows(r.Index)
                    If gr.Visible = r.FilteredOut Then gr.Visible = Not r.FilteredOut
                Next
            Catch ex As InvalidOperationException
            End Try
            If raise Then RaiseEvent AfterRowFilterChanged(Me, New AfterRowFilterChangedEventArgs())
        End Sub

        ' ---- grid events ----

        Private Sub OnGridDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse e.RowIndex >= _rows.List.Count Then Return
            RaiseEvent DoubleClickRow(Me, New DoubleClickRowEventArgs(_rows.List(e.RowIndex)))
        End Sub

        Private Sub OnGridFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            If e.ColumnIndex < 0 OrElse e.RowIndex < 0 OrElse Not TypeOf e.Value Is IFormattable Then Return
            Dim col As UltraGridColumn = _layout.Bands(0).Columns.Find(_dgv.Columns(e.ColumnIndex).Name)
            If col Is Nothing OrElse String.IsNullOrEmpty(col.Format) Then Return
            e.Value = col.FormatValue(e.Value)
            e.FormattingApplied = True
        End Sub

        Private Sub OnGridDirty(sender As Object, e As EventArgs)
            If _dgv.IsCurrentCellDirty AndAlso TypeOf _dgv.CurrentCell Is DataGridViewCheckBoxCell Then _dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub OnGridValueChanged(sender As Object, e As DataGridViewCellEventArgs)
            If _syncing OrElse e.RowIndex < 0 OrElse e.RowIndex >= _rows.List.Count OrElse e.ColumnIndex < 0 Then Return
            Dim key As String = _dgv.Columns(e.ColumnIndex).Name
            Dim v As Object = _dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            If Not WriteValue(_rows.List(e.RowIndex), key, v) Then
                UpdateRow(e.RowIndex)
                Return
            End If
            RaiseEvent AfterCellUpdate(Me, New CellEventArgs())
        End Sub

        ''' <summary>Writes a cell value into the bound DataRow.</summary>
        Friend Function WriteValue(row As UltraGridRow, key As String, v As Object) As Boolean
            _writing = True
            Try
                row.DataRowView.Row(key) = If(v Is Nothing, DBNull.Value, v)
                Return True
            Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is DataException
                Return False
            Finally
                _writing = False
            End Try
        End Function
    End Class

    Public Class UltraGridLayout
        Private ReadOnly _grid As UltraGrid
        Private ReadOnly _bands As BandsCollection
        Private ReadOnly _override As New UltraGridOverride()
        Private ReadOnly _groupByBox As New GroupByBox()
        Private _appearance As Appearance

        Friend Sub New(grid As UltraGrid)
            _grid = grid
            ' There is always exactly one band here, so ViewStyle, InterBandSpacing and the
            ' row-connector settings are only stored. The library creates further bands for the
            ' child relations of a hierarchical source.
            _bands = New BandsCollection(New UltraGridBand(grid))
            AddHandler _override.Changed, Sub(s, e) _grid.ApplyOverride()
        End Sub

        Public ReadOnly Property Bands As BandsCollection
            Get
                Return _bands
            End Get
        End Property

        Public ReadOnly Property [Override] As UltraGridOverride
            Get
                Return _override
            End Get
        End Property

        Public ReadOnly Property GroupByBox As GroupByBox
            Get
                Return _groupByBox
            End Get
        End Property

        Public Property Appearance As Appearance
            Get
                If _appearance Is Nothing Then Me.Appearance = New Appearance()
                Return _appearance
            End Get
            Set(value As Appearance)
                _appearance = AppearanceLink.Swap(_appearance, value, AddressOf OnAppearanceChanged)
                OnAppearanceChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub OnAppearanceChanged(sender As Object, e As EventArgs)
            If _grid.DisplayLayout IsNot Nothing Then _grid.ApplyOverride()
        End Sub

        Public Property InterBandSpacing As Integer
        Public Property RowConnectorColor As Color
        Public Property RowConnectorStyle As RowConnectorStyle
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        Public Property UseFixedHeaders As Boolean
        Public Property ViewStyle As ViewStyle
    End Class

    Public Class GroupByBox
        ''' <summary>
        ''' Stored only, because this stub has no group-by box or grouping. In the library, Hidden
        ''' shows or hides the box that groups rows when headers are dragged into it.
        ''' </summary>
        Public Property Hidden As Boolean
    End Class

    Public Class BandsCollection
        Implements IEnumerable(Of UltraGridBand)

        Private ReadOnly _bands As New List(Of UltraGridBand)

        Friend Sub New(band As UltraGridBand)
            _bands.Add(band)
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As UltraGridBand
            Get
                Return _bands(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of UltraGridBand) Implements IEnumerable(Of UltraGridBand).GetEnumerator
            Return _bands.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _bands.GetEnumerator()
        End Function
    End Class

    Public Class UltraGridBand
        Private ReadOnly _columns As New ColumnsCollection()
        Private ReadOnly _filters As ColumnFiltersCollection
        Private ReadOnly _override As New UltraGridOverride()

        Friend Sub New(grid As UltraGrid)
            _filters = New ColumnFiltersCollection(grid)
            AddHandler _override.Changed, Sub(s, e) grid.ApplyOverride()
        End Sub

        Public ReadOnly Property Columns As ColumnsCollection
            Get
                Return _columns
            End Get
        End Property

        Public ReadOnly Property ColumnFilters As ColumnFiltersCollection
            Get
                Return _filters
            End Get
        End Property

        Public ReadOnly Property [Override] As UltraGridOverride
            Get
                Return _override
            End Get
        End Property
    End Class

    ''' <summary>The filter text per column key, as typed in the filter row.</summary>
    Public Class ColumnFiltersCollection
        Private ReadOnly _grid As UltraGrid
        Private ReadOnly _texts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        Public Sub ClearAllFilters()
            _texts.Clear()
            _grid.RefreshFilterBoxes()
            _grid.EnsureRows()
            _grid.ApplyFilters(False)
        End Sub

        Friend Function GetText(key As String) As String
            Dim t As String = Nothing
            Return If(_texts.TryGetValue(key, t), t, "")
        End Function

        Friend Sub SetText(key As String, text As String)
            _texts(key) = text
        End Sub

        Friend Function Active() As List(Of KeyValuePair(Of String, String))
            Dim list As New List(Of KeyValuePair(Of String, String))
            For Each kv As KeyValuePair(Of String, String) In _texts
                If Not String.IsNullOrEmpty(kv.Value) Then list.Add(kv)
            Next
            Return list
        End Function
    End Class

    Public Class ColumnsCollection
        Implements IEnumerable(Of UltraGridColumn)

        Private ReadOnly _columns As New List(Of UltraGridColumn)

        Friend ReadOnly Property List As List(Of UltraGridColumn)
            Get
                Return _columns
            End Get
        End Property

        Friend Function Find(key As String) As UltraGridColumn
            For Each c As UltraGridColumn In _columns
                If String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function

        Default Public ReadOnly Property Item(key As String) As UltraGridColumn
            Get
                Dim c As UltraGridColumn = Find(key)
                If c Is Nothing Then Throw New ArgumentException("Key not found: " & key, "key")
                Return c
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of UltraGridColumn) Implements IEnumerable(Of UltraGridColumn).GetEnumerator
            Return _columns.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _columns.GetEnumerator()
        End Function
    End Class

    Public Class UltraGridColumn
        Private ReadOnly _grid As UltraGrid
        Private ReadOnly _key As String
        Private ReadOnly _gc As DataGridViewColumn
        Private ReadOnly _header As ColumnHeader
        Private _cellAppearance As Appearance
        Private _activation As Activation
        Private _multiLine As DefaultableBoolean
        Private _format As String

        Friend Sub New(grid As UltraGrid, key As String, gc As DataGridViewColumn)
            _grid = grid
            _key = key
            _gc = gc
            _header = New ColumnHeader(gc)
        End Sub

        Friend ReadOnly Property GridColumn As DataGridViewColumn
            Get
                Return _gc
            End Get
        End Property

        Public ReadOnly Property Key As String
            Get
                Return _key
            End Get
        End Property

        Public ReadOnly Property Header As ColumnHeader
            Get
                Return _header
            End Get
        End Property

        Public Property Hidden As Boolean
            Get
                Return Not _gc.Visible
            End Get
            Set(value As Boolean)
                ' Mono keeps a current cell in a hidden column and shows its editing control over a visible one.
                Dim cur As DataGridViewCell = _grid.GridView.CurrentCell
                If value AndAlso cur IsNot Nothing AndAlso cur.ColumnIndex = _gc.Index Then _grid.GridView.CurrentCell = Nothing
                _gc.Visible = Not value
                _grid.LayoutFilterBar()
            End Set
        End Property

        Public ReadOnly Property IsVisibleInLayout As Boolean
            Get
                Return _gc.Visible
            End Get
        End Property

        Public Property Width As Integer
            Get
                Return _gc.Width
            End Get
            Set(value As Integer)
                _gc.Width = Math.Max(value, _gc.MinimumWidth)
            End Set
        End Property

        Public Property Format As String
            Get
                Return _format
            End Get
            Set(value As String)
                _format = value
                _gc.DefaultCellStyle.Format = value
            End Set
        End Property

        Public Property CellActivation As Activation
            Get
                Return _activation
            End Get
            Set(value As Activation)
                _activation = value
                _grid.ApplyOverride()
            End Set
        End Property

        Public Property CellMultiLine As DefaultableBoolean
            Get
                Return _multiLine
            End Get
            Set(value As DefaultableBoolean)
                _multiLine = value
                _gc.DefaultCellStyle.WrapMode = If(value = DefaultableBoolean.True, DataGridViewTriState.True, DataGridViewTriState.NotSet)
            End Set
        End Property

        Public Property CellAppearance As Appearance
            Get
                If _cellAppearance Is Nothing Then Me.CellAppearance = New Appearance()
                Return _cellAppearance
            End Get
            Set(value As Appearance)
                _cellAppearance = AppearanceLink.Swap(_cellAppearance, value, AddressOf OnCellAppearanceChanged)
                OnCellAppearanceChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub OnCellAppearanceChanged(sender As Object, e As EventArgs)
            Dim a As Appearance = _cellAppearance
            If a Is Nothing Then Return
            If a.HasTextAlign() Then _gc.DefaultCellStyle.Alignment = CType(a.TextAlign(HAlign.Left, VAlign.Middle), DataGridViewContentAlignment)
            If Not a.ForeColor.IsEmpty Then _gc.DefaultCellStyle.ForeColor = a.ForeColor
            If Not a.BackColor.IsEmpty Then _gc.DefaultCellStyle.BackColor = a.BackColor
        End Sub

        Public Sub PerformAutoResize()
            Try
                _gc.DataGridView.AutoResizeColumn(_gc.Index, DataGridViewAutoSizeColumnMode.AllCells)
            Catch ex As Exception When TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is NullReferenceException OrElse TypeOf ex Is NotImplementedException
            End Try
        End Sub

        ''' <summary>The display text of a value: Format applied to formattable values, "" for null.</summary>
        Friend Function FormatValue(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            If Not String.IsNullOrEmpty(_format) AndAlso TypeOf v Is IFormattable Then
                Try
                    Return DirectCast(v, IFormattable).ToString(_format, Nothing)
                Catch ex As FormatException
                End Try
            End If
            Return v.ToString()
        End Function
    End Class

    Public Class ColumnHeader
        Private ReadOnly _gc As DataGridViewColumn
        Private _appearance As Appearance

        Friend Sub New(gc As DataGridViewColumn)
            _gc = gc
        End Sub

        Public Property Caption As String
            Get
                Return _gc.HeaderText
            End Get
            Set(value As String)
                _gc.HeaderText = value
            End Set
        End Property

        Public Property VisiblePosition As Integer
            Get
                Return _gc.DisplayIndex
            End Get
            Set(value As Integer)
                _gc.DisplayIndex = value
            End Set
        End Property

        Public Property FixedHeaderIndicator As FixedHeaderIndicator

        Public Property Appearance As Appearance
            Get
                If _appearance Is Nothing Then Me.Appearance = New Appearance()
                Return _appearance
            End Get
            Set(value As Appearance)
                _appearance = AppearanceLink.Swap(_appearance, value, AddressOf OnAppearanceChanged)
                OnAppearanceChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Only text alignment reaches the header cell here, and the header appearance's ForeColor
        ''' and BackColor are ignored, though the library paints column headers with them.
        ''' </summary>
        Private Sub OnAppearanceChanged(sender As Object, e As EventArgs)
            If _appearance IsNot Nothing AndAlso _appearance.HasTextAlign() Then
                _gc.HeaderCell.Style.Alignment = CType(_appearance.TextAlign(HAlign.Left, VAlign.Middle), DataGridViewContentAlignment)
            End If
        End Sub
    End Class

    Public Class RowsCollection
        Implements IEnumerable(Of UltraGridRow)

        Private ReadOnly _grid As UltraGrid
        Private ReadOnly _rows As New List(Of UltraGridRow)

        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        Friend ReadOnly Property List As List(Of UltraGridRow)
            Get
                Return _rows
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                Return _rows(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _rows.Count
            End Get
        End Property

        Public ReadOnly Property FilteredInRowCount As Integer
            Get
                Return GetFilteredInNonGroupByRows().Length
            End Get
        End Property

        Public Function GetFilteredInNonGroupByRows() As UltraGridRow()
            Return _rows.FindAll(Function(r) Not r.FilteredOut).ToArray()
        End Function

        Public Function GetEnumerator() As IEnumerator(Of UltraGridRow) Implements IEnumerable(Of UltraGridRow).GetEnumerator
            Return _rows.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _rows.GetEnumerator()
        End Function
    End Class

    ''' <summary>Row i of the grid = DataRowView i of the bound view.</summary>
    Public Class UltraGridRow
        Private ReadOnly _grid As UltraGrid
        Private ReadOnly _index As Integer
        Private _cells As CellsCollection

        Friend Sub New(grid As UltraGrid, index As Integer, drv As DataRowView)
            _grid = grid
            _index = index
            DataRowView = drv
        End Sub

        Friend Property DataRowView As DataRowView
        Friend Property FilteredOut As Boolean

        Friend ReadOnly Property Grid As UltraGrid
            Get
                Return _grid
            End Get
        End Property

        Friend ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property

        Public ReadOnly Property IsFilteredOut As Boolean
            Get
                Return FilteredOut
            End Get
        End Property

        Public ReadOnly Property Cells As CellsCollection
            Get
                If _cells Is Nothing Then _cells = New CellsCollection(Me, _grid.DisplayLayout.Bands(0).Columns)
                Return _cells
            End Get
        End Property

        Friend Function ValueOf(key As String) As Object
            Try
                Return DataRowView(key)
            Catch ex As Exception When TypeOf ex Is DeletedRowInaccessibleException OrElse TypeOf ex Is RowNotInTableException OrElse TypeOf ex Is IndexOutOfRangeException
                Return _grid.GridView.Rows(_index).Cells(key).Value
            End Try
        End Function
    End Class

    Public Class CellsCollection
        Implements IEnumerable(Of UltraGridCell)

        Private ReadOnly _cells As New List(Of UltraGridCell)

        Friend Sub New(row As UltraGridRow, columns As ColumnsCollection)
            For Each c As UltraGridColumn In columns
                _cells.Add(New UltraGridCell(row, c))
            Next
        End Sub

        Default Public ReadOnly Property Item(key As String) As UltraGridCell
            Get
                For Each c As UltraGridCell In _cells
                    If String.Equals(c.Column.Key, key, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Throw New ArgumentException("Key not found: " & key, "key")
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of UltraGridCell) Implements IEnumerable(Of UltraGridCell).GetEnumerator
            Return _cells.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _cells.GetEnumerator()
        End Function
    End Class

    Public Class UltraGridCell
        Private ReadOnly _row As UltraGridRow
        Private ReadOnly _column As UltraGridColumn
        Private _appearance As Appearance

        Friend Sub New(row As UltraGridRow, column As UltraGridColumn)
            _row = row
            _column = column
        End Sub

        Friend ReadOnly Property Row As UltraGridRow
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Column As UltraGridColumn
            Get
                Return _column
            End Get
        End Property

        Public Property Value As Object
            Get
                Return _row.ValueOf(_column.Key)
            End Get
            Set(value As Object)
                _row.Grid.WriteValue(_row, _column.Key, value)
                _row.Grid.EnsureRows()
            End Set
        End Property

        Public ReadOnly Property Text As String
            Get
                Return _column.FormatValue(Value)
            End Get
        End Property

        Public Property Appearance As Appearance
            Get
                If _appearance Is Nothing Then Me.Appearance = New Appearance()
                Return _appearance
            End Get
            Set(value As Appearance)
                _appearance = AppearanceLink.Swap(_appearance, value, AddressOf OnAppearanceChanged)
                OnAppearanceChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub OnAppearanceChanged(sender As Object, e As EventArgs)
            Dim a As Appearance = _appearance
            If a Is Nothing Then Return
            Dim style As DataGridViewCellStyle = _row.Grid.GridView.Rows(_row.Index).Cells(_column.GridColumn.Index).Style
            If a.HasTextAlign() Then style.Alignment = CType(a.TextAlign(HAlign.Left, VAlign.Middle), DataGridViewContentAlignment)
            If Not a.ForeColor.IsEmpty Then style.ForeColor = a.ForeColor
            If Not a.BackColor.IsEmpty Then style.BackColor = a.BackColor
        End Sub
    End Class

    Public Class Selected
        Private ReadOnly _rows As SelectedRowsCollection
        Private ReadOnly _cells As SelectedCellsCollection
        Private ReadOnly _columns As New SelectedColsCollection()

        Friend Sub New(grid As UltraGrid)
            _rows = New SelectedRowsCollection(grid)
            _cells = New SelectedCellsCollection(grid)
        End Sub

        Public ReadOnly Property Rows As SelectedRowsCollection
            Get
                Return _rows
            End Get
        End Property

        Public ReadOnly Property Cells As SelectedCellsCollection
            Get
                Return _cells
            End Get
        End Property

        Public ReadOnly Property Columns As SelectedColsCollection
            Get
                Return _columns
            End Get
        End Property
    End Class

    ''' <summary>The DataGridView's selected rows, in row order.</summary>
    Public Class SelectedRowsCollection
        Implements IEnumerable(Of UltraGridRow)

        Private ReadOnly _grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        Private Function Snapshot() As List(Of UltraGridRow)
            _grid.EnsureRows()
            Dim list As New List(Of UltraGridRow)
            For Each r As DataGridViewRow In _grid.GridView.SelectedRows
                If r.Index >= 0 AndAlso r.Index < _grid.Rows.Count Then list.Add(_grid.Rows(r.Index))
            Next
            list.Sort(Function(a, b) a.Index.CompareTo(b.Index))
            Return list
        End Function

        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                Return Snapshot()(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Snapshot().Count
            End Get
        End Property

        Public Sub Add(row As UltraGridRow)
            If row IsNot Nothing AndAlso row.Index < _grid.GridView.Rows.Count Then _grid.GridView.Rows(row.Index).Selected = True
        End Sub

        Public Sub Clear()
            For Each r As DataGridViewRow In _grid.GridView.SelectedRows
                r.Selected = False
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of UltraGridRow) Implements IEnumerable(Of UltraGridRow).GetEnumerator
            Return Snapshot().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Snapshot().GetEnumerator()
        End Function
    End Class

    Public Class SelectedCellsCollection
        Private ReadOnly _grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        ''' <summary>Unselects cells that are not part of a selected row.</summary>
        Public Sub Clear()
            For Each c As DataGridViewCell In _grid.GridView.SelectedCells
                If Not c.OwningRow.Selected Then c.Selected = False
            Next
        End Sub
    End Class

    Public Class SelectedColsCollection
        ''' <summary>Columns are never selectable here, so there is nothing to clear.</summary>
        Public Sub Clear()
        End Sub
    End Class

    Public Class RowScrollRegion
        Private ReadOnly _grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        Public Sub ScrollRowIntoView(row As UltraGridRow)
            If row Is Nothing Then Return
            Dim dgv As DataGridView = _grid.GridView
            If row.Index >= dgv.Rows.Count OrElse Not dgv.Rows(row.Index).Visible OrElse dgv.Rows(row.Index).Displayed Then Return
            Try
                dgv.FirstDisplayedScrollingRowIndex = row.Index
            Catch ex As InvalidOperationException
            End Try
        End Sub
    End Class

    ''' <summary>Settings bag. Changes to the settings the grid acts on are reported through Changed;
    ''' the filter-row options only pick the look of the vendor's filter row and are kept.</summary>
    Public Class UltraGridOverride
        Friend Event Changed As EventHandler

        Private Sub SetValue(Of T)(ByRef field As T, value As T)
            field = value
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Private Sub OnAppearanceChanged(sender As Object, e As EventArgs)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Private _AllowRowFiltering As DefaultableBoolean
        Public Property AllowRowFiltering As DefaultableBoolean
            Get
                Return _AllowRowFiltering
            End Get
            Set(value As DefaultableBoolean)
                SetValue(_AllowRowFiltering, value)
            End Set
        End Property

        Private _AllowUpdate As DefaultableBoolean
        Public Property AllowUpdate As DefaultableBoolean
            Get
                Return _AllowUpdate
            End Get
            Set(value As DefaultableBoolean)
                SetValue(_AllowUpdate, value)
            End Set
        End Property

        Private _CellClickAction As CellClickAction
        Public Property CellClickAction As CellClickAction
            Get
                Return _CellClickAction
            End Get
            Set(value As CellClickAction)
                SetValue(_CellClickAction, value)
            End Set
        End Property

        Private _MaxSelectedRows As Integer
        Public Property MaxSelectedRows As Integer
            Get
                Return _MaxSelectedRows
            End Get
            Set(value As Integer)
                SetValue(_MaxSelectedRows, value)
            End Set
        End Property

        Private _RowSelectors As DefaultableBoolean
        Public Property RowSelectors As DefaultableBoolean
            Get
                Return _RowSelectors
            End Get
            Set(value As DefaultableBoolean)
                SetValue(_RowSelectors, value)
            End Set
        End Property

        Private _RowSizing As RowSizing
        Public Property RowSizing As RowSizing
            Get
                Return _RowSizing
            End Get
            Set(value As RowSizing)
                SetValue(_RowSizing, value)
            End Set
        End Property

        Private _HeaderAppearance As Appearance
        Public Property HeaderAppearance As Appearance
            Get
                If _HeaderAppearance Is Nothing Then _HeaderAppearance = AppearanceLink.Swap(Nothing, New Appearance(), AddressOf OnAppearanceChanged)
                Return _HeaderAppearance
            End Get
            Set(value As Appearance)
                _HeaderAppearance = AppearanceLink.Swap(_HeaderAppearance, value, AddressOf OnAppearanceChanged)
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Private _RowAlternateAppearance As Appearance
        Public Property RowAlternateAppearance As Appearance
            Get
                If _RowAlternateAppearance Is Nothing Then _RowAlternateAppearance = AppearanceLink.Swap(Nothing, New Appearance(), AddressOf OnAppearanceChanged)
                Return _RowAlternateAppearance
            End Get
            Set(value As Appearance)
                _RowAlternateAppearance = AppearanceLink.Swap(_RowAlternateAppearance, value, AddressOf OnAppearanceChanged)
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Private _RowAppearance As Appearance
        Public Property RowAppearance As Appearance
            Get
                If _RowAppearance Is Nothing Then _RowAppearance = AppearanceLink.Swap(Nothing, New Appearance(), AddressOf OnAppearanceChanged)
                Return _RowAppearance
            End Get
            Set(value As Appearance)
                _RowAppearance = AppearanceLink.Swap(_RowAppearance, value, AddressOf OnAppearanceChanged)
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Private _SelectedRowAppearance As Appearance
        Public Property SelectedRowAppearance As Appearance
            Get
                If _SelectedRowAppearance Is Nothing Then _SelectedRowAppearance = AppearanceLink.Swap(Nothing, New Appearance(), AddressOf OnAppearanceChanged)
                Return _SelectedRowAppearance
            End Get
            Set(value As Appearance)
                _SelectedRowAppearance = AppearanceLink.Swap(_SelectedRowAppearance, value, AddressOf OnAppearanceChanged)
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' These settings are stored without effect in this stub. Users can never add or delete
        ''' rows, move columns, group rows or select columns here, and the hot-tracking, card-area
        ''' and row-selector appearances are never painted. The library acts on each of these
        ''' settings.
        ''' </summary>
        Public Property AllowAddNew As AllowAddNew
        Public Property AllowColMoving As AllowColMoving
        Public Property AllowColSwapping As AllowColSwapping
        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowGroupBy As DefaultableBoolean
        Public Property ColumnAutoSizeMode As ColumnAutoSizeMode
        Public Property FilterClearButtonLocation As FilterClearButtonLocation
        Public Property FilterEvaluationTrigger As FilterEvaluationTrigger
        Public Property FilterOperandStyle As FilterOperandStyle
        Public Property FilterOperatorDefaultValue As FilterOperatorDefaultValue
        Public Property FilterOperatorDropDownItems As FilterOperatorDropDownItems
        Public Property FilterOperatorLocation As FilterOperatorLocation
        Public Property FilterRowPrompt As String
        Public Property FilterUIProvider As IFilterUIProvider
        Public Property FilterUIType As FilterUIType
        Public Property FixedHeaderIndicator As FixedHeaderIndicator
        Public Property HeaderClickAction As HeaderClickAction
        Public Property SelectTypeCol As SelectType
        Public Property WrapHeaderText As DefaultableBoolean
        Public Property CardAreaAppearance As New Appearance()
        Public Property HotTrackRowCellAppearance As New Appearance()
        Public Property RowSelectorAppearance As New Appearance()
    End Class
End Namespace
