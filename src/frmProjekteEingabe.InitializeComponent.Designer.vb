Partial Class frmProjekteEingabe

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim RibbonTab2 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("ProjektEingabe")
        Dim RibbonGroup1 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("Projekt")
        Dim frmProjektEingabeMnuProjektSpeichern As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektSpeichern")
        Dim frmProjektEingabeMnuProjektPruefbuchTauschen As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektPruefbuchTauschen")
        Dim frmProjektEingabeMnuProjektDrucken As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektDrucken")
        Dim frmProjektEingabeMnuProjektDruckenA3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektDruckenA3")
        Dim frmProjektEingabeMnuProjektDruckenConfig As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektDruckenConfig")
        Dim frmProjektEingabeMnuProjektExcelExport As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektExcelExport")
        Dim frmProjektEingabeMnuBeenden As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuBeenden")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MenuBar")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim frmProjektEingabeMnuProjektAnzeigen As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektAnzeigen")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim frmProjektEingabeMnuProjektDrucken3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektDrucken")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim frmProjektEingabeMnuBeenden1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuBeenden")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim frmProjektEingabeMnuProjektSpeichern1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektSpeichern")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim frmProjektEingabeMnuProjektPruefbuchTauschen1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektPruefbuchTauschen")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim frmProjektEingabeMnuProjektDruckenA31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektDruckenA3")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim frmProjektEingabeMnuProjektExcelExport1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektExcelExport")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim frmProjektEingabeMnuProjektDruckenConfig1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektDruckenConfig")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.tabStammdaten = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lblBeschreibung = New Infragistics.Win.Misc.UltraLabel
        Me.txtBeschreibung = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblProjektdaten = New Infragistics.Win.Misc.UltraLabel
        Me.txtProjektdaten = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.tabDetaildaten = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.butFilter = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.lblDatensaetze = New Infragistics.Win.Misc.UltraLabel
        Me.butEditProjektDaten = New Infragistics.Win.Misc.UltraButton
        Me.dgProjektDaten = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.txtIDPruefbuch = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txsPruefbuch = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblGeaendert1 = New System.Windows.Forms.Label
        Me.lblGeaendert2 = New System.Windows.Forms.Label
        Me.lblAenderung = New System.Windows.Forms.Label
        Me.lblAenderungVon = New System.Windows.Forms.Label
        Me.tabGesamt = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.txtProjektkennung = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblProjektkennung = New Infragistics.Win.Misc.UltraLabel
        Me.frmProjekteEingabe_Fill_Panel = New Infragistics.Win.Misc.UltraPanel
        Me.lblIDPruefbuch = New Infragistics.Win.Misc.UltraLabel
        Me.cmSIDPruefbuchZ = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.lblPrüfbuch = New Infragistics.Win.Misc.UltraLabel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkFilter = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me._frmHaupt_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmHaupt_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmHaupt_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmHaupt_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.timStart = New System.Windows.Forms.Timer(Me.components)
        Me.dgProjektDatenFilterUIProvider = New Infragistics.Win.SupportDialogs.FilterUIProvider.UltraGridFilterUIProvider(Me.components)
        Me.tabStammdaten.SuspendLayout()
        CType(Me.txtBeschreibung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProjektdaten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDetaildaten.SuspendLayout()
        CType(Me.butFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgProjektDaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIDPruefbuch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txsPruefbuch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGesamt.SuspendLayout()
        CType(Me.txtProjektkennung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.SuspendLayout()
        Me.frmProjekteEingabe_Fill_Panel.SuspendLayout()
        CType(Me.cmSIDPruefbuchZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabStammdaten
        '
        Me.tabStammdaten.Controls.Add(Me.lblBeschreibung)
        Me.tabStammdaten.Controls.Add(Me.txtBeschreibung)
        Me.tabStammdaten.Controls.Add(Me.lblProjektdaten)
        Me.tabStammdaten.Controls.Add(Me.txtProjektdaten)
        Me.tabStammdaten.Location = New System.Drawing.Point(1, 22)
        Me.tabStammdaten.Name = "tabStammdaten"
        Me.tabStammdaten.Size = New System.Drawing.Size(959, 598)
        '
        'lblBeschreibung
        '
        Me.lblBeschreibung.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblBeschreibung.Location = New System.Drawing.Point(7, 338)
        Me.lblBeschreibung.Name = "lblBeschreibung"
        Me.lblBeschreibung.Size = New System.Drawing.Size(272, 14)
        Me.lblBeschreibung.TabIndex = 410
        Me.lblBeschreibung.Text = "Beschreibung:"
        Me.lblBeschreibung.UseAppStyling = False
        '
        'txtBeschreibung
        '
        Me.txtBeschreibung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtBeschreibung.Location = New System.Drawing.Point(7, 358)
        Me.txtBeschreibung.MaxLength = 0
        Me.txtBeschreibung.Multiline = True
        Me.txtBeschreibung.Name = "txtBeschreibung"
        Me.txtBeschreibung.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.txtBeschreibung.Size = New System.Drawing.Size(667, 287)
        Me.txtBeschreibung.TabIndex = 409
        '
        'lblProjektdaten
        '
        Me.lblProjektdaten.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblProjektdaten.Location = New System.Drawing.Point(7, 3)
        Me.lblProjektdaten.Name = "lblProjektdaten"
        Me.lblProjektdaten.Size = New System.Drawing.Size(272, 14)
        Me.lblProjektdaten.TabIndex = 408
        Me.lblProjektdaten.Text = "Projektdaten:"
        Me.lblProjektdaten.UseAppStyling = False
        '
        'txtProjektdaten
        '
        Me.txtProjektdaten.Location = New System.Drawing.Point(7, 23)
        Me.txtProjektdaten.MaxLength = 0
        Me.txtProjektdaten.Multiline = True
        Me.txtProjektdaten.Name = "txtProjektdaten"
        Me.txtProjektdaten.ReadOnly = True
        Me.txtProjektdaten.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.txtProjektdaten.Size = New System.Drawing.Size(667, 309)
        Me.txtProjektdaten.TabIndex = 407
        '
        'tabDetaildaten
        '
        Me.tabDetaildaten.Controls.Add(Me.butFilter)
        Me.tabDetaildaten.Controls.Add(Me.lblDatensaetze)
        Me.tabDetaildaten.Controls.Add(Me.butEditProjektDaten)
        Me.tabDetaildaten.Controls.Add(Me.dgProjektDaten)
        Me.tabDetaildaten.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabDetaildaten.Name = "tabDetaildaten"
        Me.tabDetaildaten.Size = New System.Drawing.Size(959, 598)
        '
        'butFilter
        '
        Me.butFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butFilter.BackColor = System.Drawing.Color.Transparent
        Me.butFilter.BackColorInternal = System.Drawing.Color.Transparent
        Me.butFilter.Location = New System.Drawing.Point(913, 3)
        Me.butFilter.Name = "butFilter"
        Me.butFilter.Size = New System.Drawing.Size(36, 36)
        Me.butFilter.Style = Infragistics.Win.EditCheckStyle.Button
        Me.butFilter.TabIndex = 408
        Me.butFilter.Visible = False
        '
        'lblDatensaetze
        '
        Me.lblDatensaetze.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblDatensaetze.Location = New System.Drawing.Point(48, 14)
        Me.lblDatensaetze.Name = "lblDatensaetze"
        Me.lblDatensaetze.Size = New System.Drawing.Size(344, 14)
        Me.lblDatensaetze.TabIndex = 402
        Me.lblDatensaetze.Text = "Datensätze:"
        Me.lblDatensaetze.UseAppStyling = False
        '
        'butEditProjektDaten
        '
        Appearance15.Image = My.Resources.Resources.picFolderOpen24
        Me.butEditProjektDaten.Appearance = Appearance15
        Me.butEditProjektDaten.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butEditProjektDaten.ImageSize = New System.Drawing.Size(24, 24)
        Me.butEditProjektDaten.Location = New System.Drawing.Point(8, 39)
        Me.butEditProjektDaten.Name = "butEditProjektDaten"
        Me.butEditProjektDaten.Size = New System.Drawing.Size(34, 34)
        Me.butEditProjektDaten.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.butEditProjektDaten, "Öffnen")
        '
        'dgProjektDaten
        '
        Me.dgProjektDaten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgProjektDaten.DisplayLayout.InterBandSpacing = 10
        Me.dgProjektDaten.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Me.dgProjektDaten.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgProjektDaten.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgProjektDaten.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgProjektDaten.DisplayLayout.UseFixedHeaders = True
        Me.dgProjektDaten.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.dgProjektDaten.Location = New System.Drawing.Point(48, 39)
        Me.dgProjektDaten.Name = "dgProjektDaten"
        Me.dgProjektDaten.Size = New System.Drawing.Size(901, 556)
        Me.dgProjektDaten.TabIndex = 4
        '
        'txtIDPruefbuch
        '
        Me.txtIDPruefbuch.AutoSize = False
        Me.txtIDPruefbuch.Location = New System.Drawing.Point(704, 32)
        Me.txtIDPruefbuch.MaxLength = 160
        Me.txtIDPruefbuch.Name = "txtIDPruefbuch"
        Me.txtIDPruefbuch.Size = New System.Drawing.Size(131, 21)
        Me.txtIDPruefbuch.TabIndex = 414
        Me.txtIDPruefbuch.Visible = False
        '
        'txsPruefbuch
        '
        Me.txsPruefbuch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txsPruefbuch.AutoSize = False
        Me.txsPruefbuch.Location = New System.Drawing.Point(95, 32)
        Me.txsPruefbuch.MaxLength = 160
        Me.txsPruefbuch.Name = "txsPruefbuch"
        Me.txsPruefbuch.ReadOnly = True
        Me.txsPruefbuch.Size = New System.Drawing.Size(872, 21)
        Me.txsPruefbuch.TabIndex = 413
        '
        'lblGeaendert1
        '
        Me.lblGeaendert1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblGeaendert1.BackColor = System.Drawing.Color.Transparent
        Me.lblGeaendert1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeaendert1.Location = New System.Drawing.Point(4, 710)
        Me.lblGeaendert1.Name = "lblGeaendert1"
        Me.lblGeaendert1.Size = New System.Drawing.Size(80, 16)
        Me.lblGeaendert1.TabIndex = 60
        Me.lblGeaendert1.Text = "Geändert am:"
        Me.lblGeaendert1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGeaendert2
        '
        Me.lblGeaendert2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblGeaendert2.BackColor = System.Drawing.Color.Transparent
        Me.lblGeaendert2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeaendert2.Location = New System.Drawing.Point(4, 734)
        Me.lblGeaendert2.Name = "lblGeaendert2"
        Me.lblGeaendert2.Size = New System.Drawing.Size(80, 16)
        Me.lblGeaendert2.TabIndex = 61
        Me.lblGeaendert2.Text = "Geändert von:"
        Me.lblGeaendert2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAenderung
        '
        Me.lblAenderung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAenderung.BackColor = System.Drawing.Color.Transparent
        Me.lblAenderung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAenderung.Location = New System.Drawing.Point(92, 710)
        Me.lblAenderung.Name = "lblAenderung"
        Me.lblAenderung.Size = New System.Drawing.Size(554, 16)
        Me.lblAenderung.TabIndex = 62
        Me.lblAenderung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAenderungVon
        '
        Me.lblAenderungVon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAenderungVon.BackColor = System.Drawing.Color.Transparent
        Me.lblAenderungVon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAenderungVon.Location = New System.Drawing.Point(92, 734)
        Me.lblAenderungVon.Name = "lblAenderungVon"
        Me.lblAenderungVon.Size = New System.Drawing.Size(554, 16)
        Me.lblAenderungVon.TabIndex = 63
        Me.lblAenderungVon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabGesamt
        '
        Me.tabGesamt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabGesamt.Controls.Add(Me.tabDetaildaten)
        Me.tabGesamt.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabGesamt.Controls.Add(Me.tabStammdaten)
        Me.tabGesamt.Location = New System.Drawing.Point(7, 86)
        Me.tabGesamt.Name = "tabGesamt"
        Me.tabGesamt.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabGesamt.Size = New System.Drawing.Size(961, 621)
        Me.tabGesamt.TabIndex = 3
        UltraTab1.Key = "Stammdaten"
        UltraTab1.TabPage = Me.tabStammdaten
        UltraTab1.Tag = "Stammdaten"
        UltraTab1.Text = "Stammdaten"
        UltraTab1.ToolTipText = "Stammdaten"
        UltraTab2.Key = "Ergebnis"
        UltraTab2.TabPage = Me.tabDetaildaten
        UltraTab2.Tag = "Ergebnis"
        UltraTab2.Text = "Ergebnis Prüfbuch"
        UltraTab2.ToolTipText = "Ergebnis Prüfbuch"
        Me.tabGesamt.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.tabGesamt.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(959, 598)
        '
        'txtProjektkennung
        '
        Me.txtProjektkennung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjektkennung.AutoSize = False
        Me.txtProjektkennung.Location = New System.Drawing.Point(95, 5)
        Me.txtProjektkennung.MaxLength = 255
        Me.txtProjektkennung.Name = "txtProjektkennung"
        Me.txtProjektkennung.Size = New System.Drawing.Size(872, 21)
        Me.txtProjektkennung.TabIndex = 1
        '
        'lblProjektkennung
        '
        Me.lblProjektkennung.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblProjektkennung.Location = New System.Drawing.Point(7, 9)
        Me.lblProjektkennung.Name = "lblProjektkennung"
        Me.lblProjektkennung.Size = New System.Drawing.Size(82, 14)
        Me.lblProjektkennung.TabIndex = 401
        Me.lblProjektkennung.Text = "Bezeichnung:"
        '
        'frmProjekteEingabe_Fill_Panel
        '
        '
        'frmProjekteEingabe_Fill_Panel.ClientArea
        '
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblIDPruefbuch)
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.Controls.Add(Me.cmSIDPruefbuchZ)
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblPrüfbuch)
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.Controls.Add(Me.txtIDPruefbuch)
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.Controls.Add(Me.txtProjektkennung)
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.Controls.Add(Me.txsPruefbuch)
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblProjektkennung)
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.Controls.Add(Me.tabGesamt)
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblGeaendert2)
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblGeaendert1)
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblAenderungVon)
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblAenderung)
        Me.frmProjekteEingabe_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmProjekteEingabe_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmProjekteEingabe_Fill_Panel.Location = New System.Drawing.Point(8, 159)
        Me.frmProjekteEingabe_Fill_Panel.Name = "frmProjekteEingabe_Fill_Panel"
        Me.frmProjekteEingabe_Fill_Panel.Size = New System.Drawing.Size(977, 837)
        Me.frmProjekteEingabe_Fill_Panel.TabIndex = 0
        '
        'lblIDPruefbuch
        '
        Me.lblIDPruefbuch.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblIDPruefbuch.Location = New System.Drawing.Point(7, 36)
        Me.lblIDPruefbuch.Name = "lblIDPruefbuch"
        Me.lblIDPruefbuch.Size = New System.Drawing.Size(82, 14)
        Me.lblIDPruefbuch.TabIndex = 417
        Me.lblIDPruefbuch.Text = "Prüfbuch:"
        '
        'cmSIDPruefbuchZ
        '
        Me.cmSIDPruefbuchZ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmSIDPruefbuchZ.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.SuggestAppend
        Me.cmSIDPruefbuchZ.AutoSize = False
        Me.cmSIDPruefbuchZ.AutoSuggestFilterMode = Infragistics.Win.AutoSuggestFilterMode.Contains
        Me.cmSIDPruefbuchZ.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmSIDPruefbuchZ.LimitToList = True
        Me.cmSIDPruefbuchZ.Location = New System.Drawing.Point(95, 59)
        Me.cmSIDPruefbuchZ.Name = "cmSIDPruefbuchZ"
        Me.cmSIDPruefbuchZ.NullText = "keine Auswahl"
        Me.cmSIDPruefbuchZ.Size = New System.Drawing.Size(872, 21)
        Me.cmSIDPruefbuchZ.TabIndex = 2
        '
        'lblPrüfbuch
        '
        Me.lblPrüfbuch.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblPrüfbuch.Location = New System.Drawing.Point(7, 64)
        Me.lblPrüfbuch.Name = "lblPrüfbuch"
        Me.lblPrüfbuch.Size = New System.Drawing.Size(82, 14)
        Me.lblPrüfbuch.TabIndex = 416
        Me.lblPrüfbuch.Text = "Zusätze PB:"
        '
        'chkFilter
        '
        Me.chkFilter.BackColor = System.Drawing.Color.Transparent
        Me.chkFilter.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkFilter.Location = New System.Drawing.Point(913, 14)
        Me.chkFilter.Name = "chkFilter"
        Me.chkFilter.Size = New System.Drawing.Size(43, 30)
        Me.chkFilter.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkFilter.TabIndex = 407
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
        RibbonTab2.Caption = "Projekt Bearbeiten"
        RibbonGroup1.Caption = "Projekt"
        RibbonGroup1.MergeOrder = 5
        frmProjektEingabeMnuProjektSpeichern.InstanceProps.IsFirstInGroup = True
        frmProjektEingabeMnuProjektSpeichern.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        frmProjektEingabeMnuProjektSpeichern.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        frmProjektEingabeMnuProjektPruefbuchTauschen.InstanceProps.IsFirstInGroup = True
        frmProjektEingabeMnuProjektPruefbuchTauschen.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        frmProjektEingabeMnuProjektPruefbuchTauschen.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        frmProjektEingabeMnuProjektDrucken.InstanceProps.IsFirstInGroup = True
        frmProjektEingabeMnuProjektDrucken.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        frmProjektEingabeMnuProjektDrucken.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        frmProjektEingabeMnuProjektDruckenA3.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        frmProjektEingabeMnuProjektDruckenA3.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        frmProjektEingabeMnuProjektDruckenConfig.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        frmProjektEingabeMnuProjektDruckenConfig.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        frmProjektEingabeMnuProjektExcelExport.InstanceProps.IsFirstInGroup = True
        frmProjektEingabeMnuProjektExcelExport.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        frmProjektEingabeMnuProjektExcelExport.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        frmProjektEingabeMnuBeenden.InstanceProps.IsFirstInGroup = True
        frmProjektEingabeMnuBeenden.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        frmProjektEingabeMnuBeenden.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {frmProjektEingabeMnuProjektSpeichern, frmProjektEingabeMnuProjektPruefbuchTauschen, frmProjektEingabeMnuProjektDrucken, frmProjektEingabeMnuProjektDruckenA3, frmProjektEingabeMnuProjektDruckenConfig, frmProjektEingabeMnuProjektExcelExport, frmProjektEingabeMnuBeenden})
        RibbonTab2.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup1})
        RibbonTab2.MergeOrder = 20
        Me.MainUltraToolbarsManager.Ribbon.NonInheritedRibbonTabs.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonTab() {RibbonTab2})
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
        Appearance1.Image = My.Resources.Resources.picArchiveOpen32
        frmProjektEingabeMnuProjektAnzeigen.SharedPropsInternal.AppearancesLarge.Appearance = Appearance1
        Appearance2.Image = My.Resources.Resources.picArchiveOpen16
        frmProjektEingabeMnuProjektAnzeigen.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        frmProjektEingabeMnuProjektAnzeigen.SharedPropsInternal.Caption = "Anzeigen"
        Appearance3.Image = My.Resources.Resources.picResourcesPrint32
        frmProjektEingabeMnuProjektDrucken3.SharedPropsInternal.AppearancesLarge.Appearance = Appearance3
        Appearance4.Image = My.Resources.Resources.picResourcesPrint
        frmProjektEingabeMnuProjektDrucken3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        frmProjektEingabeMnuProjektDrucken3.SharedPropsInternal.Caption = "Drucken Einzelblatt"
        Appearance5.Image = My.Resources.Resources.picDelete32
        frmProjektEingabeMnuBeenden1.SharedPropsInternal.AppearancesLarge.Appearance = Appearance5
        Appearance6.Image = My.Resources.Resources.picDelete16
        frmProjektEingabeMnuBeenden1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        frmProjektEingabeMnuBeenden1.SharedPropsInternal.Caption = "Schließen"
        Appearance7.Image = My.Resources.Resources.picSave32
        frmProjektEingabeMnuProjektSpeichern1.SharedPropsInternal.AppearancesLarge.Appearance = Appearance7
        frmProjektEingabeMnuProjektSpeichern1.SharedPropsInternal.Caption = "Speichern"
        Appearance8.Image = My.Resources.Resources.picArchiveChange32
        frmProjektEingabeMnuProjektPruefbuchTauschen1.SharedPropsInternal.AppearancesLarge.Appearance = Appearance8
        Appearance9.Image = My.Resources.Resources.picArchiveChange16
        frmProjektEingabeMnuProjektPruefbuchTauschen1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        frmProjektEingabeMnuProjektPruefbuchTauschen1.SharedPropsInternal.Caption = "Prüfbuch tauschen"
        frmProjektEingabeMnuProjektPruefbuchTauschen1.SharedPropsInternal.Enabled = False
        frmProjektEingabeMnuProjektPruefbuchTauschen1.SharedPropsInternal.Visible = False
        Appearance10.Image = My.Resources.Resources.picResourcesPrint32
        frmProjektEingabeMnuProjektDruckenA31.SharedPropsInternal.AppearancesLarge.Appearance = Appearance10
        Appearance11.Image = My.Resources.Resources.picResourcesPrint
        frmProjektEingabeMnuProjektDruckenA31.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        frmProjektEingabeMnuProjektDruckenA31.SharedPropsInternal.Caption = "Drucken Tabelle"
        Appearance12.Image = My.Resources.Resources.picExportToExcel32
        frmProjektEingabeMnuProjektExcelExport1.SharedPropsInternal.AppearancesLarge.Appearance = Appearance12
        Appearance13.Image = My.Resources.Resources.picExportToExcel16
        frmProjektEingabeMnuProjektExcelExport1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        frmProjektEingabeMnuProjektExcelExport1.SharedPropsInternal.Caption = "Excel Export"
        Appearance14.Image = My.Resources.Resources.picPrintConfig32
        frmProjektEingabeMnuProjektDruckenConfig1.SharedPropsInternal.AppearancesLarge.Appearance = Appearance14
        Appearance16.Image = My.Resources.Resources.picResourcesPrint
        frmProjektEingabeMnuProjektDruckenConfig1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        frmProjektEingabeMnuProjektDruckenConfig1.SharedPropsInternal.Caption = "Drucken Tabelle Konfiguration"
        Me.MainUltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {frmProjektEingabeMnuProjektAnzeigen, frmProjektEingabeMnuProjektDrucken3, frmProjektEingabeMnuBeenden1, frmProjektEingabeMnuProjektSpeichern1, frmProjektEingabeMnuProjektPruefbuchTauschen1, frmProjektEingabeMnuProjektDruckenA31, frmProjektEingabeMnuProjektExcelExport1, frmProjektEingabeMnuProjektDruckenConfig1})
        '
        '_frmHaupt_Toolbars_Dock_Area_Bottom
        '
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 8
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 996)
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
        Me._frmHaupt_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(8, 837)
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
        Me._frmHaupt_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(8, 837)
        Me._frmHaupt_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'frmProjekteEingabe
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(993, 1004)
        Me.Controls.Add(Me.frmProjekteEingabe_Fill_Panel)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Top)
        Me.Name = "frmProjekteEingabe"
        Me.Text = "Projekt Eingabe"
        Me.tabStammdaten.ResumeLayout(False)
        Me.tabStammdaten.PerformLayout()
        CType(Me.txtBeschreibung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProjektdaten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDetaildaten.ResumeLayout(False)
        CType(Me.butFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgProjektDaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIDPruefbuch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txsPruefbuch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGesamt.ResumeLayout(False)
        CType(Me.txtProjektkennung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmProjekteEingabe_Fill_Panel.ClientArea.ResumeLayout(False)
        Me.frmProjekteEingabe_Fill_Panel.ResumeLayout(False)
        CType(Me.cmSIDPruefbuchZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
