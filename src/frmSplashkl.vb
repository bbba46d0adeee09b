''' <summary>
''' The small splash modShowSplashScreen shows on its own thread; it sets the text of lblNachrichten.
''' </summary>
Public Class frmSplashkl

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
