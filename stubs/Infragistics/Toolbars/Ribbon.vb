' Stand-in for Infragistics.Win.UltraWinToolbars ribbon model: Ribbon, RibbonTab, RibbonGroup and their collections (own code).
Namespace Infragistics.Win.UltraWinToolbars

    Public Class Ribbon
        Friend ReadOnly Manager As UltraToolbarsManager
        Private ReadOnly _tabs As RibbonTabsCollection
        Private ReadOnly _qat As New QuickAccessToolbar()
        Private ReadOnly _contextual As New ContextualTabGroupsCollection()
        Friend Chosen As RibbonTab
        Private _visible As Boolean = True

        Friend Sub New(manager As UltraToolbarsManager)
            Me.Manager = manager
            _tabs = New RibbonTabsCollection(Me)
        End Sub

        Public ReadOnly Property Tabs As RibbonTabsCollection
            Get
                Return _tabs
            End Get
        End Property

        ''' <summary>
        ''' Returns the same collection as Tabs, while in Infragistics Tabs also lists tabs
        ''' inherited from a base form and NonInheritedRibbonTabs holds only the tabs the form
        ''' itself adds.
        ''' </summary>
        Public ReadOnly Property NonInheritedRibbonTabs As RibbonTabsCollection
            Get
                Return _tabs
            End Get
        End Property

        ''' <summary>The tab whose groups are shown; setting it switches the ribbon UI.</summary>
        Public Property SelectedTab As RibbonTab
            Get
                Dim ui As RibbonTab = Manager.UiSelectedTab()
                If ui IsNot Nothing Then Return ui
                Return Chosen
            End Get
            Set(value As RibbonTab)
                Chosen = value
                Manager.UiSelectTab(value)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : Manager.UiRefresh()
            End Set
        End Property

        Public ReadOnly Property QuickAccessToolbar As QuickAccessToolbar
            Get
                Return _qat
            End Get
        End Property

        ''' <summary>
        ''' Contextual tab groups are only stored and none is shown, unlike the Infragistics ribbon,
        ''' which draws them as captioned groups of tabs.
        ''' </summary>
        Public ReadOnly Property NonInheritedContextualTabGroups As ContextualTabGroupsCollection
            Get
                Return _contextual
            End Get
        End Property

        ' Kept only.
        Public Property FileMenuStyle As FileMenuStyle
        Public Property RibbonAreaAppearance As Infragistics.Win.Appearance
    End Class

    Public Class RibbonTab
        Private ReadOnly _key As String
        Private ReadOnly _groups As RibbonGroupsCollection
        Private _visible As Boolean = True
        Private _caption As String
        Friend Owner As Ribbon
        Friend Page As Panel
        Friend Header As ToolStripButton

        Public Sub New(key As String)
            _key = key
            _groups = New RibbonGroupsCollection(Me)
        End Sub

        Friend ReadOnly Property Key As String
            Get
                Return _key
            End Get
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                If Owner IsNot Nothing Then Owner.Manager.UiRefresh()
            End Set
        End Property

        Public ReadOnly Property Groups As RibbonGroupsCollection
            Get
                Return _groups
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Owner IsNot Nothing Then Owner.Manager.UiRefresh()
            End Set
        End Property

        Public ReadOnly Property Ribbon As Ribbon
            Get
                Return Owner
            End Get
        End Property

        ''' <summary>Ribbons are not merged into the MDI parent: each form keeps its own, so this is always Nothing.</summary>
        Public ReadOnly Property AttachedParentTab As RibbonTab
            Get
                Return Nothing
            End Get
        End Property

        Public Sub BringIntoView()
            If Owner IsNot Nothing Then Owner.SelectedTab = Me
        End Sub

        ' Kept only.
        Public Property MergeOrder As Integer
    End Class

    Public Class RibbonGroup
        Private ReadOnly _key As String
        Private ReadOnly _tools As New ToolsCollection()
        Private _visible As Boolean = True
        Private _caption As String
        Friend Tab As RibbonTab
        Friend Box As GroupBox

        Public Sub New(key As String)
            _key = key
        End Sub

        Friend ReadOnly Property Key As String
            Get
                Return _key
            End Get
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value : Refresh()
            End Set
        End Property

        Public ReadOnly Property Tools As ToolsCollection
            Get
                Return _tools
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : Refresh()
            End Set
        End Property

        Private Sub Refresh()
            If Tab IsNot Nothing AndAlso Tab.Owner IsNot Nothing Then Tab.Owner.Manager.UiRefresh()
        End Sub

        ' Kept only.
        Public Property MergeOrder As Integer
    End Class

    Public Class RibbonTabsCollection
        Implements IEnumerable(Of RibbonTab)
        Private ReadOnly _owner As Ribbon
        Private ReadOnly _list As New List(Of RibbonTab)

        Friend Sub New(owner As Ribbon)
            _owner = owner
        End Sub

        Public Sub AddRange(tabs As RibbonTab())
            For Each t As RibbonTab In tabs
                t.Owner = _owner
                _list.Add(t)
            Next
            _owner.Manager.UiRefresh()
        End Sub

        Default Public ReadOnly Property Item(key As String) As RibbonTab
            Get
                For Each t As RibbonTab In _list
                    If String.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase) Then Return t
                Next
                Throw New KeyNotFoundException("Ribbon tab key not found: " & key)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of RibbonTab) Implements IEnumerable(Of RibbonTab).GetEnumerator
            Return _list.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class RibbonGroupsCollection
        Private ReadOnly _owner As RibbonTab
        Friend ReadOnly List As New List(Of RibbonGroup)

        Friend Sub New(owner As RibbonTab)
            _owner = owner
        End Sub

        ''' <summary>
        ''' Unlike RibbonTabsCollection.AddRange, this does not ask the manager to redraw, so groups
        ''' added to a tab already in the ribbon show only after the next UiRefresh, whereas in
        ''' Infragistics they appear at once.
        ''' </summary>
        Public Sub AddRange(groups As RibbonGroup())
            For Each g As RibbonGroup In groups
                g.Tab = _owner
                List.Add(g)
            Next
        End Sub

        Default Public ReadOnly Property Item(key As String) As RibbonGroup
            Get
                For Each g As RibbonGroup In List
                    If String.Equals(g.Key, key, StringComparison.OrdinalIgnoreCase) Then Return g
                Next
                Throw New KeyNotFoundException("Ribbon group key not found: " & key)
            End Get
        End Property
    End Class

    ' Designer-only parts of the ribbon (kept only).
    Public Class QuickAccessToolbar
        Public Property Visible As Boolean = True
    End Class

    Public Class ContextualTabGroup
        Public Sub New(key As String)
            Me.Key = key
        End Sub
        Public Property Key As String
        Public Property Caption As String
    End Class

    Public Class ContextualTabGroupsCollection
        Private ReadOnly _list As New List(Of ContextualTabGroup)
        Public Sub AddRange(groups As ContextualTabGroup())
            _list.AddRange(groups)
        End Sub
    End Class

    Public Class MiniToolbar
        Public Property ToolRowCount As Integer
    End Class

    Public Class OptionSet
        ''' <summary>
        ''' The key is ignored and nothing keeps it, whereas an Infragistics option set keeps its
        ''' key.
        ''' </summary>
        Public Sub New(key As String)
        End Sub
    End Class

    Public Class OptionSetCollection
        Private ReadOnly _list As New List(Of OptionSet)
        Public Sub Add(optionSet As OptionSet)
            _list.Add(optionSet)
        End Sub
    End Class

End Namespace
