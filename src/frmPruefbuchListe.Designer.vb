<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPruefbuchListe
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dgPruefbuch As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim RibbonTab1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("PruefbuchStandard")
        Dim RibbonGroup1 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("PruefbuchListe")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmPruefbuchListeMnuPruefbuchAnzeigen")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmPruefbuchListeMnuBeenden")
        Dim MenuBar As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MenuBar")
        Dim Standard As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmPruefbuchListeMnuPruefbuchAnzeigen")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("frmPruefbuchListeMnuBeenden")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.dgPruefbuch = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me._frmHaupt_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmHaupt_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmHaupt_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmHaupt_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.dgPruefbuch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgPruefbuch
        '
        Me.dgPruefbuch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgPruefbuch.Location = New System.Drawing.Point(8, 159)
        Me.dgPruefbuch.Name = "dgPruefbuch"
        Me.dgPruefbuch.Size = New System.Drawing.Size(958, 535)
        Me.dgPruefbuch.TabIndex = 87
        '
        '_frmHaupt_Toolbars_Dock_Area_Top
        '
        Me._frmHaupt_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmHaupt_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmHaupt_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmHaupt_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmHaupt_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmHaupt_Toolbars_Dock_Area_Top.Name = "_frmHaupt_Toolbars_Dock_Area_Top"
        Me._frmHaupt_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(974, 159)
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
        RibbonTab1.Caption = "Prüfbücher Standard"
        RibbonGroup1.Caption = "Prüfbücher Standard"
        RibbonGroup1.MergeOrder = 10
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
        MenuBar.DockedColumn = 0
        MenuBar.DockedRow = 0
        MenuBar.FloatingLocation = New System.Drawing.Point(194, 145)
        MenuBar.FloatingSize = New System.Drawing.Size(102, 63)
        MenuBar.Text = "Menu Bar"
        MenuBar.Visible = False
        Standard.DockedColumn = 0
        Standard.DockedRow = 0
        Standard.Text = "Standard"
        Standard.Visible = False
        Me.MainUltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {MenuBar, Standard})
        Appearance1.Image = My.Resources.Resources.picArchiveOpen32
        ButtonTool3.SharedPropsInternal.AppearancesLarge.Appearance = Appearance1
        Appearance2.Image = My.Resources.Resources.picArchiveOpen16
        ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool3.SharedPropsInternal.Caption = "Anzeigen"
        Appearance3.Image = My.Resources.Resources.picDelete32
        ButtonTool4.SharedPropsInternal.AppearancesLarge.Appearance = Appearance3
        Appearance4.Image = My.Resources.Resources.picDelete16
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool4.SharedPropsInternal.Caption = "Schließen"
        Me.MainUltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4})
        '
        '_frmHaupt_Toolbars_Dock_Area_Bottom
        '
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 8
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 694)
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.Name = "_frmHaupt_Toolbars_Dock_Area_Bottom"
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(974, 8)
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
        Me._frmHaupt_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(8, 535)
        Me._frmHaupt_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmHaupt_Toolbars_Dock_Area_Right
        '
        Me._frmHaupt_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmHaupt_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmHaupt_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmHaupt_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmHaupt_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 8
        Me._frmHaupt_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(966, 159)
        Me._frmHaupt_Toolbars_Dock_Area_Right.Name = "_frmHaupt_Toolbars_Dock_Area_Right"
        Me._frmHaupt_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(8, 535)
        Me._frmHaupt_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'frmPruefbuchListe
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(974, 702)
        Me.Controls.Add(Me.dgPruefbuch)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Top)
        Me.Name = "frmPruefbuchListe"
        Me.Text = "Prüfbuch Liste"
        CType(Me.dgPruefbuch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
