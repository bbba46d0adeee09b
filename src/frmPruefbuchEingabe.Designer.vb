<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPruefbuchEingabe
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim RibbonTab1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("PruefbuchStandardAnzeigen")
        Dim RibbonGroup1 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("PruefbuchStandard")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmPruefbuchEingabeMnuDrucken")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmPruefbuchEingabeMnuBeenden")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MenuBar")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmPruefbuchEingabeMnuDrucken")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmPruefbuchEingabeMnuBeenden")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.tabDetaildaten = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.lblDatensaetze = New Infragistics.Win.Misc.UltraLabel()
        Me.butEditPruefbuchDaten = New Infragistics.Win.Misc.UltraButton()
        Me.dgPruefbuchDaten = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.tabGesamt = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.txtBezeichnung = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblBezeichnung = New Infragistics.Win.Misc.UltraLabel()
        Me.txtGueltigAb = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblGueltigAb = New Infragistics.Win.Misc.UltraLabel()
        Me.txtGueltigBis = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblGueltigBis = New Infragistics.Win.Misc.UltraLabel()
        Me.frmPruefbuchEingabe_Fill_Panel = New Infragistics.Win.Misc.UltraPanel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._frmHaupt_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmHaupt_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmHaupt_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmHaupt_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tabDetaildaten.SuspendLayout()
        CType(Me.dgPruefbuchDaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGesamt.SuspendLayout()
        CType(Me.txtBezeichnung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGueltigAb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGueltigBis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmPruefbuchEingabe_Fill_Panel.ClientArea.SuspendLayout()
        Me.frmPruefbuchEingabe_Fill_Panel.SuspendLayout()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabDetaildaten
        '
        Me.tabDetaildaten.Controls.Add(Me.lblDatensaetze)
        Me.tabDetaildaten.Controls.Add(Me.butEditPruefbuchDaten)
        Me.tabDetaildaten.Controls.Add(Me.dgPruefbuchDaten)
        Me.tabDetaildaten.Location = New System.Drawing.Point(1, 22)
        Me.tabDetaildaten.Name = "tabDetaildaten"
        Me.tabDetaildaten.Size = New System.Drawing.Size(959, 517)
        '
        'lblDatensaetze
        '
        Appearance1.TextHAlignAsString = "Left"
        Me.lblDatensaetze.Appearance = Appearance1
        Me.lblDatensaetze.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblDatensaetze.Location = New System.Drawing.Point(48, 14)
        Me.lblDatensaetze.Name = "lblDatensaetze"
        Me.lblDatensaetze.Size = New System.Drawing.Size(344, 14)
        Me.lblDatensaetze.TabIndex = 402
        Me.lblDatensaetze.Text = "Datensätze:"
        '
        'butEditPruefbuchDaten
        '
        Appearance2.Image = My.Resources.picFolderOpen24
        Appearance2.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance2.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butEditPruefbuchDaten.Appearance = Appearance2
        Me.butEditPruefbuchDaten.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butEditPruefbuchDaten.ImageSize = New System.Drawing.Size(24, 24)
        Me.butEditPruefbuchDaten.Location = New System.Drawing.Point(6, 39)
        Me.butEditPruefbuchDaten.Name = "butEditPruefbuchDaten"
        Me.butEditPruefbuchDaten.Size = New System.Drawing.Size(34, 34)
        Me.butEditPruefbuchDaten.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.butEditPruefbuchDaten, "Anzeigen")
        '
        'dgPruefbuchDaten
        '
        Me.dgPruefbuchDaten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance3.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgPruefbuchDaten.DisplayLayout.Appearance = Appearance3
        Me.dgPruefbuchDaten.DisplayLayout.InterBandSpacing = 10
        Me.dgPruefbuchDaten.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Appearance4.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance4.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance4.ForeColor = System.Drawing.Color.Black
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.dgPruefbuchDaten.DisplayLayout.Override.HeaderAppearance = Appearance4
        Appearance5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgPruefbuchDaten.DisplayLayout.Override.RowAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance6.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance6.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.dgPruefbuchDaten.DisplayLayout.Override.RowSelectorAppearance = Appearance6
        Appearance7.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance7.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance7.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance7.ForeColor = System.Drawing.Color.Black
        Me.dgPruefbuchDaten.DisplayLayout.Override.SelectedRowAppearance = Appearance7
        Me.dgPruefbuchDaten.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgPruefbuchDaten.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgPruefbuchDaten.DisplayLayout.UseFixedHeaders = True
        Me.dgPruefbuchDaten.Location = New System.Drawing.Point(46, 39)
        Me.dgPruefbuchDaten.Name = "dgPruefbuchDaten"
        Me.dgPruefbuchDaten.Size = New System.Drawing.Size(908, 475)
        Me.dgPruefbuchDaten.TabIndex = 4
        '
        'tabGesamt
        '
        Me.tabGesamt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabGesamt.Controls.Add(Me.tabDetaildaten)
        Me.tabGesamt.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabGesamt.Location = New System.Drawing.Point(7, 85)
        Me.tabGesamt.Name = "tabGesamt"
        Me.tabGesamt.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabGesamt.Size = New System.Drawing.Size(961, 540)
        Me.tabGesamt.TabIndex = 3
        UltraTab1.Key = "Detaildaten"
        UltraTab1.TabPage = Me.tabDetaildaten
        UltraTab1.Tag = "Detaildaten"
        UltraTab1.Text = "Detaildaten"
        UltraTab1.ToolTipText = "Detaildaten"
        Me.tabGesamt.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1})
        Me.tabGesamt.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(959, 517)
        '
        'txtBezeichnung
        '
        Me.txtBezeichnung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBezeichnung.AutoSize = False
        Me.txtBezeichnung.Location = New System.Drawing.Point(95, 5)
        Me.txtBezeichnung.Name = "txtBezeichnung"
        Me.txtBezeichnung.ReadOnly = True
        Me.txtBezeichnung.Size = New System.Drawing.Size(872, 21)
        Me.txtBezeichnung.TabIndex = 1
        '
        'lblBezeichnung
        '
        Appearance8.TextHAlignAsString = "Left"
        Me.lblBezeichnung.Appearance = Appearance8
        Me.lblBezeichnung.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblBezeichnung.Location = New System.Drawing.Point(7, 9)
        Me.lblBezeichnung.Name = "lblBezeichnung"
        Me.lblBezeichnung.Size = New System.Drawing.Size(82, 14)
        Me.lblBezeichnung.TabIndex = 401
        Me.lblBezeichnung.Text = "Bezeichnung:"
        '
        'txtGueltigAb
        '
        Me.txtGueltigAb.AutoSize = False
        Me.txtGueltigAb.Location = New System.Drawing.Point(95, 31)
        Me.txtGueltigAb.Name = "txtGueltigAb"
        Me.txtGueltigAb.ReadOnly = True
        Me.txtGueltigAb.Size = New System.Drawing.Size(120, 21)
        Me.txtGueltigAb.TabIndex = 2
        '
        'lblGueltigAb
        '
        Appearance9.TextHAlignAsString = "Left"
        Me.lblGueltigAb.Appearance = Appearance9
        Me.lblGueltigAb.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblGueltigAb.Location = New System.Drawing.Point(7, 35)
        Me.lblGueltigAb.Name = "lblGueltigAb"
        Me.lblGueltigAb.Size = New System.Drawing.Size(82, 14)
        Me.lblGueltigAb.TabIndex = 402
        Me.lblGueltigAb.Text = "Gültig ab:"
        '
        'txtGueltigBis
        '
        Me.txtGueltigBis.AutoSize = False
        Me.txtGueltigBis.Location = New System.Drawing.Point(95, 57)
        Me.txtGueltigBis.Name = "txtGueltigBis"
        Me.txtGueltigBis.ReadOnly = True
        Me.txtGueltigBis.Size = New System.Drawing.Size(120, 21)
        Me.txtGueltigBis.TabIndex = 3
        '
        'lblGueltigBis
        '
        Appearance10.TextHAlignAsString = "Left"
        Me.lblGueltigBis.Appearance = Appearance10
        Me.lblGueltigBis.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblGueltigBis.Location = New System.Drawing.Point(7, 61)
        Me.lblGueltigBis.Name = "lblGueltigBis"
        Me.lblGueltigBis.Size = New System.Drawing.Size(82, 14)
        Me.lblGueltigBis.TabIndex = 403
        Me.lblGueltigBis.Text = "Gültig bis:"
        '
        'frmPruefbuchEingabe_Fill_Panel
        '
        '
        'frmPruefbuchEingabe_Fill_Panel.ClientArea
        '
        Me.frmPruefbuchEingabe_Fill_Panel.ClientArea.Controls.Add(Me.txtGueltigBis)
        Me.frmPruefbuchEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblGueltigBis)
        Me.frmPruefbuchEingabe_Fill_Panel.ClientArea.Controls.Add(Me.txtGueltigAb)
        Me.frmPruefbuchEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblGueltigAb)
        Me.frmPruefbuchEingabe_Fill_Panel.ClientArea.Controls.Add(Me.txtBezeichnung)
        Me.frmPruefbuchEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblBezeichnung)
        Me.frmPruefbuchEingabe_Fill_Panel.ClientArea.Controls.Add(Me.tabGesamt)
        Me.frmPruefbuchEingabe_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmPruefbuchEingabe_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmPruefbuchEingabe_Fill_Panel.Location = New System.Drawing.Point(8, 159)
        Me.frmPruefbuchEingabe_Fill_Panel.Name = "frmPruefbuchEingabe_Fill_Panel"
        Me.frmPruefbuchEingabe_Fill_Panel.Size = New System.Drawing.Size(977, 629)
        Me.frmPruefbuchEingabe_Fill_Panel.TabIndex = 0
        '
        '_frmHaupt_Toolbars_Dock_Area_Top
        '
        Me._frmHaupt_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmHaupt_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmHaupt_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmHaupt_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmHaupt_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmHaupt_Toolbars_Dock_Area_Top.Name = "_frmHaupt_Toolbars_Dock_Area_Top"
        Me._frmHaupt_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(993, 159)
        Me._frmHaupt_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'MainUltraToolbarsManager
        '
        Me.MainUltraToolbarsManager.DesignerFlags = 1
        Me.MainUltraToolbarsManager.DockWithinContainer = Me
        Me.MainUltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MainUltraToolbarsManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MainUltraToolbarsManager.LockToolbars = True
        Me.MainUltraToolbarsManager.MiniToolbar.ToolRowCount = 1
        Me.MainUltraToolbarsManager.Office2007UICompatibility = False
        Me.MainUltraToolbarsManager.OptionSets.Add(OptionSet1)
        Me.MainUltraToolbarsManager.Ribbon.FileMenuStyle = Infragistics.Win.UltraWinToolbars.FileMenuStyle.None
        RibbonTab1.Caption = "Prüfbuch Standard Anzeigen"
        RibbonGroup1.Caption = "Prüfbuch Standard"
        RibbonGroup1.MergeOrder = 5
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool1.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool1.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool2.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2})
        RibbonTab1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup1})
        RibbonTab1.MergeOrder = 20
        Me.MainUltraToolbarsManager.Ribbon.NonInheritedRibbonTabs.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonTab() {RibbonTab1})
        Me.MainUltraToolbarsManager.Ribbon.QuickAccessToolbar.Visible = False
        Me.MainUltraToolbarsManager.Ribbon.Visible = True
        Me.MainUltraToolbarsManager.ShowFullMenusDelay = 500
        Me.MainUltraToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(194, 145)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(102, 63)
        UltraToolbar1.Text = "Menu Bar"
        UltraToolbar1.Visible = False
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.Text = "Standard"
        UltraToolbar2.Visible = False
        Me.MainUltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance11.Image = My.Resources.picResourcesPrint32
        ButtonTool3.SharedPropsInternal.AppearancesLarge.Appearance = Appearance11
        Appearance12.Image = My.Resources.picResourcesPrint
        ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool3.SharedPropsInternal.Caption = "Drucken"
        Appearance13.Image = My.Resources.picDelete32
        ButtonTool4.SharedPropsInternal.AppearancesLarge.Appearance = Appearance13
        Appearance14.Image = My.Resources.picDelete16
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool4.SharedPropsInternal.Caption = "Beenden"
        Me.MainUltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4})
        '
        '_frmHaupt_Toolbars_Dock_Area_Bottom
        '
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 8
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 788)
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.Name = "_frmHaupt_Toolbars_Dock_Area_Bottom"
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(993, 8)
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmHaupt_Toolbars_Dock_Area_Left
        '
        Me._frmHaupt_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmHaupt_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmHaupt_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmHaupt_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmHaupt_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 8
        Me._frmHaupt_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 159)
        Me._frmHaupt_Toolbars_Dock_Area_Left.Name = "_frmHaupt_Toolbars_Dock_Area_Left"
        Me._frmHaupt_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(8, 629)
        Me._frmHaupt_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmHaupt_Toolbars_Dock_Area_Right
        '
        Me._frmHaupt_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmHaupt_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmHaupt_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmHaupt_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmHaupt_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 8
        Me._frmHaupt_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(985, 159)
        Me._frmHaupt_Toolbars_Dock_Area_Right.Name = "_frmHaupt_Toolbars_Dock_Area_Right"
        Me._frmHaupt_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(8, 629)
        Me._frmHaupt_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'frmPruefbuchEingabe
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(993, 796)
        Me.Controls.Add(Me.frmPruefbuchEingabe_Fill_Panel)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Top)
        Me.Name = "frmPruefbuchEingabe"
        Me.Text = "Prüfbuch Standard"
        Me.tabDetaildaten.ResumeLayout(False)
        CType(Me.dgPruefbuchDaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGesamt.ResumeLayout(False)
        CType(Me.txtBezeichnung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGueltigAb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGueltigBis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmPruefbuchEingabe_Fill_Panel.ClientArea.ResumeLayout(False)
        Me.frmPruefbuchEingabe_Fill_Panel.ResumeLayout(False)
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabGesamt As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tabDetaildaten As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents dgPruefbuchDaten As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents txtBezeichnung As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblBezeichnung As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtGueltigAb As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblGueltigAb As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtGueltigBis As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblGueltigBis As Infragistics.Win.Misc.UltraLabel
    Private WithEvents butEditPruefbuchDaten As Infragistics.Win.Misc.UltraButton
    Friend WithEvents frmPruefbuchEingabe_Fill_Panel As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblDatensaetze As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
