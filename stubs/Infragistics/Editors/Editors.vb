' Stand-in for Infragistics.Win.UltraWinEditors (UltraTextEditor, UltraComboEditor, UltraCheckEditor,
' UltraNumericEditor): plain TextBox/ComboBox/CheckBox with a Value and an Appearance that recolours them (own code).
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinEditors

    Public Delegate Sub ValidationErrorEventHandler(sender As Object, e As ValidationErrorEventArgs)

    Public Class ValidationErrorEventArgs
        Inherits EventArgs

        Private ReadOnly _invalidText As String

        Friend Sub New(invalidText As String)
            _invalidText = invalidText
        End Sub

        Public ReadOnly Property InvalidText As String
            Get
                Return _invalidText
            End Get
        End Property

        Public Property RetainFocus As Boolean = True
    End Class

    ''' <summary>TextBox with Value (DBNull allowed), ValueChanged and AfterExitEditMode.
    ''' MaxLength limits typing only; text set from code is never cut.</summary>
    Public Class UltraTextEditor
        Inherits TextBox
        Implements ISupportInitialize

        Private _appearance As Appearance
        Private _nullTextAppearance As Appearance
        Private _emptyValue As Object = ""
        Private _maxLength As Integer

        Public Event ValueChanged As EventHandler
        Public Event AfterExitEditMode As EventHandler

        Public Sub New()
            MyBase.MaxLength = Integer.MaxValue
        End Sub

        Public Property Value As Object
            Get
                If Text = "" Then Return _emptyValue
                Return Text
            End Get
            Set(value As Object)
                Dim t As String = If(value Is Nothing OrElse TypeOf value Is DBNull, "", value.ToString())
                Dim wasEmpty As Object = _emptyValue
                If t = "" Then _emptyValue = value
                If Text <> t Then
                    Text = t
                ElseIf t = "" AndAlso Not Object.Equals(wasEmpty, value) Then
                    RaiseEvent ValueChanged(Me, EventArgs.Empty)
                End If
            End Set
        End Property

        Public Shadows Property MaxLength As Integer
            Get
                Return _maxLength
            End Get
            Set(value As Integer)
                _maxLength = value
            End Set
        End Property

        ''' <summary>
        ''' Only stored in this stub: an empty editor shows no text, unlike Infragistics, which
        ''' shows NullText while the editor holds no value.
        ''' </summary>
        Public Property NullText As String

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
        ''' Kept but never applied here, while Infragistics uses it to style the null text it shows.
        ''' </summary>
        Public Property NullTextAppearance As Appearance
            Get
                If _nullTextAppearance Is Nothing Then _nullTextAppearance = New Appearance()
                Return _nullTextAppearance
            End Get
            Set(value As Appearance)
                _nullTextAppearance = value
            End Set
        End Property

        Private Sub OnAppearanceChanged(sender As Object, e As EventArgs)
            If _appearance Is Nothing Then Return
            _appearance.ApplyTo(Me)
            If _appearance.HasTextAlign() Then
                Select Case _appearance.TextHAlign
                    Case HAlign.Center : TextAlign = HorizontalAlignment.Center
                    Case HAlign.Right : TextAlign = HorizontalAlignment.Right
                    Case Else : TextAlign = HorizontalAlignment.Left
                End Select
            End If
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Me.ReadOnly OrElse _maxLength <= 0 OrElse Char.IsControl(e.KeyChar) Then Return
            If TextLength - SelectionLength >= _maxLength Then e.Handled = True
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            MyBase.OnLeave(e)
            RaiseEvent AfterExitEditMode(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Text box holding a number; Value is a Decimal or DBNull.</summary>
    Public Class UltraNumericEditor
        Inherits TextBox
        Implements ISupportInitialize

        Public Property Value As Object
            Get
                Dim d As Decimal
                If Decimal.TryParse(Text, d) Then Return d
                Return DBNull.Value
            End Get
            Set(value As Object)
                Text = If(value Is Nothing OrElse TypeOf value Is DBNull, "", value.ToString())
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>CheckBox; Style = Button shows it as a toggle button.</summary>
    Public Class UltraCheckEditor
        Inherits CheckBox
        Implements ISupportInitialize

        Private _appearance As Appearance
        Private _checkedAppearance As Appearance
        Private _style As EditCheckStyle

        Public Shadows Property Appearance As Appearance
            Get
                If _appearance Is Nothing Then Me.Appearance = New Appearance()
                Return _appearance
            End Get
            Set(value As Appearance)
                _appearance = AppearanceLink.Swap(_appearance, value, AddressOf OnLookChanged)
                OnLookChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Never applied in this stub, so checked and unchecked states look the same unless the
        ''' caller recolours them; Infragistics applies it while the editor is checked.
        ''' </summary>
        Public Property CheckedAppearance As Appearance
            Get
                If _checkedAppearance Is Nothing Then _checkedAppearance = New Appearance()
                Return _checkedAppearance
            End Get
            Set(value As Appearance)
                _checkedAppearance = value
            End Set
        End Property

        Public Property BackColorInternal As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Public Property Style As EditCheckStyle
            Get
                Return _style
            End Get
            Set(value As EditCheckStyle)
                _style = value
                MyBase.Appearance = If(value = EditCheckStyle.Button, System.Windows.Forms.Appearance.Button, System.Windows.Forms.Appearance.Normal)
            End Set
        End Property

        Private Sub OnLookChanged(sender As Object, e As EventArgs)
            If _appearance Is Nothing Then Return
            _appearance.ApplyTo(Me)
            If _appearance.Image IsNot Nothing Then
                Image = _appearance.ImageAsImage
                ImageAlign = _appearance.ImageAlign(HAlign.Center, VAlign.Middle)
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>ComboBox with designer ValueListItems or a bound DataSource, a Value, ValueChanged,
    ''' and LimitToList checked on leaving (ItemNotInList).</summary>
    Public Class UltraComboEditor
        Inherits ComboBox
        Implements ISupportInitialize

        Private ReadOnly _items As New ValueListItemsCollection()
        Private _appearance As Appearance
        Private _nullTextAppearance As Appearance
        Private _emptyValue As Object
        Private _lastValue As Object
        Private _quiet As Boolean
        Private _autoComplete As AutoCompleteMode

        Public Event ValueChanged As EventHandler
        Public Event ItemNotInList As ValidationErrorEventHandler

        Public Sub New()
            AddHandler _items.Changed, AddressOf OnItemsChanged
        End Sub

        Public Shadows ReadOnly Property Items As ValueListItemsCollection
            Get
                Return _items
            End Get
        End Property

        Public Property LimitToList As Boolean
        ''' <summary>
        ''' Only stored here and never shown in an empty combo, unlike Infragistics, which displays
        ''' NullText when there is no value.
        ''' </summary>
        Public Property NullText As String
        ''' <summary>
        ''' Only stored and ignored in this stub, while in Infragistics it chooses how typed text
        ''' filters the suggestion list.
        ''' </summary>
        Public Property AutoSuggestFilterMode As AutoSuggestFilterMode
        ''' <summary>
        ''' Shadows the ComboBox property and is only stored, so typing is not limited here, unlike
        ''' Infragistics, where MaxLength caps the length of the editor's text.
        ''' </summary>
        Public Shadows Property MaxLength As Integer

        Public Shadows Property AutoCompleteMode As AutoCompleteMode
            Get
                Return _autoComplete
            End Get
            Set(value As AutoCompleteMode)
                _autoComplete = value
                Try
                    ' Only SuggestAppend reaches the ComboBox, with the list items as source. Any
                    ' other mode is merely stored, so setting SuggestAppend and then another mode
                    ' leaves suggest-append switched on, whereas in Infragistics each mode takes
                    ' effect.
                    If value = AutoCompleteMode.SuggestAppend Then
                        MyBase.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
                        MyBase.AutoCompleteSource = AutoCompleteSource.ListItems
                    End If
                Catch ex As Exception
                End Try
            End Set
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

        Public Property NullTextAppearance As Appearance
            Get
                If _nullTextAppearance Is Nothing Then _nullTextAppearance = New Appearance()
                Return _nullTextAppearance
            End Get
            Set(value As Appearance)
                _nullTextAppearance = value
            End Set
        End Property

        Private Sub OnAppearanceChanged(sender As Object, e As EventArgs)
            If _appearance IsNot Nothing Then _appearance.ApplyTo(Me)
        End Sub

        Private Sub OnItemsChanged(sender As Object, e As EventArgs)
            If MyBase.DataSource IsNot Nothing Then Return
            Dim keep As Object = Value
            _quiet = True
            Try
                MyBase.Items.Clear()
                For Each item As ValueListItem In _items
                    MyBase.Items.Add(item)
                Next
                SelectValue(keep)
            Finally
                _quiet = False
            End Try
            _lastValue = Value
        End Sub

        ''' <summary>Binding never picks an item by itself: the old value is kept if the new list has it.</summary>
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                Dim keep As Object = Value
                _quiet = True
                Try
                    MyBase.DataSource = value
                    If value Is Nothing Then
                        MyBase.Items.Clear()
                        For Each item As ValueListItem In _items
                            MyBase.Items.Add(item)
                        Next
                    End If
                    SelectValue(keep)
                Finally
                    _quiet = False
                End Try
                _lastValue = Value
            End Set
        End Property

        Public Property Value As Object
            Get
                Dim i As Integer = IndexOfText()
                If i >= 0 Then Return ItemValue(i)
                If Text = "" Then Return _emptyValue
                Return Text
            End Get
            Set(value As Object)
                _quiet = True
                Try
                    SelectValue(value)
                Finally
                    _quiet = False
                End Try
                CheckValueChanged()
            End Set
        End Property

        ''' <summary>Empties the list (unbinding it) and the text.</summary>
        Public Sub Clear()
            _quiet = True
            Try
                If MyBase.DataSource IsNot Nothing Then MyBase.DataSource = Nothing
                MyBase.Items.Clear()
                Text = ""
            Finally
                _quiet = False
            End Try
            CheckValueChanged()
        End Sub

        ''' <summary>The item whose display text is the current text (the selected one first), or -1.</summary>
        Private Function IndexOfText() As Integer
            Dim i As Integer = SelectedIndex
            If i >= 0 AndAlso i < MyBase.Items.Count AndAlso GetItemText(MyBase.Items(i)) = Text Then Return i
            If Text = "" Then Return -1
            Return FindStringExact(Text)
        End Function

        Private Function ItemValue(index As Integer) As Object
            Dim item As Object = MyBase.Items(index)
            If TypeOf item Is ValueListItem Then Return DirectCast(item, ValueListItem).DataValue
            If MyBase.DataSource IsNot Nothing AndAlso Not String.IsNullOrEmpty(ValueMember) Then Return FilterItemOnProperty(item, ValueMember)
            Return item
        End Function

        Private Sub SelectValue(v As Object)
            Dim found As Integer = -1
            If v IsNot Nothing AndAlso Not TypeOf v Is DBNull Then
                For i As Integer = 0 To MyBase.Items.Count - 1
                    Dim iv As Object = ItemValue(i)
                    If Object.Equals(iv, v) OrElse (iv IsNot Nothing AndAlso iv.ToString() = v.ToString()) Then
                        found = i
                        Exit For
                    End If
                Next
            End If
            If found >= 0 Then
                SelectedIndex = found
            Else
                SelectedIndex = -1
                SelectedIndex = -1
                If v Is Nothing OrElse TypeOf v Is DBNull OrElse v.ToString() = "" Then
                    _emptyValue = v
                    Text = ""
                Else
                    Text = v.ToString()
                End If
            End If
        End Sub

        Private Sub CheckValueChanged()
            If _quiet Then Return
            Dim v As Object = Value
            If Object.Equals(v, _lastValue) Then Return
            _lastValue = v
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            CheckValueChanged()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            CheckValueChanged()
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            MyBase.OnValidating(e)
            If e.Cancel OrElse Not LimitToList Then Return
            If IndexOfText() >= 0 Then Return
            Dim args As New ValidationErrorEventArgs(Text)
            RaiseEvent ItemNotInList(Me, args)
            If args.RetainFocus Then e.Cancel = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
