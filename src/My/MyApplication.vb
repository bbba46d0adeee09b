' Sets up the Windows Forms application at startup and arranges for libraries stored as embedded
' resources to be supplied when the runtime cannot find them on disk. The constructor sets the
' startup options, then stores the current domain in a WithEvents field, which switches on the
' resolve handler. It then registers each library by resource name and file name. Later, when a
' form or type needs one of these libraries, the handler asks EmbeddedAssembly for the assembly
' that matches the requested name.
Namespace My
    Partial Friend Class MyApplication

        Sub New()
            ' Windows authentication makes My.User reflect the current Windows account.
            MyBase.New(Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            ' Assigning the WithEvents field attaches the Handles clause below. Both this and the
            ' registrations must happen here, before the main form is built, because resolution
            ' requests can start as soon as form types that use these libraries are loaded.
            MyDomain = AppDomain.CurrentDomain 'set domain
            ' Several copies of the program may run at once.
            IsSingleInstance = False
            EnableVisualStyles = True
            SaveMySettingsOnExit = True
            ' The process ends when the main form closes, even if other forms are still open.
            ShutdownStyle = Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses

            ' Each call pairs a resource name with the plain file name. The list must cover every
            ' embedded library the forms reference, or loading a type from an unlisted one fails.
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Shared.v19.1.dll", "Infragistics4.Shared.v19.1.dll")
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Win.Misc.v19.1.dll", "Infragistics4.Win.Misc.v19.1.dll")
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Win.SupportDialogs.v19.1.dll", "Infragistics4.Win.SupportDialogs.v19.1.dll")
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Win.UltraWinEditors.v19.1.dll", "Infragistics4.Win.UltraWinEditors.v19.1.dll")
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Win.UltraWinExplorerBar.v19.1.dll", "Infragistics4.Win.UltraWinExplorerBar.v19.1.dll")
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Win.UltraWinGrid.v19.1.dll", "Infragistics4.Win.UltraWinGrid.v19.1.dll")
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Win.UltraWinListView.v19.1.dll", "Infragistics4.Win.UltraWinListView.v19.1.dll")
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Win.UltraWinMaskedEdit.v19.1.dll", "Infragistics4.Win.UltraWinMaskedEdit.v19.1.dll")
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Win.UltraWinStatusBar.v19.1.dll", "Infragistics4.Win.UltraWinStatusBar.v19.1.dll")
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Win.UltraWinTabbedMdi.v19.1.dll", "Infragistics4.Win.UltraWinTabbedMdi.v19.1.dll")
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Win.UltraWinTabControl.v19.1.dll", "Infragistics4.Win.UltraWinTabControl.v19.1.dll")
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Win.UltraWinToolbars.v19.1.dll", "Infragistics4.Win.UltraWinToolbars.v19.1.dll")
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Win.UltraWinTree.v19.1.dll", "Infragistics4.Win.UltraWinTree.v19.1.dll")
            EmbeddedAssembly.Load("LormeRex.Infragistics4.Win.v19.1.dll", "Infragistics4.Win.v19.1.dll")

            EmbeddedAssembly.Load("LormeRex.C1.C1Excel.4.dll", "C1.C1Excel.4.dll")
            EmbeddedAssembly.Load("LormeRex.C1.C1Pdf.4.dll", "C1.C1Pdf.4.dll")
            EmbeddedAssembly.Load("LormeRex.C1.C1Report.4.dll", "C1.C1Report.4.dll")
            EmbeddedAssembly.Load("LormeRex.C1.C1Word.4.dll", "C1.C1Word.4.dll")
            EmbeddedAssembly.Load("LormeRex.C1.C1Zip.4.dll", "C1.C1Zip.4.dll")

            EmbeddedAssembly.Load("LormeRex.C1.Win.4.dll", "C1.Win.4.dll")
            EmbeddedAssembly.Load("LormeRex.C1.Win.BarCode.4.dll", "C1.Win.BarCode.4.dll")
            EmbeddedAssembly.Load("LormeRex.C1.Win.Bitmap.4.dll", "C1.Win.Bitmap.4.dll")
            EmbeddedAssembly.Load("LormeRex.C1.Win.C1BarCode.4.dll", "C1.Win.C1BarCode.4.dll")
            EmbeddedAssembly.Load("LormeRex.C1.Win.C1Document.4.dll", "C1.Win.C1Document.4.dll")
            EmbeddedAssembly.Load("LormeRex.C1.Win.C1DX.4.dll", "C1.Win.C1DX.4.dll")
            EmbeddedAssembly.Load("LormeRex.C1.Win.C1Report.4.dll", "C1.Win.C1Report.4.dll")
            EmbeddedAssembly.Load("LormeRex.C1.Win.ImportServices.4.dll", "C1.Win.ImportServices.4.dll")
        End Sub


        '---------------------- AppDomain Initialization --------------------------
        Private WithEvents MyDomain As AppDomain

        ''' <summary>
        ''' The runtime raises this event only after normal probing fails. If no assembly is
        ''' returned, the load fails as it would without the handler.
        ''' </summary>
        Private Function MyDomain_AssemblyResolve(ByVal sender As Object, ByVal args As ResolveEventArgs) As System.Reflection.Assembly Handles MyDomain.AssemblyResolve
            Return EmbeddedAssembly.GetAssembly(args.Name)
        End Function


        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.frmHaupt
        End Sub

        Protected Overrides Sub OnCreateSplashScreen()
            ' The framework shows this form while OnCreateMainForm runs and closes it once the
            ' main form is ready.
            Me.SplashScreen = My.Forms.frmSplash
        End Sub


    End Class
End Namespace
