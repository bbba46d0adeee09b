' Stand-in for Infragistics.Win.UltraWinTabbedMdi (UltraTabbedMdiManager, MdiTab, events, settings) and the
' Infragistics.Win.UltraWinTabs enum it uses (own code). A plain ToolStrip with a button per MDI child serves as tab strip.
Imports System.ComponentModel
Imports System.Linq

Namespace Infragistics.Win.UltraWinTabbedMdi

    ''' <summary>The tab of one MDI child form.</summary>
    Public Class MdiTab
        Private ReadOnly _form As Form
        Friend ReadOnly Button As ToolStripButton

        Friend Sub New(form As Form, button As ToolStripButton)
            _form = form
            Me.Button = button
        End Sub

        Public ReadOnly Property Form As Form
            Get
                Return _form
            End Get
        End Property
    End Class

    Public Delegate Sub MdiTabEventHandler(sender As Object, e As MdiTabEventArgs)

    Public Class MdiTabEventArgs
        Inherits EventArgs
        Private ReadOnly _tab As MdiTab
        Friend Sub New(tab As MdiTab)
            _tab = tab
        End Sub
        Public ReadOnly Property Tab As MdiTab
            Get
                Return _tab
            End Get
        End Property
    End Class

    ''' <summary>Tab sizing (kept only).</summary>
    Public Class MdiTabGroupSettings
        ''' <summary>
        ''' These settings are only stored and never read, so tab width limits and close-button
        ''' placement change nothing in this stub, unlike Infragistics, where the tabs are sized and
        ''' given close buttons by them.
        ''' </summary>
        Public Property CloseButtonLocation As Infragistics.Win.UltraWinTabs.TabCloseButtonLocation
        Public Property MaxTabWidth As Integer
        Public Property MinTabWidth As Integer
    End Class

    ''' <summary>Follows the MDI children of MdiParent: a tab per child, events as they are shown, activated and closed.</summary>
    Public Class UltraTabbedMdiManager
        Inherits Component
        Implements ISupportInitialize

        Private _parent As Form
        Private ReadOnly _tabs As New List(Of MdiTab)
        Private _active As MdiTab
        Private ReadOnly _strip As New ToolStrip() With {.Name = "MdiTabStrip", .Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden, .Visible = False}
        Private ReadOnly _settings As New MdiTabGroupSettings()

        Public Event TabActivated As MdiTabEventHandler
        Public Event TabSelected As MdiTabEventHandler
        Public Event TabDisplayed As MdiTabEventHandler
        Public Event TabClosed As MdiTabEventHandler

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property MdiParent As Form
            Get
                Return _parent
            End Get
            Set(value As Form)
                If _parent IsNot Nothing Then
                    RemoveHandler _parent.MdiChildActivate, AddressOf ParentMdiChildActivate
                    RemoveHandler _parent.HandleCreated, AddressOf ParentHandleCreated
                    _parent.Controls.Remove(_strip)
                End If
                _parent = value
                If _parent IsNot Nothing Then
                    AddHandler _parent.MdiChildActivate, AddressOf ParentMdiChildActivate
                    AddHandler _parent.HandleCreated, AddressOf ParentHandleCreated
                End If
            End Set
        End Property

        Public ReadOnly Property ActiveTab As MdiTab
            Get
                Return _active
            End Get
        End Property

        Public ReadOnly Property TabGroupSettings As MdiTabGroupSettings
            Get
                Return _settings
            End Get
        End Property

        ' Kept only.
        Public Property Appearance As Infragistics.Win.Appearance
        Public Property SettingsKey As String
        ''' <summary>
        ''' ViewStyle is stored but ignored here; in Infragistics it picks how the tabs are drawn.
        ''' </summary>
        Public Property ViewStyle As ViewStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Puts the strip on the parent, docked below the parent's other top bars (the ribbon).</summary>
        Private Sub ParentHandleCreated(sender As Object, e As EventArgs)
            If _strip.Parent IsNot Nothing Then Return
            _parent.Controls.Add(_strip)
            ' Controls with a lower index dock later: go just below the lowest top-docked control (the ribbon).
            Dim tops = _parent.Controls.Cast(Of Control)().Where(Function(c) c IsNot _strip AndAlso c.Dock = DockStyle.Top)
            If tops.Any() Then _parent.Controls.SetChildIndex(_strip, tops.Min(Function(c) _parent.Controls.GetChildIndex(c)))
        End Sub

        Private Sub ParentMdiChildActivate(sender As Object, e As EventArgs)
            Dim child As Form = _parent.ActiveMdiChild
            If child Is Nothing Then
                If _tabs.Count = 0 Then _active = Nothing
                Return
            End If
            Dim tab As MdiTab = _tabs.FirstOrDefault(Function(t) t.Form Is child)
            Dim isNew As Boolean = tab Is Nothing
            If isNew Then
                Dim btn As New ToolStripButton(child.Text) With {.Name = "MdiTab_" & child.Name}
                tab = New MdiTab(child, btn)
                AddHandler btn.Click, Sub(s As Object, a As EventArgs) child.Activate()
                AddHandler child.TextChanged, Sub(s As Object, a As EventArgs) btn.Text = child.Text
                AddHandler child.FormClosed, AddressOf ChildFormClosed
                _tabs.Add(tab)
                _strip.Items.Add(btn)
                _strip.Visible = True
            End If
            _active = tab
            For Each t As MdiTab In _tabs
                t.Button.Checked = t Is tab
            Next
            If isNew Then RaiseEvent TabDisplayed(Me, New MdiTabEventArgs(tab))
            RaiseEvent TabSelected(Me, New MdiTabEventArgs(tab))
            RaiseEvent TabActivated(Me, New MdiTabEventArgs(tab))
        End Sub

        Private Sub ChildFormClosed(sender As Object, e As FormClosedEventArgs)
            Dim tab As MdiTab = _tabs.FirstOrDefault(Function(t) t.Form Is sender)
            If tab Is Nothing Then Return
            RemoveHandler tab.Form.FormClosed, AddressOf ChildFormClosed
            _tabs.Remove(tab)
            _strip.Items.Remove(tab.Button)
            _strip.Visible = _tabs.Count > 0
            If _active Is tab Then
                Dim nextForm As Form = If(_parent Is Nothing, Nothing, _parent.ActiveMdiChild)
                _active = _tabs.FirstOrDefault(Function(t) t.Form Is nextForm AndAlso nextForm IsNot tab.Form)
                If _active Is Nothing Then _active = _tabs.LastOrDefault()
            End If
            RaiseEvent TabClosed(Me, New MdiTabEventArgs(tab))
        End Sub
    End Class

    Public Class Resources
        ''' <summary>
        ''' Customized strings go into a dictionary that nothing reads, so, unlike Infragistics,
        ''' they never change this manager's text.
        ''' </summary>
        Private Shared ReadOnly _customizer As New Infragistics.Shared.ResourceCustomizer()
        Public Shared ReadOnly Property Customizer As Infragistics.Shared.ResourceCustomizer
            Get
                Return _customizer
            End Get
        End Property
    End Class

    Public Enum ViewStyle
        [Default]
        Office2007
    End Enum

End Namespace

Namespace Infragistics.Win.UltraWinTabs

    Public Enum TabCloseButtonLocation
        [Default]
        Tab
    End Enum

End Namespace
