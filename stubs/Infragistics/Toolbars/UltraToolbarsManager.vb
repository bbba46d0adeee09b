' Stand-in for Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, UltraToolbarsDockArea, ToolClick and enums (own code).
' The ribbon is shown in the Top dock area of the form the manager docks in: a ToolStrip of tab headers over a panel per
' ribbon tab, a GroupBox per group and a Button per tool, named by the tool's key.
Imports System.ComponentModel
Imports System.Linq

Namespace Infragistics.Win.UltraWinToolbars

    Public Delegate Sub ToolClickEventHandler(sender As Object, e As ToolClickEventArgs)

    Public Class ToolClickEventArgs
        Inherits EventArgs
        Private ReadOnly _tool As ToolBase
        Friend Sub New(tool As ToolBase)
            _tool = tool
        End Sub
        Public ReadOnly Property Tool As ToolBase
            Get
                Return _tool
            End Get
        End Property
    End Class

    Public Class UltraToolbarsManager
        Inherits Component
        Implements ISupportInitialize

        Private Const ButtonHeight As Integer = 66
        Private Const SmallButtonHeight As Integer = ButtonHeight \ 3
        Private Const GroupHeight As Integer = ButtonHeight + 24
        Private Const RibbonHeight As Integer = GroupHeight + 32

        Private ReadOnly _tools As New RootToolsCollection()
        ''' <summary>
        ''' Toolbars added to this collection are never shown, because Build draws only the ribbon,
        ''' whereas the library's manager docks each toolbar in one of the form's dock areas.
        ''' </summary>
        Private ReadOnly _toolbars As New ToolbarsCollection()
        Private ReadOnly _optionSets As New OptionSetCollection()
        Private ReadOnly _miniToolbar As New MiniToolbar()
        Private ReadOnly _ribbon As Ribbon
        Private _container As Control
        Private _initializing As Boolean
        Private _content As Panel
        Private _strip As ToolStrip
        Private _current As RibbonTab
        Private ReadOnly _hooked As New List(Of SharedProps)
        Friend ReadOnly DockAreas As New List(Of UltraToolbarsDockArea)

        Public Event ToolClick As ToolClickEventHandler

        Public Sub New(container As IContainer)
            _ribbon = New Ribbon(Me)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Tools As RootToolsCollection
            Get
                Return _tools
            End Get
        End Property

        Public ReadOnly Property Ribbon As Ribbon
            Get
                Return _ribbon
            End Get
        End Property

        Public ReadOnly Property Toolbars As ToolbarsCollection
            Get
                Return _toolbars
            End Get
        End Property

        Public ReadOnly Property OptionSets As OptionSetCollection
            Get
                Return _optionSets
            End Get
        End Property

        Public ReadOnly Property MiniToolbar As MiniToolbar
            Get
                Return _miniToolbar
            End Get
        End Property

        ''' <summary>The form that shows the ribbon; it is built when the designer ends init or the form gets its handle.</summary>
        Public Property DockWithinContainer As Control
            Get
                Return _container
            End Get
            Set(value As Control)
                If _container IsNot Nothing Then RemoveHandler _container.HandleCreated, AddressOf ContainerHandleCreated
                _container = value
                If _container IsNot Nothing Then AddHandler _container.HandleCreated, AddressOf ContainerHandleCreated
            End Set
        End Property

        ' Kept only.
        Public Property DesignerFlags As Integer
        ''' <summary>
        ''' The library's manager acts on these settings, for example LockToolbars stops users
        ''' dragging toolbars and Style chooses how the toolbars are drawn, while this stub ignores
        ''' them.
        ''' </summary>
        Public Property DockWithinContainerBaseType As Type
        Public Property ImageTransparentColor As Color
        Public Property LockToolbars As Boolean
        Public Property MenuAnimationStyle As MenuAnimationStyle
        Public Property Office2007UICompatibility As Boolean
        Public Property ShowFullMenusDelay As Integer
        Public Property Style As ToolbarStyle
        Public Property UseLargeImagesOnToolbar As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            Build()
        End Sub

        Private Sub ContainerHandleCreated(sender As Object, e As EventArgs)
            _initializing = False
            Build()
        End Sub

        Private Sub OnToolClick(tool As ToolBase)
            RaiseEvent ToolClick(Me, New ToolClickEventArgs(tool))
        End Sub

        ''' <summary>Creates the ribbon UI once: a header strip and a page panel per tab, a group box per group,
        ''' a button per tool instance. Pages of visible tabs stay Visible (the selected one is in front), so that
        ''' PerformClick works on any tool of a shown form.</summary>
        Private Sub Build()
            ' The UI is built only once, so tabs, groups or tools added after the first build
            ' never appear, unlike the library, whose ribbon shows such changes at run time.
            If _content IsNot Nothing OrElse _initializing OrElse _container Is Nothing Then Return
            Dim host As Control = Nothing
            For Each area As UltraToolbarsDockArea In DockAreas
                If area.DockedPosition = DockedPosition.Top Then host = area : Exit For
            Next
            If host Is Nothing Then
                host = New Panel() With {.Dock = DockStyle.Top, .Height = 0}
                _container.Controls.Add(host)
            End If
            _content = New Panel() With {.Dock = DockStyle.Fill, .Name = "RibbonPages"}
            _strip = New ToolStrip() With {.Dock = DockStyle.Top, .Name = "RibbonTabStrip", .GripStyle = ToolStripGripStyle.Hidden}
            For Each tab As RibbonTab In _ribbon.Tabs
                Dim t As RibbonTab = tab
                t.Page = New Panel() With {.Dock = DockStyle.Fill, .Name = "RibbonTab_" & t.Key}
                t.Header = New ToolStripButton(If(t.Caption, t.Key)) With {.Name = "RibbonTabHeader_" & t.Key}
                AddHandler t.Header.Click, Sub(s As Object, e As EventArgs) UiSelectTab(t)
                For Each grp As RibbonGroup In t.Groups.List
                    grp.Box = New GroupBox() With {.Text = grp.Caption, .Name = "RibbonGroup_" & grp.Key}
                    For Each tool As ToolBase In grp.Tools
                        grp.Box.Controls.Add(MakeButton(tool))
                    Next
                    t.Page.Controls.Add(grp.Box)
                Next
                _content.Controls.Add(t.Page)
                _strip.Items.Add(t.Header)
            Next
            host.Controls.Add(_content)
            host.Controls.Add(_strip)
            AddHandler _content.SizeChanged, Sub(s As Object, e As EventArgs) UiRefresh()
            If _ribbon.Tabs.Any() Then host.Height = RibbonHeight
            UiRefresh()
        End Sub

        Private Function MakeButton(tool As ToolBase) As Button
            tool.Root = _tools.Find(tool.Key)
            ' Each tool becomes a real WinForms Button named by its key, whereas the library
            ' paints its tools itself without a child control per tool.
            Dim btn As New Button() With {
                .Name = tool.Key, .Tag = tool, .TextImageRelation = TextImageRelation.ImageAboveText,
                .ImageAlign = ContentAlignment.TopCenter, .TextAlign = ContentAlignment.BottomCenter}
            AddHandler btn.Click, Sub(s As Object, e As EventArgs) OnToolClick(tool)
            Dim sp As SharedProps = tool.SharedProps
            If Not _hooked.Contains(sp) Then
                _hooked.Add(sp)
                AddHandler sp.Changed, Sub(s As Object, e As EventArgs) UiRefresh()
            End If
            Return btn
        End Function

        ''' <summary>Pushes captions, images, Enabled/Visible and tab/group visibility to the UI and lays it out.
        ''' Groups that do not fit the ribbon's width shrink as a ribbon's do: first the tools not held Large on
        ''' the ribbon, then all, become small buttons, three to a column.</summary>
        Friend Sub UiRefresh()
            If _content Is Nothing Then Return
            _content.Visible = _ribbon.Visible
            _strip.Visible = _ribbon.Visible
            For Each tab As RibbonTab In _ribbon.Tabs
                If tab.Page Is Nothing Then Continue For
                tab.Header.Text = If(tab.Caption, tab.Key)
                tab.Header.Visible = tab.Visible
                tab.Page.Visible = tab.Visible
                For level As Integer = 0 To 2
                    Dim gx As Integer = 2
                    For Each grp As RibbonGroup In tab.Groups.List
                        Dim bw As Integer = LayoutGroup(grp, level)
                        grp.Box.SetBounds(gx, 2, bw, GroupHeight)
                        grp.Box.Visible = grp.Visible
                        If grp.Visible Then gx += bw + 4
                    Next
                    If gx <= _content.ClientSize.Width Then Exit For
                Next
            Next
            If _ribbon.Chosen IsNot Nothing Then UiSelectTab(_ribbon.Chosen)
            If _current Is Nothing OrElse Not _current.Visible Then UiSelectTab(_ribbon.Tabs.FirstOrDefault(Function(t) t.Visible))
        End Sub

        ''' <summary>Lays out the buttons of a group and returns its width. level 0: all large; 1: tools not held
        ''' Large are small; 2: all small.</summary>
        Private Function LayoutGroup(grp As RibbonGroup, level As Integer) As Integer
            Dim box As GroupBox = grp.Box
            box.Text = grp.Caption
            Dim x As Integer = 6
            Dim row As Integer = 0
            Dim colWidth As Integer = 0
            For Each btn As Button In box.Controls.OfType(Of Button)()
                Dim tool As ToolBase = DirectCast(btn.Tag, ToolBase)
                Dim sp As SharedProps = tool.SharedProps
                Dim small As Boolean = level = 2 OrElse (level = 1 AndAlso tool.InstanceProps.MinimumSizeOnRibbon <> RibbonToolSize.Large)
                btn.Text = If(sp.Caption, tool.Key)
                btn.Image = ToolImage(sp, small)
                btn.TextImageRelation = If(small, TextImageRelation.ImageBeforeText, TextImageRelation.ImageAboveText)
                btn.ImageAlign = If(small, ContentAlignment.MiddleLeft, ContentAlignment.TopCenter)
                btn.TextAlign = If(small, ContentAlignment.MiddleLeft, ContentAlignment.BottomCenter)
                btn.Enabled = sp.Enabled
                btn.Visible = sp.Visible
                If Not sp.Visible Then Continue For
                Dim w As Integer = TextRenderer.MeasureText(btn.Text, btn.Font).Width + 12
                If small Then
                    If btn.Image IsNot Nothing Then w += btn.Image.Width + 4
                    If row = 3 Then
                        x += colWidth + 2 : row = 0 : colWidth = 0
                    End If
                    btn.SetBounds(x, 18 + row * SmallButtonHeight, w, SmallButtonHeight)
                    colWidth = Math.Max(colWidth, w) : row += 1
                Else
                    If row > 0 Then
                        x += colWidth + 2 : row = 0 : colWidth = 0
                    End If
                    w = Math.Max(64, w)
                    btn.SetBounds(x, 18, w, ButtonHeight)
                    x += w + 2
                End If
            Next
            If row > 0 Then x += colWidth + 2
            Return Math.Max(x + 4, TextRenderer.MeasureText(If(grp.Caption, ""), box.Font).Width + 20)
        End Function

        Private Shared Function ToolImage(sp As SharedProps, small As Boolean) As Image
            If Not small AndAlso sp.AppearancesLarge.Appearance IsNot Nothing AndAlso sp.AppearancesLarge.Appearance.ImageAsImage IsNot Nothing Then
                Return sp.AppearancesLarge.Appearance.ImageAsImage
            End If
            If sp.AppearancesSmall.Appearance IsNot Nothing Then Return sp.AppearancesSmall.Appearance.ImageAsImage
            Return Nothing
        End Function

        Friend Function UiSelectedTab() As RibbonTab
            Return _current
        End Function

        ''' <summary>Shows the page of a visible tab in front (before the UI exists, remembers the choice).</summary>
        Friend Sub UiSelectTab(tab As RibbonTab)
            _ribbon.Chosen = Nothing
            If tab Is Nothing Then Return
            If _content Is Nothing OrElse tab.Page Is Nothing Then
                _ribbon.Chosen = tab
            ElseIf tab.Visible Then
                _current = tab
                tab.Page.BringToFront()
                For Each t As RibbonTab In _ribbon.Tabs
                    If t.Header IsNot Nothing Then t.Header.Checked = t Is tab
                Next
            End If
        End Sub
    End Class

    ''' <summary>One of the four dock areas the designer creates; the Top one hosts the ribbon, the others stay hidden.</summary>
    Public Class UltraToolbarsDockArea
        Inherits Panel
        Private _position As DockedPosition
        Private _manager As UltraToolbarsManager

        Public Property DockedPosition As DockedPosition
            Get
                Return _position
            End Get
            Set(value As DockedPosition)
                _position = value
                ' Only the Top area shows anything here; the other three stay hidden and empty,
                ' while the library can dock toolbars in any of the four.
                Select Case value
                    Case DockedPosition.Top : Dock = DockStyle.Top : Visible = True
                    Case DockedPosition.Bottom : Dock = DockStyle.Bottom : Visible = False
                    Case DockedPosition.Left : Dock = DockStyle.Left : Visible = False
                    Case DockedPosition.Right : Dock = DockStyle.Right : Visible = False
                End Select
            End Set
        End Property

        Public Property ToolbarsManager As UltraToolbarsManager
            Get
                Return _manager
            End Get
            Set(value As UltraToolbarsManager)
                If _manager IsNot Nothing Then _manager.DockAreas.Remove(Me)
                _manager = value
                If _manager IsNot Nothing Then _manager.DockAreas.Add(Me)
            End Set
        End Property

        ' Kept only.
        Public Property InitialResizeAreaExtent As Integer
    End Class

    Public Class Resources
        Private Shared ReadOnly _customizer As New Infragistics.Shared.ResourceCustomizer()
        Public Shared ReadOnly Property Customizer As Infragistics.Shared.ResourceCustomizer
            Get
                Return _customizer
            End Get
        End Property
    End Class

    Public Enum DockedPosition
        Left
        Right
        Top
        Bottom
    End Enum

    Public Enum FileMenuStyle
        [Default]
        None
    End Enum

    Public Enum MenuAnimationStyle
        [Default]
        Slide
    End Enum

    Public Enum RibbonToolSize
        [Default]
        Large
    End Enum

    Public Enum ToolbarStyle
        [Default]
        Office2007
    End Enum

End Namespace
