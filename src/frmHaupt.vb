' Main MDI window of the application. The constructor sets German texts for the grid, toolbar,
' tabbed-MDI and filter dialogs, creates missing data folders and database files, checks write
' rights and user privileges, and hides the ribbon. Load only starts timStart; its first tick runs
' InitializeLizenzen and then MakeMenu, which shows the ribbon tabs that fit the license result.
' Child forms are created by name through reflection and shown either as modal dialogs or as
' maximized MDI children. Tab events of the tabbed MDI manager pass the current child to
' MakeRibbonTabSelect, so that child can push its own ribbon group.
Option Explicit On
Option Strict Off

Imports System.ComponentModel
Imports System.IO
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports System.Windows.Forms

Public Class frmHaupt

    Dim aktFRMSplash As frmSplash
    ''' <summary>
    ''' Set True while InitializeLizenzen, Datenloeschen and HauptDatenladen rebuild state;
    ''' Datenloeschen and HauptDatenladen reset it to False when done.
    ''' </summary>
    Dim bolAufbau As Boolean = True
    Dim bolDatenlesenNochmals As Boolean
    Dim bolStartInhalt As Boolean = False
    Dim bolStartLizenzBeendetUpdateDurchfuehren As Boolean = False
    Dim bolStartDatenUpdateV1 As Boolean = False
    ''' <summary>
    ''' Set True by InitializeLizenzen when the license dialog is cancelled or fails, the license is
    ''' still invalid afterwards, or another instance is running; timStart_Tick reads it after
    ''' startup.
    ''' </summary>
    Dim bolStartCloseMe As Boolean = False
    Dim bolSucheGeaendert As Boolean
    ''' <summary>
    ''' Makes the timStart tick run the startup sequence once. The constructor clears it early when
    ''' write rights are missing, so license initialization never runs in that case.
    ''' </summary>
    Dim bolFirsttime As Boolean = True
    Dim strAlterWert As String
    Dim strGroupe As String

    ''' <summary>
    ''' Holds the style library loaded from the embedded .isl resource in InitializeAppStyling.
    ''' </summary>
    Private _appStylingLibrary As Infragistics.Win.AppStyling.Runtime.ApplicationStyleLibrary = Nothing

    Private WithEvents repInh As C1.C1Report.C1Report
    ' *****************************************************************************
    ' Procedur:   openFormShowDialog
    ' Kurzbeschr: Oeffnet ein Form als Dialog
    ' Aufruf:     openFormShowDialog("frmStart")
    ' Eingabe:    strFormName
    ' Ausgabe:    -
    ' *****************************************************************************
    Private Sub openFormShowDialog(ByVal strFormName As String)
        ' Each call creates a new form instance, so the dialog never reuses an earlier one.
        Dim aktfrm As Form = GetFormByName(strFormName)

        aktfrm.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        aktfrm.MaximizeBox = False
        aktfrm.MinimizeBox = False
        aktfrm.ShowInTaskbar = False
        aktfrm.ControlBox = False
        aktfrm.StartPosition = FormStartPosition.CenterParent
        aktfrm.ShowDialog()

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the modal loop returns.
        aktfrm.Dispose()
    End Sub
    ''' <summary>
    ''' Same as openFormShowDialog, but the dialog has no border and appears in the taskbar.
    ''' </summary>
    Private Sub openFormShowDialogOhne(ByVal strFormName As String)
        Dim aktfrm As Form = GetFormByName(strFormName)

        aktfrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        aktfrm.MaximizeBox = False
        aktfrm.MinimizeBox = False
        aktfrm.ShowInTaskbar = True
        aktfrm.ControlBox = False
        aktfrm.StartPosition = FormStartPosition.CenterParent
        aktfrm.ShowDialog()

        aktfrm.Dispose()
    End Sub
    ' *****************************************************************************
    ' Procedur:   openFormShow
    ' Kurzbeschr: Oeffnet ein Form als Child vom Hauptfrom
    ' Aufruf:     openFormShow("frmStart")
    ' Eingabe:    strFormName
    ' Ausgabe:    -
    ' *****************************************************************************
    Private Sub openFormShow(ByVal strFormName As String)
        ' Compares each child's Name property with the requested name. An open child is only
        ' reused when its Name equals the given name; otherwise a second instance is created
        ' below.
        For Each MDIForm As Form In Me.MdiChildren
            If MDIForm.Name = strFormName Then
                MDIForm.Select()
                Exit Sub
            End If
        Next

        Dim aktfrm As Form = GetFormByName(strFormName)
        aktfrm.MdiParent = Me
        ' Maximized inside the MDI client area, so the tabbed MDI manager shows the child as a
        ' full tab.
        aktfrm.WindowState = FormWindowState.Maximized
        aktfrm.Show()
    End Sub
    ' *****************************************************************************
    ' Function:   GetFormByName
    ' Kurzbeschreibung: Instanziert ein Form aus einem Namen heraus
    ' Aufruf:           GetFormByName(ByVal FormName as string) as Form
    ' Eingabe:          formname - Name des Forms das instanziert werden soll
    ' Ausgabe:          Form (Form-Instanz)
    ' *****************************************************************************
    Private Function GetFormByName(ByVal FormName As String) As Form
        Dim fullName As String
        ' Builds "<assembly name>.<FormName>". For an assembly named App, "frmStart" becomes
        ' "App.frmStart". The type only resolves when its full name has exactly that form.
        fullName = System.Reflection.Assembly.GetExecutingAssembly.GetName().Name + "." + FormName
        ' GetType with throwOnError True raises an exception for an unknown name, and ignoreCase
        ' True lets the case differ. Activator needs a public parameterless constructor. With
        ' Option Strict Off, the Object result is converted to Form implicitly.
        GetFormByName = Activator.CreateInstance(Type.GetType(fullName, True, True))
    End Function


    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.Icon = My.Resources.FSVPBIcon

        Dim renbedorCheckUserPrivileges As clsCheckUserPrivileges
        Dim strTempRoot As String
        Dim strTempName As String
        Dim strTempSettingXML As String
        Dim loc As Infragistics.Shared.ResourceCustomizer
        Dim locToolbars As Infragistics.Shared.ResourceCustomizer
        Dim locGrid As Infragistics.Shared.ResourceCustomizer
        Dim SupportLoc As Infragistics.Shared.ResourceCustomizer
        ' Any exception in this block is caught and shown, and every later step inside it is
        ' skipped. ResumeLayout, the temp-file cleanup and the privilege check below still run.
        Try
            ' Publishes this instance in the shared variable before any helper runs, so code
            ' called during construction can reach the main form.
            aktfrmHaupt = Me

            'für den StartModus
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Start").Visible = False
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Lizenz").Visible = False
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Update").Visible = False
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("RENBEDOR").Visible = False
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Info").Visible = False


            ' Load the default UltraTabbedMdiResourceCustomizer 
            loc = Infragistics.Win.UltraWinTabbedMdi.Resources.Customizer
            ' Strings set on these Infragistics resource customizers apply to every control of
            ' that library in the process. They are set here, before the main form's controls show
            ' any text.
            loc.SetCustomizedString("MenuItemCancel", "Abbruch")
            loc.SetCustomizedString("MenuItemClose", "Schließen")
            loc.SetCustomizedString("MenuItemMaximize", "Maximieren")
            loc.SetCustomizedString("MenuItemMoveToNextGroup", "Zur nächsten Gruppe hinzufügen")
            loc.SetCustomizedString("MenuItemMoveToPreviousGroup", "Zur vorhergehenden Gruppe hinzufügen")
            loc.SetCustomizedString("MenuItemNewHorizontalGroup", "Neue horizontale Gruppe")
            loc.SetCustomizedString("MenuItemNewVerticalGroup", "Neue vertikale Gruppe")
            ' Load the default UltraToolbarResourceCustomizer 
            locToolbars = Infragistics.Win.UltraWinToolbars.Resources.Customizer
            locToolbars.SetCustomizedString("RibbonDisplayOptions", "Multifunktionsleiste Anzeige-Eigenschaften")
            locToolbars.SetCustomizedString("RibbonDisplayOptions_AutoHide_Description", "Multifunktionsleiste ausblenden. Klicken Sie oben.")
            locToolbars.SetCustomizedString("RibbonDisplayOptions_AutoHide_Title", "Multifunktionsleiste automatisch ausblenden")
            locToolbars.SetCustomizedString("RibbonDisplayOptions_Full_Description", "Multifunktionsleiste, Registerkarten<BR/>und Befehle immer anzeigen")
            locToolbars.SetCustomizedString("RibbonDisplayOptions_Full_Title", "Registerkarten und Befehle anzeigen")
            locToolbars.SetCustomizedString("RibbonDisplayOptions_TabsOnly_Description", "Nur Registerkarten anzeigen.<BR/>Klicken Sie auf eine Registerkarte,<BR/>um die Befehle zu zeigen.")
            locToolbars.SetCustomizedString("RibbonDisplayOptions_TabsOnly_Title", "Registerkarten anzeigen")
            locToolbars.SetCustomizedString("RibbonPinButton_Expand_TooltipText", "Multifunktionsleiste erweitern")
            locToolbars.SetCustomizedString("RibbonPinButton_Minimize_TooltipText", "Multifunktionsleiste minimieren")

            ' Load the default UltraGridResourceCustomizer 
            locGrid = Infragistics.Win.UltraWinGrid.Resources.Customizer
            locGrid.SetCustomizedString("FilterDialogApplyLabelText", "Filter auf {0} mit folgenden Kriterien:")
            locGrid.SetCustomizedString("FilterClearButtonToolTip_FilterCell", "Klicken Sie hier, um die Filterkriterien für {0} zu löschen.")
            locGrid.SetCustomizedString("FilterClearButtonToolTip_RowSelector", "Klicken Sie hier, um alle Filterkriterien zu löschen.")
            locGrid.SetCustomizedString("FilterDialogAllComboItem", "Alle (All)")
            locGrid.SetCustomizedString("FilterDialogAnyComboItem", "Jeder (Any)")
            locGrid.SetCustomizedString("FilterDialogCancelButtonText", "Abbrechen")
            locGrid.SetCustomizedString("FilterDialogConditionAddButtonText", "Hinzufügen")
            locGrid.SetCustomizedString("FilterDialogConditionDeleteButtonText", "Löschen")
            locGrid.SetCustomizedString("FilterDialogDeleteButton_AccessibleDescription", "Löschen Sie die ausgewählten Einstellungen.")
            locGrid.SetCustomizedString("FilterDialogOkButtonNoFiltersText", "Kein Filter")
            locGrid.SetCustomizedString("FilterDialogOkButtonText", "&OK")
            locGrid.SetCustomizedString("FilterDialogTitle", "Benutzerdefiniert Filter")
            locGrid.SetCustomizedString("RowFilterDialogBlanksItem", "(Leerzeichen)")
            locGrid.SetCustomizedString("RowFilterDialogDBNullItem", "(DBNull)")
            locGrid.SetCustomizedString("RowFilterDialogEmptyTextItem", "(Leerer Text)")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_Contains", "enthält")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_DoesNotContain", "enthält nicht")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_DoesNotEndWith", "endet nicht mit")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_DoesNotMatch", "keine Übereinstimmung mit")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_DoesNotStartWith", "beginnt nicht mit")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_EndsWith", "endet mit")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_Equals", "=")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_GreaterThan", ">")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_GreaterThanOrEqualTo", ">=")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_LessThan", "<")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_LessThanOrEqualTo", "<=")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_Like", "wie")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_Match", "Übereinstimmung")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_NotEquals", "!=")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_NotLike", "nicht wie")
            locGrid.SetCustomizedString("RowFilterDropDown_Operator_StartsWith", "beginnt mit")
            locGrid.SetCustomizedString("RowFilterDropDownAllItem", "(Alle)")
            locGrid.SetCustomizedString("RowFilterDropDownBlanksItem", "(Leer)")
            locGrid.SetCustomizedString("RowFilterDropDownCustomItem", "(Benutzerdefiniert)")
            locGrid.SetCustomizedString("RowFilterDropDownEquals", "gleich")
            locGrid.SetCustomizedString("RowFilterDropDownErrorsItem", "(Fehler)")
            locGrid.SetCustomizedString("RowFilterDropDownGreaterThan", "größer als")
            locGrid.SetCustomizedString("RowFilterDropDownGreaterThanOrEqualTo", "größer als oder gleich")
            locGrid.SetCustomizedString("RowFilterDropDownLessThan", "weniger als")
            locGrid.SetCustomizedString("RowFilterDropDownLessThanOrEqualTo", "weniger als oder gleich")
            locGrid.SetCustomizedString("RowFilterDropDownLike", "wie")
            locGrid.SetCustomizedString("RowFilterDropDownMatch", "entspricht Regular Expression")
            locGrid.SetCustomizedString("RowFilterDropDownNonBlanksItem", "(Keine Leerzeichen)")
            locGrid.SetCustomizedString("RowFilterDropDownNonErrorsItem", "(Keine Fehler)")
            locGrid.SetCustomizedString("RowFilterDropDownNotEquals", "ist nicht gleich")
            locGrid.SetCustomizedString("RowFilterLogicalOperator_And", "AND")
            locGrid.SetCustomizedString("RowFilterLogicalOperator_Or", "OR")
            locGrid.SetCustomizedString("RowFilterPatternCaption", "Ungültiges Suchmuster")
            locGrid.SetCustomizedString("RowFilterPatternError", "Fehler beim Analysieren von {0}. Bitte geben Sie ein gültiges Suchmuster ein.")
            locGrid.SetCustomizedString("RowFilterPatternException", "Ungültiges Suchmuster {0}.")
            locGrid.SetCustomizedString("RowFilterRegexError", "Fehler beim Analysieren der Regular Expression {0}. Bitte geben Sie eine gültige Regular Expression ein.")
            locGrid.SetCustomizedString("RowFilterRegexErrorCaption", "Ungültige Regular Expression")
            locGrid.SetCustomizedString("RowFilterRegexException", "Ungültige Regular Expression {0}.")

            SupportLoc = Infragistics.Win.SupportDialogs.Resources.Customizer
            SupportLoc.SetCustomizedString("FilterUIProvider_Menu_ClearFilter", "Filter löschen")
            SupportLoc.SetCustomizedString("FilterUIProvider_CancelButton", "Abbrechen")
            SupportLoc.SetCustomizedString("FilterUIProvider_Menu_TextFilters", "Text&filter")
            SupportLoc.SetCustomizedString("UltraGridFilterUIProvider_EqualsOperand", "Ist gl&eich...")
            SupportLoc.SetCustomizedString("UltraGridFilterUIProvider_DoesNotEqualOperand", "Ist &nicht gleich...")
            SupportLoc.SetCustomizedString("UltraGridFilterUIProvider_BeginsWithOperand", "Beginnt m&it...")
            SupportLoc.SetCustomizedString("UltraGridFilterUIProvider_EndsWithOperand", "Endet mi&t...")
            SupportLoc.SetCustomizedString("UltraGridFilterUIProvider_ContainsOperand", "E&nthält...")
            SupportLoc.SetCustomizedString("UltraGridFilterUIProvider_DoesNotContainOperand", "Enthält &nicht...")
            SupportLoc.SetCustomizedString("UltraGridFilterUIProvider_CustomFilter", "Benutzerdefinierter &Filter...")
            ' Paired with the ResumeLayout after the Try block, so layout resumes even when a step
            ' here throws.
            SuspendLayout()
            aktfrmHaupt = Me
            ' Base title with the version. InitializeLizenzen sets it again and may switch it to
            ' an edition-specific title.
            Me.Text = "RENBEDOR Prüfbuch LB-VI 6 V " & strSYSFSVPruefbuchVersion

            ' Counterpart of SetFormStart, which frmHaupt_FormClosing calls.
            GetFormStart()

            'User-Ordner überprüfen
            strTempRoot = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
            strTempName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
            strTempSettingXML = strTempName & "\RENBEDORPruef6\Settings.xml"

            ' Dir$ returns an empty string when the folder is missing. Rights are set only on
            ' folders created here, never on existing ones.
            If Dir$(strTempRoot & "\RENBEDORPruef6", FileAttribute.Directory) = "" Then
                MkDir(strTempRoot & "\RENBEDORPruef6")
                SetAccountRights(strTempRoot & "\RENBEDORPruef6")
            End If
            ' The user database file is created through MakeExtractDB only when it does not exist,
            ' so an existing file is never replaced.
            If System.IO.File.Exists(strSYSDBUserPfad & "\RENBEDORPruef6User.fgd") = False Then
                MakeExtractDB("RENBEDORPruef6User", strSYSDBUserPfad, "RENBEDORPruef6User.fgd")
            End If
            If Dir$(strTempName & "\RENBEDORPruef6", FileAttribute.Directory) = "" Then
                MkDir(strTempName & "\RENBEDORPruef6")
                SetAccountRights(strTempName & "\RENBEDORPruef6")
            End If
            If Dir$(strTempName & "\RENBEDORPruef6\Protokolle", FileAttribute.Directory) = "" Then
                MkDir(strTempName & "\RENBEDORPruef6\Protokolle")
                SetAccountRights(strTempName & "\RENBEDORPruef6\Protokolle")
            End If

            ' Same rule for the main database in strSYSDBPfad.
            If System.IO.File.Exists(strSYSDBPfad & "\RENBEDORPruef6.fgd") = False Then
                MakeExtractDB("RENBEDORPruef6", strSYSDBPfad, "RENBEDORPruef6.fgd")
            End If

            ' Until the license is known, only the reduced ribbon is shown.
            MakeMenu(False)

            ' Runs inside the Try, so a missing or unreadable style resource is reported in the
            ' message box instead of stopping construction.
            InitializeUI()


            ' *************************************************************************
            ' Rechte überprüfen und gegebenenfalls Berechtigungen ändern
            ' *************************************************************************
            'Serial
            strSYSMachineID = GetMachineID()
            Dim tmpmachinename As String = ""
            tmpmachinename = Environment.MachineName & "\" & Environment.UserName
            ' The workstation string is cut to 30 characters. For example, a 20-character machine
            ' name, a backslash and a 15-character user name give 36 characters, and only the
            ' first 30 are kept.
            If tmpmachinename.Length > 30 Then
                tmpmachinename = tmpmachinename.Substring(0, 30)
            End If
            strSYSArbeitsplatz = tmpmachinename


            ' Wenn der DBPfad belegt ist testen auf Schreibrechte auf den Daten-Ordner und auf die Datenbank RENBEDORPruef6.fgd
            If strSYSDBPfad = "" Then
            Else
                Dim bolSchreibrechteOK As Boolean = True
                Dim sys As AccessRightsDetail
                ' Both the data folder and the database file must grant either FullControl or
                ' Write. If either check fails, bolSchreibrechteOK becomes False.
                sys = CheckAccountRights(strSYSDBPfad)
                If sys.bolFullControl = True Or sys.bolWrite = True Then
                Else
                    bolSchreibrechteOK = False
                End If
                sys = CheckAccountRights(strSYSDBPfad & "\RENBEDORPruef6.fgd")
                If sys.bolFullControl = True Or sys.bolWrite = True Then
                Else
                    bolSchreibrechteOK = False
                End If
                If bolSchreibrechteOK = False Then
                    MessageBox.Show("Die Software kann nicht verwendet werden, da Sie " & _
                            "keine Schreiberechte für den Datenordener " & _
                            "und/oder den Datenfile besitzen!", "Schreiberechte nicht vorhanden", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)

                    ' With bolFirsttime False, timStart_Tick does nothing, so the license check
                    ' and the full ribbon never come up. The window stays in the reduced state set
                    ' by MakeMenu(False).
                    bolFirsttime = False
                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Der Programmstart konnte nicht vollständig durchgeführt werden: " & ex.Message, "RENBEDOR Prüfbuch", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
        End Try

        ResumeLayout()

        ' A leftover update file in the temp folder is removed. A failed delete, such as a locked
        ' file, is ignored so startup goes on.
        Dim strFilePath As String = System.IO.Path.GetTempPath()
        If File.Exists(Path.Combine(strFilePath, strSYSUpdateDatei)) Then
            Try
                File.Delete(Path.Combine(strFilePath, strSYSUpdateDatei))
            Catch ex As Exception

            End Try
        End If

        ' The privilege results are copied into shared flags, and the checker object is then
        ' released.
        renbedorCheckUserPrivileges = New clsCheckUserPrivileges
        renbedorCheckUserPrivileges.CheckUserPrivileges()
        bolSYSInAdminGroup = renbedorCheckUserPrivileges.InAdminGroup
        bolSYSRunAsAdmin = renbedorCheckUserPrivileges.RunAsAdmin
        bolSYSIsElevated = renbedorCheckUserPrivileges.IsElevated
        bolSYSIntegrityLevel = renbedorCheckUserPrivileges.IntegrityLevel
        renbedorCheckUserPrivileges = Nothing

        ' The ribbon tool-click handler is attached last, after the whole ribbon setup.
        AddHandler MainUltraToolbarsManager.ToolClick, AddressOf MainUltraToolbarsManager_ToolClick
    End Sub

    Private Sub InitializeUI()
        InitializeAppStyling()
    End Sub

    ''' <summary>
    ''' The GetManifestResourceStream(Type, name) overload looks up the name relative to the
    ''' namespace of frmHaupt. UpdateStyleManager applies the loaded library to the application's
    ''' style manager, so all Infragistics controls take on that style.
    ''' </summary>
    Private Sub InitializeAppStyling()

        ' Loading the saved Style Library from the ISL file embedded in the project assembly.
        _appStylingLibrary = New Infragistics.Win.AppStyling.Runtime.ApplicationStyleLibrary()

        Using stream As IO.Stream = GetType(frmHaupt).Module.Assembly.GetManifestResourceStream(GetType(frmHaupt), "Office2013DarkGray.isl")
            _appStylingLibrary.Load(stream)
        End Using

        _appStylingLibrary.UpdateStyleManager()

    End Sub
    Private Sub frmHaupt_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub


    ''' <summary>
    ''' The startup work runs in the first timer tick, not in the constructor or Load, so the main
    ''' window already exists when modal license dialogs use it as their owner.
    ''' </summary>
    Private Sub timStart_Tick(ByVal sender As System.Object, ByVal e As EventArgs) Handles timStart.Tick
        If bolFirsttime = True Then
            bolFirsttime = False

            timStart.Stop()
            timStart.Enabled = False

            ' The form is disabled during license initialization so the user cannot click ribbon
            ' tools. DoEvents and Refresh repaint the window before the long work starts.
            Me.Enabled = False
            Application.DoEvents()
            Me.Refresh()
            InitializeLizenzen()

            If bolStartCloseMe = True Then
                MakeMenu(False)
            End If

            ' The ribbon ends up showing the full or the reduced set of tabs, depending on the
            ' license flag left by InitializeLizenzen.
            MakeMenu(bolSYSAppLizenzGueltig)

            timStart.Stop()
            timStart.Enabled = False

            Me.Enabled = True
            ' The automatic update dialog opens only when the Pruefbuch table is empty while
            ' license rows exist.
            If dtPruefbuch.Rows.Count = 0 And dtAppLizenzen.Rows.Count > 0 Then
                Dim aktfrm As New frmLokalWebUpdate
                aktfrm.bolAutoupdate = True
                aktfrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                aktfrm.MaximizeBox = False
                aktfrm.MinimizeBox = False
                aktfrm.ShowInTaskbar = True
                aktfrm.ControlBox = False
                aktfrm.StartPosition = FormStartPosition.CenterParent
                aktfrm.ShowDialog()
                aktfrm.Dispose()
            End If
            Me.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Resets every license variable and data table, then calls MakeStart. The license assistant
    ''' opens only when the license is still invalid after MakeStart. After a valid license, the
    ''' code checks for a second instance and for a server OS, and finally sets the title by
    ''' edition. Each failure path sets bolStartCloseMe and returns early.
    ''' </summary>
    Private Sub InitializeLizenzen()
        bolAufbau = True
        Application.DoEvents()
        Me.Refresh()
        Application.DoEvents()
        ' New, empty tables replace the earlier ones, so nothing from a previous run survives a
        ' new initialization.
        dtProxy = New DataTable
        dtAppLizenzen = New DataTable
        dtAppLizenzenArtikel = New DataTable
        dtProjekte = New DataTable
        dtPruefbuch = New DataTable
        dsPrintTabelleConfig = New DataSet

        strSYSAppKunde = ""
        strSYSAppOrt = ""
        strSYSAppLizenzkey = ""
        strSYSAppRegistrierkey = ""
        strSYSAppFreischaltkey = ""
        intSYSAppLizenzart = 0
        intSYSAppIDINTApplication = 0
        intSYSAppLizenznummer = 0
        strSYSAppIDAppLizenzen = ""
        ' The validity flag is forced to False here, so only MakeStart, or the re-read after the
        ' dialog, can make it True before the test below.
        bolSYSAppLizenzGueltig = False

        MakeStart()

        Dim aktfrm As frmLizenzAssistent
        Dim strStatus As String
        ' *************************************************************************
        ' (1) Lizenz prüfen sollte nach den Rechten gesichert sein
        ' *************************************************************************
        If bolSYSAppLizenzGueltig = False Then
            aktfrm = New frmLizenzAssistent
            ' The dialog writes its result into this object. That is why Status can still be read
            ' after the form is disposed.
            Dim aktLizenzPur As New clsLizenzPur("", "", "", "", "")
            aktfrm.bolStart = True
            aktfrm.aktLizenzPur = aktLizenzPur
            aktfrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            aktfrm.MaximizeBox = False
            aktfrm.MinimizeBox = False
            aktfrm.ShowInTaskbar = True
            aktfrm.ControlBox = False
            aktfrm.StartPosition = FormStartPosition.CenterScreen
            aktfrm.TopMost = True
            aktfrm.ShowDialog(Me)
            aktfrm.Dispose()

            strStatus = aktLizenzPur.Status

            ' Only the status "Erfolg" counts as success. The proxy, license and print
            ' configuration are then read again, and the license must now be valid. "Close"
            ' (cancelled) and any other status all end startup the same way.
            If strStatus = "Erfolg" Then
                ProxyDatenlesen()
                LizenzDatenlesen()
                PrintTabelleConfigDatenlesen(False)
                If bolSYSAppLizenzGueltig = False Then
                    bolStartCloseMe = True
                    Exit Sub
                End If
            ElseIf strStatus = "Close" Then 'abgebrochen
                bolStartCloseMe = True
                Exit Sub
            Else
                bolStartCloseMe = True 'nicht erfolgreich
                Exit Sub
            End If
        End If
        ' *************************************************************************

        Dim bolAppGestartet As Boolean

        ' License types up to 2 allow only one running instance. MehrfachStart returning True
        ' means another instance was found.
        If intSYSAppLizenzart <= 2 Then ' Enterprise
            bolAppGestartet = MehrfachStart()
            If bolAppGestartet = True Then
                MsgBox("Es wird bereits eine Instanz dieses Programmes ausgeführt!", MsgBoxStyle.Critical)
                bolStartCloseMe = True
                Exit Sub
            End If
        End If

        ' On a server OS the ribbon is reduced and a message is shown, but unlike the instance
        ' check, bolStartCloseMe is not set.
        If intSYSAppLizenzart <= 2 And GetOSISServer() = True Then
            MakeMenu(False)
            MessageBox.Show("Die Verwendung des RENBEDOR Prüfbuch Programmes auf einem Server ist " & _
     "untersagt!", _
     "RENBEDOR Prüfbuch Lizenzverstoß", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End If

        Me.Text = "RENBEDOR Prüfbuch LB-VI 6 V " & strSYSFSVPruefbuchVersion

        ' Application ID 9 selects the Premium title and 10 the Start title; any other ID keeps
        ' the base title set above.
        If intSYSAppIDINTApplication = 9 Then
            Me.Text = "RENBEDOR Prüfbuch LB-VI 6 Premium V " & strSYSFSVPruefbuchVersion
        End If

        If intSYSAppIDINTApplication = 10 Then
            Me.Text = "RENBEDOR Prüfbuch LB-VI 6 Start V " & strSYSFSVPruefbuchVersion
        End If

    End Sub
    ''' <summary>
    ''' Load only starts the timer; the real startup happens in timStart_Tick.
    ''' </summary>
    Private Sub frmHaupt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        timStart.Enabled = True
        timStart.Start()
    End Sub
    ' *****************************************************************************
    ' Procedur:   frmHaupt_FormClosing
    ' Kurzbeschr: Speichert die Starteinstellungen und beendet die Anwendung
    ' Ausgabe:    -
    ' *****************************************************************************
    Private Sub frmHaupt_FormClosing _
        (ByVal sender As Object, _
         ByVal e As System.Windows.Forms.FormClosingEventArgs) _
        Handles MyBase.FormClosing

        ' Errors while saving the start settings are ignored, so closing is never blocked. The
        ' application ends when its main form closes.
        Try
            ' Saves the start settings read by GetFormStart at the next launch.
            SetFormStart()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmHaupt_ResizeBegin _
(ByVal sender As Object, _
 ByVal e As System.EventArgs) _
Handles MyBase.ResizeBegin
        ' Disable layout logic while Form is resized

        Me.SuspendLayout()

    End Sub

    Private Sub frmHaupt_ResizeEnd _
    (ByVal sender As Object, _
     ByVal e As System.EventArgs) _
    Handles MyBase.ResizeEnd
        ' Re-enable layout logic after Form sizing is complete
        Me.ResumeLayout()
    End Sub

    ' *****************************************************************************
    ' Procedur:   HauptDatenladen
    ' Kurzbeschreibung: Daten laden
    ' Aufruf:           HauptDatenladen(bolStart)
    ' Ausgabe:          
    ' *****************************************************************************
    Public Sub HauptDatenladen(ByVal bolStart As Boolean)
        bolAufbau = True

        bolAufbau = False

    End Sub

    ''' <summary>
    ''' Closes every MDI child while bolAufbau is True, then clears the flag.
    ''' </summary>
    Public Sub Datenloeschen()

        bolAufbau = True
        Dim aktfrm As Form
        For Each aktfrm In Me.MdiChildren
            aktfrm.Close()
        Next
        bolAufbau = False
    End Sub

    ''' <summary>
    ''' The assistant opens in edit mode only when license rows already exist. Afterwards the ribbon
    ''' is rebuilt, because the dialog may have changed bolSYSAppLizenzGueltig.
    ''' </summary>
    Private Sub mnuLizenzOeffnen()
        Dim aktfrm As New frmLizenzAssistent
        Dim aktLizenzPur As New clsLizenzPur("", "", "", "", "") 'clsLizenzPur
        aktfrm.aktLizenzPur = aktLizenzPur
        If dtAppLizenzen.Rows.Count > 0 Then
            aktfrm.bolLizenzEdit = True
        Else
            aktfrm.bolLizenzEdit = False
        End If
        aktfrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        aktfrm.MaximizeBox = False
        aktfrm.MinimizeBox = False
        aktfrm.ShowInTaskbar = False
        aktfrm.ControlBox = False
        aktfrm.StartPosition = FormStartPosition.CenterParent
        aktfrm.ShowDialog(Me)
        aktfrm.Dispose()
        MakeMenu(bolSYSAppLizenzGueltig)
    End Sub
    ''' <summary>
    ''' Always opens the assistant in edit mode with a fixed dialog border, then rebuilds the ribbon
    ''' from the current license flag.
    ''' </summary>
    Private Sub openLizenzen()
        Dim aktfrm As New frmLizenzAssistent
        Dim aktLizenzPur As New clsLizenzPur("", "", "", "", "") 'clsLizenzPur
        aktfrm.aktLizenzPur = aktLizenzPur
        aktfrm.bolLizenzEdit = True
        aktfrm.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        aktfrm.MaximizeBox = False
        aktfrm.MinimizeBox = False
        aktfrm.ShowInTaskbar = False
        aktfrm.ControlBox = False
        aktfrm.StartPosition = FormStartPosition.CenterParent
        aktfrm.ShowDialog(Me)
        aktfrm.Dispose()
        MakeMenu(bolSYSAppLizenzGueltig)
    End Sub

    ''' <summary>
    ''' With a valid license, every tab and the StartStart group are shown and Start is selected.
    ''' Otherwise, Start, its group and Update are hidden and Lizenz is selected. Lizenz, Info and
    ''' the remaining tab stay visible in both cases.
    ''' </summary>
    Private Function MakeMenu(ByVal bolLizenzGueltig As Boolean) As Boolean
        'Startbildschirm
        'Enterprise - Menübefehle
        If bolLizenzGueltig = True Then
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Start").Visible = True
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Start").Groups.Item("StartStart").Visible = True
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Lizenz").Visible = True
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Update").Visible = True
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("RENBEDOR").Visible = True
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Info").Visible = True
            Dim aktRibbonTab As Infragistics.Win.UltraWinToolbars.RibbonTab
            aktRibbonTab = MainUltraToolbarsManager.Ribbon.Tabs.Item("Start")
            Me.MainUltraToolbarsManager.Ribbon.SelectedTab = aktRibbonTab
            aktRibbonTab.BringIntoView()

        Else
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Start").Visible = False
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Start").Groups.Item("StartStart").Visible = False
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Lizenz").Visible = True
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Update").Visible = False
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("RENBEDOR").Visible = True
            Me.MainUltraToolbarsManager.Ribbon.Tabs.Item("Info").Visible = True
            Dim aktRibbonTab As Infragistics.Win.UltraWinToolbars.RibbonTab
            aktRibbonTab = MainUltraToolbarsManager.Ribbon.Tabs.Item("Lizenz")
            Me.MainUltraToolbarsManager.Ribbon.SelectedTab = aktRibbonTab
            aktRibbonTab.BringIntoView()
        End If

    End Function


    ''' <summary>
    ''' TabActivated, TabClosed, TabDisplayed and TabSelected all lead to MakeRibbonTabSelect, so
    ''' the ribbon follows whichever child is shown.
    ''' </summary>
    Private Sub UltraTabbedMdiManager1_TabActivated(sender As Object, e As Infragistics.Win.UltraWinTabbedMdi.MdiTabEventArgs) Handles UltraTabbedMdiManager1.TabActivated
        MakeRibbonTabSelect(e.Tab.Form)
    End Sub

    Private Sub UltraTabbedMdiManager1_TabClosed(sender As Object, e As Infragistics.Win.UltraWinTabbedMdi.MdiTabEventArgs) Handles UltraTabbedMdiManager1.TabClosed
        ' DoEvents lets the tab manager settle on its new active tab before it is read. ActiveTab
        ' is Nothing after the last tab closes, and then nothing is selected.
        Application.DoEvents()
        If IsNothing(UltraTabbedMdiManager1.ActiveTab) = False Then
            MakeRibbonTabSelect(UltraTabbedMdiManager1.ActiveTab.Form)
        End If
    End Sub

    Private Sub UltraTabbedMdiManager1_TabDisplayed(sender As Object, e As Infragistics.Win.UltraWinTabbedMdi.MdiTabEventArgs) Handles UltraTabbedMdiManager1.TabDisplayed
        If IsNothing(e.Tab) = False Then
            MakeRibbonTabSelect(e.Tab.Form)
        End If
    End Sub

    Private Sub UltraTabbedMdiManager1_TabSelected(sender As Object, e As Infragistics.Win.UltraWinTabbedMdi.MdiTabEventArgs) Handles UltraTabbedMdiManager1.TabSelected
        If IsNothing(e.Tab) = False Then
            MakeRibbonTabSelect(e.Tab.Form)
        End If
    End Sub
    ''' <summary>
    ''' Chooses the child by its Name and calls that form's PushRibbonGroup. A Nothing form, or one
    ''' whose name matches none of the six cases, is ignored.
    ''' </summary>
    Private Sub MakeRibbonTabSelect(ByRef aktFormFrom As Form)
        If IsNothing(aktFormFrom) = True Then

        Else
            Dim strAktForm As String = aktFormFrom.Name
            Select Case strAktForm
                Case "frmProjekteEingabe"
                    Dim aktfrm As frmProjekteEingabe
                    ' With Option Strict Off this assignment is an implicit cast. It throws if a
                    ' form carries this Name but is of another type.
                    aktfrm = aktFormFrom
                    aktfrm.PushRibbonGroup()
                Case "frmProjekteListe"
                    Dim aktfrm As frmProjekteListe
                    aktfrm = aktFormFrom
                    aktfrm.PushRibbonGroup()
                Case "frmPruefbuchListe"
                    Dim aktfrm As frmPruefbuchListe
                    aktfrm = aktFormFrom
                    aktfrm.PushRibbonGroup()
                Case "frmPruefbuchEingabe"
                    Dim aktfrm As frmPruefbuchEingabe
                    aktfrm = aktFormFrom
                    aktfrm.PushRibbonGroup()

                Case "frmPruefbuchZListe"
                    Dim aktfrm As frmPruefbuchZListe
                    aktfrm = aktFormFrom
                    aktfrm.PushRibbonGroup()
                Case "frmPruefbuchZEingabe"
                    Dim aktfrm As frmPruefbuchZEingabe
                    aktfrm = aktFormFrom
                    aktfrm.PushRibbonGroup()


            End Select
        End If
    End Sub

End Class
