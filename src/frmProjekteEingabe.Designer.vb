Partial Class frmProjekteEingabe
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

    Friend WithEvents lblGeaendert1 As System.Windows.Forms.Label
    Friend WithEvents lblGeaendert2 As System.Windows.Forms.Label
    Friend WithEvents lblAenderung As System.Windows.Forms.Label
    Friend WithEvents lblAenderungVon As System.Windows.Forms.Label
    Friend WithEvents tabGesamt As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tabDetaildaten As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents dgProjektDaten As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents txtProjektkennung As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblProjektkennung As Infragistics.Win.Misc.UltraLabel
    Private WithEvents butEditProjektDaten As Infragistics.Win.Misc.UltraButton
    Friend WithEvents frmProjekteEingabe_Fill_Panel As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tabStammdaten As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents lblDatensaetze As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkFilter As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents lblProjektdaten As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtProjektdaten As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblBeschreibung As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtBeschreibung As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents txsPruefbuch As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtIDPruefbuch As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents butFilter As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Private WithEvents cmSIDPruefbuchZ As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents lblPrüfbuch As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblIDPruefbuch As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents dgProjektDatenFilterUIProvider As Infragistics.Win.SupportDialogs.FilterUIProvider.UltraGridFilterUIProvider
    Friend WithEvents timStart As System.Windows.Forms.Timer
End Class
