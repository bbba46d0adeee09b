' Stand-in for Infragistics.Win.UltraWinToolbars tools: ToolBase, ButtonTool, PopupMenuTool, SharedProps, tool collections, UltraToolbar (own code).
Namespace Infragistics.Win.UltraWinToolbars

    ''' <summary>A tool. Root tools (manager.Tools) carry SharedProps; instances placed in groups share them by Key.</summary>
    Public MustInherit Class ToolBase
        Private ReadOnly _key As String
        Private ReadOnly _shared As New SharedProps()
        Private ReadOnly _instance As New ToolInstanceProps()
        ''' <summary>The root tool of the same key, set when the manager joins instances to roots.</summary>
        Friend Root As ToolBase

        Protected Sub New(key As String)
            _key = key
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return _key
            End Get
        End Property

        ''' <summary>The props shared by all tools of this key (the root tool's).</summary>
        Public ReadOnly Property SharedProps As SharedProps
            Get
                If Root IsNot Nothing AndAlso Root IsNot Me Then Return Root.SharedPropsInternal
                Return _shared
            End Get
        End Property

        Public ReadOnly Property SharedPropsInternal As SharedProps
            Get
                Return _shared
            End Get
        End Property

        Public ReadOnly Property InstanceProps As ToolInstanceProps
            Get
                Return _instance
            End Get
        End Property
    End Class

    Public Class ButtonTool
        Inherits ToolBase
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class PopupMenuTool
        Inherits ToolBase
        Private ReadOnly _tools As New ToolsCollection()
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
        Public ReadOnly Property Tools As ToolsCollection
            Get
                Return _tools
            End Get
        End Property
    End Class

    ''' <summary>Caption, images, Enabled and Visible of a tool key; changes are pushed to the ribbon buttons.</summary>
    Public Class SharedProps
        Private _caption As String
        Private _enabled As Boolean = True
        Private _visible As Boolean = True
        Private ReadOnly _large As New AppearancesLarge()
        Private ReadOnly _small As New AppearancesSmall()
        Friend Event Changed As EventHandler

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public ReadOnly Property AppearancesLarge As AppearancesLarge
            Get
                Return _large
            End Get
        End Property

        Public ReadOnly Property AppearancesSmall As AppearancesSmall
            Get
                Return _small
            End Get
        End Property

        ' Kept only.
        Public Property Shortcut As Shortcut
        Public Property MergeOrder As Integer
    End Class

    Public Class AppearancesLarge
        Public Property Appearance As Infragistics.Win.Appearance
    End Class

    Public Class AppearancesSmall
        Public Property Appearance As Infragistics.Win.Appearance
    End Class

    ''' <summary>Sizing of a tool instance on the ribbon (kept only).</summary>
    Public Class ToolInstanceProps
        Public Property IsFirstInGroup As Boolean
        Public Property MinimumSizeOnRibbon As RibbonToolSize
        Public Property PreferredSizeOnRibbon As RibbonToolSize
    End Class

    Public Class ToolsCollection
        Implements IEnumerable(Of ToolBase)
        Protected ReadOnly List As New List(Of ToolBase)

        Public Overridable Sub AddRange(tools As ToolBase())
            List.AddRange(tools)
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ToolBase) Implements IEnumerable(Of ToolBase).GetEnumerator
            Return List.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    ''' <summary>The manager's root tools, looked up by key.</summary>
    Public Class RootToolsCollection
        Inherits ToolsCollection

        Default Public ReadOnly Property Item(key As String) As ToolBase
            Get
                Dim t As ToolBase = Find(key)
                If t Is Nothing Then Throw New KeyNotFoundException("Tool key not found: " & key)
                Return t
            End Get
        End Property

        Friend Function Find(key As String) As ToolBase
            For Each t As ToolBase In List
                If String.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase) Then Return t
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>A classic toolbar (all are hidden in the program; kept only).</summary>
    Public Class UltraToolbar
        Private ReadOnly _tools As New ToolsCollection()
        ''' <summary>
        ''' The key is ignored, so this toolbar has no key, unlike Infragistics, where the argument
        ''' becomes the toolbar's Key.
        ''' </summary>
        Public Sub New(key As String)
        End Sub
        Public ReadOnly Property NonInheritedTools As ToolsCollection
            Get
                Return _tools
            End Get
        End Property
        Public Property DockedColumn As Integer
        Public Property DockedRow As Integer
        Public Property FloatingLocation As Point
        Public Property FloatingSize As Size
        Public Property Text As String
        Public Property Visible As Boolean = True
    End Class

    Public Class ToolbarsCollection
        Private ReadOnly _list As New List(Of UltraToolbar)
        Public Sub AddRange(toolbars As UltraToolbar())
            _list.AddRange(toolbars)
        End Sub
    End Class

End Namespace
