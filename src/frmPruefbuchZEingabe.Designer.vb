<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPruefbuchZEingabe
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
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim RibbonTab1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("PruefbuchZusatzBearbeiten")
        Dim RibbonGroup1 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("ZusatzwertePruefbuchZ")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektSpeichern")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuBeenden")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MenuBar")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektAnzeigen")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektDrucken")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuBeenden")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektSpeichern")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmProjektEingabeMnuProjektPruefbuchZTauschen")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.tabDetaildaten = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.butExcelExport = New Infragistics.Win.Misc.UltraButton()
        Me.butFilter = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lblDatensaetze = New Infragistics.Win.Misc.UltraLabel()
        Me.butCopyPruefbuchZDaten = New Infragistics.Win.Misc.UltraButton()
        Me.butExcelImport = New Infragistics.Win.Misc.UltraButton()
        Me.butEditPruefbuchZDaten = New Infragistics.Win.Misc.UltraButton()
        Me.butNeuPruefbuchZDaten = New Infragistics.Win.Misc.UltraButton()
        Me.butDeletePruefbuchZDaten = New Infragistics.Win.Misc.UltraButton()
        Me.dgPruefbuchZDaten = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.lblGeaendert1 = New System.Windows.Forms.Label()
        Me.lblGeaendert2 = New System.Windows.Forms.Label()
        Me.lblAenderung = New System.Windows.Forms.Label()
        Me.lblAenderungVon = New System.Windows.Forms.Label()
        Me.tabGesamt = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.txtBezeichnung = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblBezeichnung = New Infragistics.Win.Misc.UltraLabel()
        Me.frmPruefbuchZEingabe_Fill_Panel = New Infragistics.Win.Misc.UltraPanel()
        Me.txSPruefbuch = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmbIDPruefbuch = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblPrüfbuch = New Infragistics.Win.Misc.UltraLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkFilter = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me._frmHaupt_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmHaupt_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmHaupt_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmHaupt_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.timStart = New System.Windows.Forms.Timer(Me.components)
        Me.tabDetaildaten.SuspendLayout()
        CType(Me.butFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgPruefbuchZDaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGesamt.SuspendLayout()
        CType(Me.txtBezeichnung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.SuspendLayout()
        Me.frmPruefbuchZEingabe_Fill_Panel.SuspendLayout()
        CType(Me.txSPruefbuch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbIDPruefbuch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabDetaildaten
        '
        Me.tabDetaildaten.Controls.Add(Me.butExcelExport)
        Me.tabDetaildaten.Controls.Add(Me.butFilter)
        Me.tabDetaildaten.Controls.Add(Me.lblDatensaetze)
        Me.tabDetaildaten.Controls.Add(Me.butCopyPruefbuchZDaten)
        Me.tabDetaildaten.Controls.Add(Me.butExcelImport)
        Me.tabDetaildaten.Controls.Add(Me.butEditPruefbuchZDaten)
        Me.tabDetaildaten.Controls.Add(Me.butNeuPruefbuchZDaten)
        Me.tabDetaildaten.Controls.Add(Me.butDeletePruefbuchZDaten)
        Me.tabDetaildaten.Controls.Add(Me.dgPruefbuchZDaten)
        Me.tabDetaildaten.Location = New System.Drawing.Point(1, 22)
        Me.tabDetaildaten.Name = "tabDetaildaten"
        Me.tabDetaildaten.Size = New System.Drawing.Size(959, 491)
        '
        'butExcelExport
        '
        Appearance1.Image = My.Resources.picExportToExcel24
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butExcelExport.Appearance = Appearance1
        Me.butExcelExport.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butExcelExport.ImageSize = New System.Drawing.Size(24, 24)
        Me.butExcelExport.Location = New System.Drawing.Point(6, 276)
        Me.butExcelExport.Name = "butExcelExport"
        Me.butExcelExport.Size = New System.Drawing.Size(34, 34)
        Me.butExcelExport.TabIndex = 408
        Me.butExcelExport.TabStop = False
        Me.ToolTip1.SetToolTip(Me.butExcelExport, "Excel Export")
        Me.butExcelExport.Visible = False
        '
        'butFilter
        '
        Me.butFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance2.Image = My.Resources.picFilter_Dis24
        Appearance2.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance2.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butFilter.Appearance = Appearance2
        Me.butFilter.BackColor = System.Drawing.Color.Transparent
        Me.butFilter.BackColorInternal = System.Drawing.Color.Transparent
        Appearance3.Image = My.Resources.picFilter24
        Me.butFilter.CheckedAppearance = Appearance3
        Me.butFilter.Location = New System.Drawing.Point(924, 5)
        Me.butFilter.Name = "butFilter"
        Me.butFilter.Size = New System.Drawing.Size(30, 30)
        Me.butFilter.Style = Infragistics.Win.EditCheckStyle.Button
        Me.butFilter.TabIndex = 407
        '
        'lblDatensaetze
        '
        Appearance4.TextHAlignAsString = "Left"
        Me.lblDatensaetze.Appearance = Appearance4
        Me.lblDatensaetze.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblDatensaetze.Location = New System.Drawing.Point(48, 14)
        Me.lblDatensaetze.Name = "lblDatensaetze"
        Me.lblDatensaetze.Size = New System.Drawing.Size(344, 14)
        Me.lblDatensaetze.TabIndex = 402
        Me.lblDatensaetze.Text = "Datensätze:"
        '
        'butCopyPruefbuchZDaten
        '
        Appearance5.Image = My.Resources.picCopy24
        Appearance5.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance5.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butCopyPruefbuchZDaten.Appearance = Appearance5
        Me.butCopyPruefbuchZDaten.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butCopyPruefbuchZDaten.ImageSize = New System.Drawing.Size(24, 24)
        Me.butCopyPruefbuchZDaten.Location = New System.Drawing.Point(6, 171)
        Me.butCopyPruefbuchZDaten.Name = "butCopyPruefbuchZDaten"
        Me.butCopyPruefbuchZDaten.Size = New System.Drawing.Size(34, 34)
        Me.butCopyPruefbuchZDaten.TabIndex = 6
        Me.butCopyPruefbuchZDaten.TabStop = False
        Me.ToolTip1.SetToolTip(Me.butCopyPruefbuchZDaten, "Prüfbuch Daten kopieren")
        '
        'butExcelImport
        '
        Appearance6.Image = My.Resources.picImportFromExcel24
        Appearance6.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance6.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butExcelImport.Appearance = Appearance6
        Me.butExcelImport.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butExcelImport.ImageSize = New System.Drawing.Size(24, 24)
        Me.butExcelImport.Location = New System.Drawing.Point(6, 236)
        Me.butExcelImport.Name = "butExcelImport"
        Me.butExcelImport.Size = New System.Drawing.Size(34, 34)
        Me.butExcelImport.TabIndex = 5
        Me.butExcelImport.TabStop = False
        Me.ToolTip1.SetToolTip(Me.butExcelImport, "Excel Import")
        Me.butExcelImport.Visible = False
        '
        'butEditPruefbuchZDaten
        '
        Appearance7.Image = My.Resources.picFolderOpen24
        Appearance7.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance7.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butEditPruefbuchZDaten.Appearance = Appearance7
        Me.butEditPruefbuchZDaten.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butEditPruefbuchZDaten.ImageSize = New System.Drawing.Size(24, 24)
        Me.butEditPruefbuchZDaten.Location = New System.Drawing.Point(6, 79)
        Me.butEditPruefbuchZDaten.Name = "butEditPruefbuchZDaten"
        Me.butEditPruefbuchZDaten.Size = New System.Drawing.Size(34, 34)
        Me.butEditPruefbuchZDaten.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.butEditPruefbuchZDaten, "Bearbeiten")
        '
        'butNeuPruefbuchZDaten
        '
        Appearance8.Image = My.Resources.picDocumentAdd24
        Appearance8.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance8.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butNeuPruefbuchZDaten.Appearance = Appearance8
        Me.butNeuPruefbuchZDaten.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butNeuPruefbuchZDaten.ImageSize = New System.Drawing.Size(24, 24)
        Me.butNeuPruefbuchZDaten.Location = New System.Drawing.Point(6, 39)
        Me.butNeuPruefbuchZDaten.Name = "butNeuPruefbuchZDaten"
        Me.butNeuPruefbuchZDaten.Size = New System.Drawing.Size(34, 34)
        Me.butNeuPruefbuchZDaten.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.butNeuPruefbuchZDaten, "Neu")
        '
        'butDeletePruefbuchZDaten
        '
        Appearance9.Image = My.Resources.picTrashBin24
        Appearance9.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance9.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butDeletePruefbuchZDaten.Appearance = Appearance9
        Me.butDeletePruefbuchZDaten.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butDeletePruefbuchZDaten.ImageSize = New System.Drawing.Size(24, 24)
        Me.butDeletePruefbuchZDaten.Location = New System.Drawing.Point(6, 119)
        Me.butDeletePruefbuchZDaten.Name = "butDeletePruefbuchZDaten"
        Me.butDeletePruefbuchZDaten.Size = New System.Drawing.Size(34, 34)
        Me.butDeletePruefbuchZDaten.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.butDeletePruefbuchZDaten, "Löschen")
        '
        'dgPruefbuchZDaten
        '
        Me.dgPruefbuchZDaten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance10.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgPruefbuchZDaten.DisplayLayout.Appearance = Appearance10
        Me.dgPruefbuchZDaten.DisplayLayout.InterBandSpacing = 10
        Appearance11.BackColor = System.Drawing.Color.Transparent
        Me.dgPruefbuchZDaten.DisplayLayout.Override.CardAreaAppearance = Appearance11
        Me.dgPruefbuchZDaten.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Appearance12.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance12.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance12.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance12.ForeColor = System.Drawing.Color.Black
        Appearance12.TextHAlignAsString = "Left"
        Appearance12.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.dgPruefbuchZDaten.DisplayLayout.Override.HeaderAppearance = Appearance12
        Me.dgPruefbuchZDaten.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Appearance13.BorderColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgPruefbuchZDaten.DisplayLayout.Override.RowAppearance = Appearance13
        Appearance14.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance14.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.dgPruefbuchZDaten.DisplayLayout.Override.RowSelectorAppearance = Appearance14
        Appearance15.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance15.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance15.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance15.ForeColor = System.Drawing.Color.Black
        Me.dgPruefbuchZDaten.DisplayLayout.Override.SelectedRowAppearance = Appearance15
        Me.dgPruefbuchZDaten.DisplayLayout.RowConnectorColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgPruefbuchZDaten.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.dgPruefbuchZDaten.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgPruefbuchZDaten.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgPruefbuchZDaten.DisplayLayout.UseFixedHeaders = True
        Me.dgPruefbuchZDaten.Location = New System.Drawing.Point(46, 39)
        Me.dgPruefbuchZDaten.Name = "dgPruefbuchZDaten"
        Me.dgPruefbuchZDaten.Size = New System.Drawing.Size(908, 449)
        Me.dgPruefbuchZDaten.TabIndex = 4
        '
        'lblGeaendert1
        '
        Me.lblGeaendert1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblGeaendert1.BackColor = System.Drawing.Color.Transparent
        Me.lblGeaendert1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeaendert1.Location = New System.Drawing.Point(4, 576)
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
        Me.lblGeaendert2.Location = New System.Drawing.Point(4, 600)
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
        Me.lblAenderung.Location = New System.Drawing.Point(92, 576)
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
        Me.lblAenderungVon.Location = New System.Drawing.Point(92, 600)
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
        Me.tabGesamt.Location = New System.Drawing.Point(7, 59)
        Me.tabGesamt.Name = "tabGesamt"
        Me.tabGesamt.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabGesamt.Size = New System.Drawing.Size(961, 514)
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
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(959, 491)
        '
        'txtBezeichnung
        '
        Me.txtBezeichnung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBezeichnung.AutoSize = False
        Me.txtBezeichnung.Location = New System.Drawing.Point(95, 5)
        Me.txtBezeichnung.MaxLength = 160
        Me.txtBezeichnung.Name = "txtBezeichnung"
        Me.txtBezeichnung.Size = New System.Drawing.Size(872, 21)
        Me.txtBezeichnung.TabIndex = 1
        '
        'lblBezeichnung
        '
        Appearance16.TextHAlignAsString = "Left"
        Me.lblBezeichnung.Appearance = Appearance16
        Me.lblBezeichnung.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblBezeichnung.Location = New System.Drawing.Point(7, 9)
        Me.lblBezeichnung.Name = "lblBezeichnung"
        Me.lblBezeichnung.Size = New System.Drawing.Size(82, 14)
        Me.lblBezeichnung.TabIndex = 401
        Me.lblBezeichnung.Text = "Bezeichnung:"
        '
        'frmPruefbuchZEingabe_Fill_Panel
        '
        '
        'frmPruefbuchZEingabe_Fill_Panel.ClientArea
        '
        Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.Controls.Add(Me.txSPruefbuch)
        Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.Controls.Add(Me.cmbIDPruefbuch)
        Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblPrüfbuch)
        Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.Controls.Add(Me.txtBezeichnung)
        Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblBezeichnung)
        Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.Controls.Add(Me.tabGesamt)
        Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblGeaendert2)
        Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblGeaendert1)
        Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblAenderungVon)
        Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.Controls.Add(Me.lblAenderung)
        Me.frmPruefbuchZEingabe_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmPruefbuchZEingabe_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmPruefbuchZEingabe_Fill_Panel.Location = New System.Drawing.Point(8, 159)
        Me.frmPruefbuchZEingabe_Fill_Panel.Name = "frmPruefbuchZEingabe_Fill_Panel"
        Me.frmPruefbuchZEingabe_Fill_Panel.Size = New System.Drawing.Size(977, 629)
        Me.frmPruefbuchZEingabe_Fill_Panel.TabIndex = 0
        '
        'txSPruefbuch
        '
        Me.txSPruefbuch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSPruefbuch.AutoSize = False
        Me.txSPruefbuch.Location = New System.Drawing.Point(96, 36)
        Me.txSPruefbuch.MaxLength = 160
        Me.txSPruefbuch.Name = "txSPruefbuch"
        Me.txSPruefbuch.ReadOnly = True
        Me.txSPruefbuch.Size = New System.Drawing.Size(872, 21)
        Me.txSPruefbuch.TabIndex = 404
        Me.txSPruefbuch.Visible = False
        '
        'cmbIDPruefbuch
        '
        Me.cmbIDPruefbuch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbIDPruefbuch.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.SuggestAppend
        Me.cmbIDPruefbuch.AutoSize = False
        Me.cmbIDPruefbuch.AutoSuggestFilterMode = Infragistics.Win.AutoSuggestFilterMode.Contains
        Me.cmbIDPruefbuch.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbIDPruefbuch.LimitToList = True
        Me.cmbIDPruefbuch.Location = New System.Drawing.Point(95, 31)
        Me.cmbIDPruefbuch.Name = "cmbIDPruefbuch"
        Me.cmbIDPruefbuch.NullText = "Bitte ein Prüfbuch auswählen."
        Appearance17.FontData.ItalicAsString = "True"
        Appearance17.ForeColor = System.Drawing.Color.Silver
        Me.cmbIDPruefbuch.NullTextAppearance = Appearance17
        Me.cmbIDPruefbuch.Size = New System.Drawing.Size(872, 21)
        Me.cmbIDPruefbuch.TabIndex = 2
        '
        'lblPrüfbuch
        '
        Appearance18.TextHAlignAsString = "Left"
        Me.lblPrüfbuch.Appearance = Appearance18
        Me.lblPrüfbuch.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblPrüfbuch.Location = New System.Drawing.Point(7, 36)
        Me.lblPrüfbuch.Name = "lblPrüfbuch"
        Me.lblPrüfbuch.Size = New System.Drawing.Size(82, 14)
        Me.lblPrüfbuch.TabIndex = 403
        Me.lblPrüfbuch.Text = "Prüfbuch:"
        '
        'chkFilter
        '
        Appearance19.Image = My.Resources.ico_Filtering16
        Appearance19.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance19.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.chkFilter.Appearance = Appearance19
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
        RibbonTab1.Caption = "Prüfbuch Zusatz Bearbeiten"
        RibbonGroup1.Caption = "Zusatzwerte Prüfbuch"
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
        Appearance20.Image = My.Resources.picArchiveOpen32
        ButtonTool3.SharedPropsInternal.AppearancesLarge.Appearance = Appearance20
        Appearance21.Image = My.Resources.picArchiveOpen16
        ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance21
        ButtonTool3.SharedPropsInternal.Caption = "Anzeigen"
        Appearance22.Image = My.Resources.picResourcesPrint32
        ButtonTool4.SharedPropsInternal.AppearancesLarge.Appearance = Appearance22
        Appearance23.Image = My.Resources.picResourcesPrint
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance23
        ButtonTool4.SharedPropsInternal.Caption = "Drucken"
        Appearance24.Image = My.Resources.picDelete32
        ButtonTool5.SharedPropsInternal.AppearancesLarge.Appearance = Appearance24
        Appearance25.Image = My.Resources.picDelete16
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
        ButtonTool5.SharedPropsInternal.Caption = "Beenden"
        Appearance26.Image = My.Resources.picSave32
        ButtonTool6.SharedPropsInternal.AppearancesLarge.Appearance = Appearance26
        Appearance27.Image = My.Resources.picSave16
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
        ButtonTool6.SharedPropsInternal.Caption = "Speichern"
        Appearance28.Image = My.Resources.picArchiveChange32
        ButtonTool7.SharedPropsInternal.AppearancesLarge.Appearance = Appearance28
        Appearance29.Image = My.Resources.picArchiveChange16
        ButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        ButtonTool7.SharedPropsInternal.Caption = "Prüfbuch tauschen"
        Me.MainUltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7})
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
        'frmPruefbuchZEingabe
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(993, 796)
        Me.Controls.Add(Me.frmPruefbuchZEingabe_Fill_Panel)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Top)
        Me.Name = "frmPruefbuchZEingabe"
        Me.Text = "Prüfbuch Zusatz Eingabe"
        Me.tabDetaildaten.ResumeLayout(False)
        CType(Me.butFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgPruefbuchZDaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGesamt.ResumeLayout(False)
        CType(Me.txtBezeichnung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmPruefbuchZEingabe_Fill_Panel.ClientArea.ResumeLayout(False)
        Me.frmPruefbuchZEingabe_Fill_Panel.ResumeLayout(False)
        CType(Me.txSPruefbuch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbIDPruefbuch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblGeaendert1 As System.Windows.Forms.Label
    Friend WithEvents lblGeaendert2 As System.Windows.Forms.Label
    Friend WithEvents lblAenderung As System.Windows.Forms.Label
    Friend WithEvents lblAenderungVon As System.Windows.Forms.Label
    Friend WithEvents tabGesamt As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tabDetaildaten As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents dgPruefbuchZDaten As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents butDeletePruefbuchZDaten As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtBezeichnung As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblBezeichnung As Infragistics.Win.Misc.UltraLabel
    Private WithEvents butEditPruefbuchZDaten As Infragistics.Win.Misc.UltraButton
    Friend WithEvents frmPruefbuchZEingabe_Fill_Panel As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblPrüfbuch As Infragistics.Win.Misc.UltraLabel
    Private WithEvents butExcelImport As Infragistics.Win.Misc.UltraButton
    Private WithEvents butCopyPruefbuchZDaten As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblDatensaetze As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents butFilter As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkFilter As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Private WithEvents butExcelExport As Infragistics.Win.Misc.UltraButton
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents cmbIDPruefbuch As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents txSPruefbuch As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents timStart As System.Windows.Forms.Timer
    Private WithEvents butNeuPruefbuchZDaten As Infragistics.Win.Misc.UltraButton
End Class
