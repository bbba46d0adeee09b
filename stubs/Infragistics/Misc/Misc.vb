' Stand-in for Infragistics.Win.Misc (UltraButton, UltraLabel, UltraPanel): plain WinForms controls whose
' Appearance is mapped onto colours, font, image and alignment (own code).

Namespace Infragistics.Win

    ''' <summary>Hooks an owner to an Appearance's Changed event (old one unhooked).</summary>
    Friend Module AppearanceLink
        Friend Function Swap(old As Appearance, value As Appearance, handler As EventHandler) As Appearance
            If old IsNot Nothing Then RemoveHandler old.Changed, handler
            If value IsNot Nothing Then AddHandler value.Changed, handler
            Return value
        End Function
    End Module

End Namespace

Namespace Infragistics.Win.Misc

    Public Class UltraButton
        Inherits Button

        Private _appearance As Appearance
        Private _imageSize As Size = Size.Empty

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

        Public Property BackColorInternal As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        ''' <summary>
        ''' ButtonStyle and ShowFocusRect are only stored, and nothing in this stub reads them,
        ''' unlike the Infragistics button, which draws by them.
        ''' </summary>
        Public Property ButtonStyle As UIElementButtonStyle
        Public Property ShowFocusRect As Boolean = True

        Public Property ImageSize As Size
            Get
                Return _imageSize
            End Get
            Set(value As Size)
                _imageSize = value
                OnAppearanceChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub OnAppearanceChanged(sender As Object, e As EventArgs)
            If _appearance Is Nothing Then Return
            _appearance.ApplyTo(Me)
            Dim img As Image = _appearance.ImageAsImage
            If img IsNot Nothing AndAlso Not _imageSize.IsEmpty AndAlso img.Size <> _imageSize Then img = New Bitmap(img, _imageSize)
            Image = img
            ImageAlign = _appearance.ImageAlign(HAlign.Center, VAlign.Middle)
            TextAlign = _appearance.TextAlign(HAlign.Center, VAlign.Middle)
        End Sub
    End Class

    Public Class UltraLabel
        Inherits Label

        Private _appearance As Appearance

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

        Public Property BackColorInternal As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        ''' <summary>
        ''' UseAppStyling is only stored, so no application style is applied whether it is true or
        ''' false, whereas an Infragistics control takes its look from the loaded style library when
        ''' it is true.
        ''' </summary>
        Public Property UseAppStyling As Boolean = True

        Private Sub OnAppearanceChanged(sender As Object, e As EventArgs)
            If _appearance Is Nothing Then Return
            _appearance.ApplyTo(Me)
            ' An appearance whose Image is cleared leaves the label's last image in place, unlike
            ' Infragistics, where the label then shows no image.
            If _appearance.Image IsNot Nothing Then
                Image = _appearance.ImageAsImage
                ImageAlign = _appearance.ImageAlign(HAlign.Left, VAlign.Middle)
            End If
            TextAlign = _appearance.TextAlign(HAlign.Left, VAlign.Top)
        End Sub
    End Class

    ''' <summary>A panel whose children live in ClientArea (a child panel docked Fill).</summary>
    Public Class UltraPanel
        Inherits Panel

        Private ReadOnly _clientArea As New UltraPanelClientArea()
        Private _appearance As Appearance

        Public Sub New()
            _clientArea.Dock = DockStyle.Fill
            Controls.Add(_clientArea)
        End Sub

        Public ReadOnly Property ClientArea As UltraPanelClientArea
            Get
                Return _clientArea
            End Get
        End Property

        ''' <summary>The ClientArea takes the panel's size at once, also while the designer has the layout
        ''' suspended, so that its anchored controls keep their designer distances.</summary>
        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            _clientArea.Bounds = DisplayRectangle
            MyBase.OnSizeChanged(e)
        End Sub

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
            If _appearance Is Nothing Then Return
            _appearance.ApplyTo(Me)
            If _appearance.ImageBackground IsNot Nothing Then
                _clientArea.BackgroundImage = _appearance.ImageBackground
                _clientArea.BackgroundImageLayout = If(_appearance.ImageBackgroundStyle = ImageBackgroundStyle.Tiled, ImageLayout.Tile, ImageLayout.Stretch)
            End If
        End Sub
    End Class

    Public Class UltraPanelClientArea
        Inherits Panel
    End Class

End Namespace
