''' <summary>
''' The splash screen My.Application shows while frmHaupt starts.
''' </summary>
Public Class frmSplash

    Public Sub New()
        InitializeComponent()
        lblVersion.Text = "Version " & strSYSFSVPruefbuchVersion
    End Sub

End Class
