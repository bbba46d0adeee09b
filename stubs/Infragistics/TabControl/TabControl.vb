' Stand-in for Infragistics.Win.UltraWinTabControl: a Panel with a plain tab strip on top; the page controls
' are ordinary children of Controls, linked to tabs through UltraTab.TabPage, and the chosen one is shown (own code).
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinTabControl

    Public Enum ViewStyle
        [Default]
        Office2007
    End Enum

    Public Class UltraTab
        Public Property Key As String
        Public Property Tag As Object
        Public Property Text As String
        Public Property ToolTipText As String
        Public Property TabPage As UltraTabPageControl
    End Class

    Public Class UltraTabsCollection
        Implements IEnumerable(Of UltraTab)

        Private ReadOnly _owner As UltraTabControl
        Private ReadOnly _tabs As New List(Of UltraTab)

        Friend Sub New(owner As UltraTabControl)
            _owner = owner
        End Sub

        Public Sub AddRange(tabs As UltraTab())
            _tabs.AddRange(tabs)
            _owner.RebuildStrip()
        End Sub

        Friend ReadOnly Property List As List(Of UltraTab)
            Get
                Return _tabs
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of UltraTab) Implements IEnumerable(Of UltraTab).GetEnumerator
            Return _tabs.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _tabs.GetEnumerator()
        End Function
    End Class

    Public Class UltraTabPageControl
        Inherits Panel
    End Class

    Public Class UltraTabSharedControlsPage
        Inherits UltraTabPageControl
    End Class

    Public Class UltraTabControl
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _tabs As UltraTabsCollection
        Private ReadOnly _strip As New TabControl()
        Private _selected As Integer = -1
        Private _building As Boolean

        Public Sub New()
            _tabs = New UltraTabsCollection(Me)
            _strip.Dock = DockStyle.Top
            _strip.Height = _strip.Font.Height + 12
            AddHandler _strip.SelectedIndexChanged, AddressOf OnStripSelected
            Controls.Add(_strip)
        End Sub

        Public ReadOnly Property Tabs As UltraTabsCollection
            Get
                Return _tabs
            End Get
        End Property

        Public Property SharedControlsPage As UltraTabSharedControlsPage
        ''' <summary>
        ''' ViewStyle is only stored, and the strip always looks like a plain WinForms TabControl,
        ''' unlike Infragistics, where the view style changes how the tabs are drawn.
        ''' </summary>
        Public Property ViewStyle As ViewStyle

        Friend Sub RebuildStrip()
            _building = True
            Try
                _strip.TabPages.Clear()
                For Each t As UltraTab In _tabs.List
                    Dim tp As New TabPage(If(t.Text, t.Key))
                    tp.Name = t.Key
                    tp.ToolTipText = t.ToolTipText
                    _strip.TabPages.Add(tp)
                Next
                _strip.ShowToolTips = True
            Finally
                _building = False
            End Try
            ShowTab(If(_tabs.List.Count > 0, Math.Max(0, Math.Min(_selected, _tabs.List.Count - 1)), -1))
        End Sub

        Private Sub OnStripSelected(sender As Object, e As EventArgs)
            If Not _building Then ShowTab(_strip.SelectedIndex)
        End Sub

        Private Sub ShowTab(index As Integer)
            _selected = index
            If index >= 0 AndAlso _strip.SelectedIndex <> index Then _strip.SelectedIndex = index
            For i As Integer = 0 To _tabs.List.Count - 1
                Dim page As UltraTabPageControl = _tabs.List(i).TabPage
                If page IsNot Nothing AndAlso i <> index Then page.Visible = False
            Next
            ' The shared controls page is hidden whenever a tab is shown, whereas in Infragistics
            ' the controls on that page appear on every tab.
            If SharedControlsPage IsNot Nothing Then SharedControlsPage.Visible = False
            If index >= 0 AndAlso _tabs.List(index).TabPage IsNot Nothing Then
                _tabs.List(index).TabPage.Visible = True
                _tabs.List(index).TabPage.BringToFront()
            End If
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim area As New Rectangle(0, _strip.Height, ClientSize.Width, Math.Max(0, ClientSize.Height - _strip.Height))
            For Each t As UltraTab In _tabs.List
                If t.TabPage IsNot Nothing AndAlso t.TabPage.Bounds <> area Then t.TabPage.Bounds = area
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _tabs.List.Count > 0 Then ShowTab(Math.Max(0, Math.Min(_selected, _tabs.List.Count - 1)))
        End Sub
    End Class

End Namespace
