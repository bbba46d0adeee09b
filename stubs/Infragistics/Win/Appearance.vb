' Stand-in for Infragistics.Win: Appearance, FontData, ValueListItem(s) and the shared enums (own code, built on WinForms).
Imports System.ComponentModel

Namespace Infragistics.Win

    ''' <summary>A bag of look settings; the owning control listens to Changed and applies colours/font.</summary>
    Public Class Appearance
        Private _backColor As Color = Color.Empty
        Private _foreColor As Color = Color.Empty
        Private _image As Object
        Private _textHAlign As HAlign = HAlign.Default
        Private _textVAlign As VAlign = VAlign.Default
        Private ReadOnly _fontData As FontData

        Friend Event Changed As EventHandler

        Public Sub New()
            _fontData = New FontData(Me)
        End Sub

        Friend Sub RaiseChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value : RaiseChanged()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value : RaiseChanged()
            End Set
        End Property

        Public Property Image As Object
            Get
                Return _image
            End Get
            Set(value As Object)
                _image = value : RaiseChanged()
            End Set
        End Property

        Public Property TextHAlign As HAlign
            Get
                Return _textHAlign
            End Get
            Set(value As HAlign)
                _textHAlign = value : RaiseChanged()
            End Set
        End Property

        Public Property TextVAlign As VAlign
            Get
                Return _textVAlign
            End Get
            Set(value As VAlign)
                _textVAlign = value : RaiseChanged()
            End Set
        End Property

        Public Property TextHAlignAsString As String
            Get
                Return _textHAlign.ToString()
            End Get
            Set(value As String)
                TextHAlign = CType([Enum].Parse(GetType(HAlign), value, True), HAlign)
            End Set
        End Property

        Public Property TextVAlignAsString As String
            Get
                Return _textVAlign.ToString()
            End Get
            Set(value As String)
                TextVAlign = CType([Enum].Parse(GetType(VAlign), value, True), VAlign)
            End Set
        End Property

        Public ReadOnly Property FontData As FontData
            Get
                Return _fontData
            End Get
        End Property

        ' Kept only; no drawing engine behind them.
        Public Property BackColor2 As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BorderColor As Color
        Public Property BorderColor2 As Color
        Public Property BorderColor3DBase As Color
        Public Property ImageBackground As Image
        Public Property ImageBackgroundStyle As ImageBackgroundStyle
        Public Property ImageHAlign As HAlign
        Public Property ImageVAlign As VAlign
        Public Property ThemedElementAlpha As Alpha

        ''' <summary>The image as a Drawing.Image (Image may hold a Bitmap or an Icon).</summary>
        Friend ReadOnly Property ImageAsImage As Image
            Get
                If TypeOf _image Is Image Then Return DirectCast(_image, Image)
                If TypeOf _image Is Icon Then Return DirectCast(_image, Icon).ToBitmap()
                Return Nothing
            End Get
        End Property

        ''' <summary>Maps the settings onto the plain control properties.</summary>
        Friend Sub ApplyTo(c As Control)
            If c Is Nothing Then Return
            If Not _foreColor.IsEmpty Then c.ForeColor = _foreColor
            If Not _backColor.IsEmpty Then c.BackColor = _backColor
            Dim f As Font = _fontData.MakeFont(c.Font)
            If f IsNot Nothing Then c.Font = f
        End Sub

        ' ContentAlignment from TextHAlign/TextVAlign; Default parts take the given defaults.
        Friend Function TextAlign(defH As HAlign, defV As VAlign) As ContentAlignment
            Return Align(_textHAlign, _textVAlign, defH, defV)
        End Function

        Friend Function ImageAlign(defH As HAlign, defV As VAlign) As ContentAlignment
            Return Align(ImageHAlign, ImageVAlign, defH, defV)
        End Function

        Friend Function HasTextAlign() As Boolean
            Return _textHAlign <> HAlign.Default OrElse _textVAlign <> VAlign.Default
        End Function

        Friend Shared Function Align(h As HAlign, v As VAlign, defH As HAlign, defV As VAlign) As ContentAlignment
            If h = HAlign.Default Then h = defH
            If v = VAlign.Default Then v = defV
            Dim col As Integer = 0, row As Integer = 1
            If h = HAlign.Center Then col = 1
            If h = HAlign.Right Then col = 2
            If v = VAlign.Top Then row = 0
            If v = VAlign.Bottom Then row = 2
            Return CType(1 << (row * 4 + col), ContentAlignment)
        End Function
    End Class

    Public Class FontData
        Private ReadOnly _owner As Appearance
        Private _name As String
        Private _bold As String
        Private _italic As String

        Friend Sub New(owner As Appearance)
            _owner = owner
        End Sub

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value : _owner.RaiseChanged()
            End Set
        End Property

        Public Property BoldAsString As String
            Get
                Return _bold
            End Get
            Set(value As String)
                _bold = value : _owner.RaiseChanged()
            End Set
        End Property

        Public Property ItalicAsString As String
            Get
                Return _italic
            End Get
            Set(value As String)
                _italic = value : _owner.RaiseChanged()
            End Set
        End Property

        Friend Function MakeFont(baseFont As Font) As Font
            If String.IsNullOrEmpty(_name) AndAlso String.IsNullOrEmpty(_bold) AndAlso String.IsNullOrEmpty(_italic) Then Return Nothing
            Dim style As FontStyle = baseFont.Style
            If String.Equals(_bold, "True", StringComparison.OrdinalIgnoreCase) Then style = style Or FontStyle.Bold
            If String.Equals(_italic, "True", StringComparison.OrdinalIgnoreCase) Then style = style Or FontStyle.Italic
            Dim fam As String = If(String.IsNullOrEmpty(_name), baseFont.FontFamily.Name, _name)
            Try
                Return New Font(fam, baseFont.Size, style)
            Catch ex As ArgumentException
                Return New Font(baseFont, style)
            End Try
        End Function
    End Class

    Public Class ValueListItem
        Public Property DataValue As Object
        Public Property DisplayText As String

        Public Overrides Function ToString() As String
            If DisplayText IsNot Nothing Then Return DisplayText
            Return If(DataValue Is Nothing, "", DataValue.ToString())
        End Function
    End Class

    Public Class ValueListItemsCollection
        Implements IEnumerable(Of ValueListItem)
        Private ReadOnly _items As New List(Of ValueListItem)
        Friend Event Changed As EventHandler

        ''' <summary>
        ''' Items can only be added here, and only as a batch; the library's collection also has Add
        ''' for a single item and Clear.
        ''' </summary>
        Public Sub AddRange(items As ValueListItem())
            _items.AddRange(items)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ValueListItem) Implements IEnumerable(Of ValueListItem).GetEnumerator
            Return _items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum HAlign
        [Default]
        Left
        Center
        Right
    End Enum

    Public Enum VAlign
        [Default]
        Top
        Middle
        Bottom
    End Enum

    Public Enum Alpha
        [Default]
        Transparent
    End Enum

    Public Enum AutoCompleteMode
        [Default]
        SuggestAppend
    End Enum

    Public Enum AutoSuggestFilterMode
        [Default]
        Contains
    End Enum

    Public Enum EditCheckStyle
        [Default]
        Button
    End Enum

    Public Enum GradientStyle
        [Default]
        Vertical
    End Enum

    Public Enum ImageBackgroundStyle
        [Default]
        Tiled
    End Enum

    Public Enum UIElementButtonStyle
        [Default]
        ButtonSoft
        Office2003ToolbarButton
        Office2007RibbonButton
    End Enum

End Namespace
