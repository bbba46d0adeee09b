''' <summary>
''' The info window (ribbon Info): program, version, licence holder and the hardware number of this
''' computer.
''' </summary>
Public Class frmInfo

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.FSVPBIcon

        lblVersion.Text = "Version " & strSYSFSVPruefbuchVersion
        If bolSYSAppLizenzGueltig = True Then
            lblLizenz.Text = "Lizenziert für: " & strSYSAppKunde & ", " & strSYSAppOrt & vbCrLf & "Lizenzschlüssel: " & strSYSAppLizenzkey
        Else
            lblLizenz.Text = "Keine gültige Lizenz"
        End If
        lblMachineID.Text = "Hardwarenummer: " & strSYSMachineID
    End Sub

    Private Sub butSchliessen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSchliessen.Click
        Me.Close()
    End Sub

End Class
