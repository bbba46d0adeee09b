' Shows a small splash form with a fixed message on its own thread, pumping messages until the
' global flag bolSYSKnotenGetOpen becomes false, then closes it.
Imports System.Threading

Module modShowSplashScreen
    Dim myThread As Thread

    Public Sub OpenSplashScreenBGW()
        myThread = New Thread(AddressOf MakeSplashScreenThread)
        myThread.Start()
    End Sub

    Private Sub MakeSplashScreenThread()
        Dim aktSplashScreen As frmSplashkl

        aktSplashScreen = New frmSplashkl
        aktSplashScreen.TopMost = True
        aktSplashScreen.Show()
        aktSplashScreen.lblNachrichten.Text = "Dokument wird geöffnet"
        aktSplashScreen.lblNachrichten.Refresh()
        System.Windows.Forms.Application.DoEvents()
        aktSplashScreen.Refresh()
        ' DoEvents keeps the form responsive, since this thread runs no message loop of its own.
        Do While bolSYSKnotenGetOpen
            System.Windows.Forms.Application.DoEvents()
        Loop

        aktSplashScreen.Close()
        myThread = Nothing
    End Sub


End Module
