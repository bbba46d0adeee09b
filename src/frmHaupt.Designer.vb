Option Explicit On
Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHaupt
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHaupt))
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim RibbonTab1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Start")
        Dim RibbonGroup1 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("StartStart")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPruefbuchProjekte")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPruefbuchPruefbuecher")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPruefbuchPruefbuecherZ")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProtokolleListe")
        Dim RibbonTab2 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Lizenz")
        Dim RibbonGroup9 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("LizenzLizenz")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenz")
        Dim RibbonGroup2 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("LizenzKonfiguration")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenProxy")
        Dim RibbonGroup4 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("LizenzTools")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpOnlineVerbindungtesten")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpDBPfadBerechtigungenTesten")
        Dim RibbonTab3 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Update")
        Dim RibbonGroup3 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("UpdateDaten")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenUpdateOnline")
        Dim RibbonGroup5 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("UpdateSoftware")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSoftwareUpdateOnline")
        Dim RibbonTab4 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("RENBEDOR")
        Dim RibbonGroup8 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("FSVFSV")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeProblemmeldung senden")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeAngebotAbokunden")
        Dim ButtonTool23A As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORNewsletter")
        Dim ButtonTool23B As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORShop")
        Dim ButtonTool23C As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORVeranstaltungen")
        Dim ButtonTool23D As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORPublikationen")
        Dim ButtonTool23E As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butRENBEDOREisenbahnwesen")
        Dim ButtonTool23F As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butRENBEDORStrassenwesen")
        Dim ButtonTool23G As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butRENBEDORWoerterbuch")
        Dim ButtonTool23H As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butRENBEDORLeistungsbeschreibungen")
        Dim ButtonTool23I As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butRENBEDORAuthentischeInterpretationen")
        Dim ButtonTool23J As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDOROrganisation")
        Dim RibbonTab5 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Info")
        Dim RibbonGroup6 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("InfoInfo")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORHomepage")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeCopyright")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORKontakt")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeHilfe")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpInfo")
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MenuBar")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuRENBEDOR")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuDaten")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuHelp")
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuRENBEDOR")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORHomepage")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORKontakt")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuHelp")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeHilfe")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeCopyright")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpInfo")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpInfo")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool18Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORHomepage")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORShop")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool20Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORVeranstaltungen")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool21Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORKontakt")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool22Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeCopyright")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool23Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeHilfe")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuDaten")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenUpdateOnline")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenupdateCD")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenzhinzu")
        Dim ButtonTool17Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenProxy")
        Dim ButtonTool18A As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenUpdateOnline")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool19Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenupdateCD")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool20A As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenzhinzu")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool21A As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenProxy")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2AA As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool22A As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenz")
        Dim Appearance2A As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2C As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool23A1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenzenLoeschen")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool24A As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpOnlineVerbindungtesten")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool25A As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpDBPfadBerechtigungenTesten")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPruefbuchProjekte")
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool25Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPruefbuchPruefbuecher")
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool27A As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSoftwareUpdateOnline")
        Dim Appearance54A As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool28A As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpGlossar")
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Glossar32Z As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool26A As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPruefbuchPruefbuecherZ")
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5A As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool29Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeAngebotAbokunden")
        Dim Appearance5B As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5C As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool29BZ As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORNewsletter")
        Dim Appearance5D As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5E As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool29DZ As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDORPublikationen")
        Dim Appearance5F As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool30Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butRENBEDOREisenbahnwesen")
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance62Z As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool31Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butRENBEDORStrassenwesen")
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butRENBEDORWoerterbuch")
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool3Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butRENBEDORLeistungsbeschreibungen")
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butRENBEDORAuthentischeInterpretationen")
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool5Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRENBEDOROrganisation")
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeProblemmeldung senden")
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool33A As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProtokolleListe")
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool34Z As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuProtokolleAktualisieren")
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance81 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance82 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.ImageListTreeView1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._frmHaupt_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmHaupt_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmHaupt_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmHaupt_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraTabbedMdiManager1 = New Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager(Me.components)
        Me.timStart = New System.Windows.Forms.Timer(Me.components)
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageListTreeView1
        '
        Me.ImageListTreeView1.ImageStream = CType(resources.GetObject("ImageListTreeView1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeView1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTreeView1.Images.SetKeyName(0, "")
        Me.ImageListTreeView1.Images.SetKeyName(1, "")
        Me.ImageListTreeView1.Images.SetKeyName(2, "")
        Me.ImageListTreeView1.Images.SetKeyName(3, "")
        Me.ImageListTreeView1.Images.SetKeyName(4, "")
        Me.ImageListTreeView1.Images.SetKeyName(5, "")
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
        Me._frmHaupt_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(8, 473)
        Me._frmHaupt_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'MainUltraToolbarsManager
        '
        Me.MainUltraToolbarsManager.DesignerFlags = 1
        Me.MainUltraToolbarsManager.DockWithinContainer = Me
        Me.MainUltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MainUltraToolbarsManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MainUltraToolbarsManager.LockToolbars = True
        Me.MainUltraToolbarsManager.Office2007UICompatibility = False
        Me.MainUltraToolbarsManager.OptionSets.Add(OptionSet1)
        Me.MainUltraToolbarsManager.Ribbon.FileMenuStyle = Infragistics.Win.UltraWinToolbars.FileMenuStyle.None
        RibbonTab1.Caption = "Start"
        RibbonGroup1.Caption = "Start"
        RibbonGroup1.MergeOrder = 100
        ButtonTool32.InstanceProps.IsFirstInGroup = True
        ButtonTool32.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool32.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool9.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool9.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool11.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool11.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool37.InstanceProps.IsFirstInGroup = True
        ButtonTool37.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool37.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool32, ButtonTool9, ButtonTool11, ButtonTool37})
        RibbonTab1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup1})
        RibbonTab1.MergeOrder = 10
        RibbonTab2.Caption = "Lizenz"
        RibbonGroup9.Caption = "Lizenz"
        ButtonTool33.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool33.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool33})
        RibbonGroup2.Caption = "Konfiguration"
        ButtonTool31.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool31.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool31})
        RibbonGroup4.Caption = "Tools"
        ButtonTool27.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool28.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool27, ButtonTool28})
        RibbonTab2.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup9, RibbonGroup2, RibbonGroup4})
        RibbonTab2.MergeOrder = 110
        RibbonTab3.Caption = "Update"
        RibbonGroup3.Caption = "Daten"
        ButtonTool21.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool21.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool21})
        RibbonGroup5.Caption = "Software"
        ButtonTool23.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool23.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool23})
        RibbonTab3.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup3, RibbonGroup5})
        RibbonTab3.MergeOrder = 120
        RibbonTab4.Caption = "RENBEDOR"
        RibbonGroup8.Caption = "RENBEDOR"
        ButtonTool39.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool39.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        ButtonTool20.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool20.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool23D.InstanceProps.IsFirstInGroup = True
        ButtonTool23D.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool23D.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool23E.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool23E.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool23F.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool23F.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool23J.InstanceProps.IsFirstInGroup = True
        ButtonTool23J.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool23J.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool39, ButtonTool20, ButtonTool23A, ButtonTool23B, ButtonTool23C, ButtonTool23D, ButtonTool23E, ButtonTool23F, ButtonTool23G, ButtonTool23H, ButtonTool23I, ButtonTool23J})
        RibbonTab4.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup8})
        RibbonTab4.MergeOrder = 130
        RibbonTab5.Caption = "Info"
        RibbonGroup6.Caption = "Info"
        ButtonTool40.InstanceProps.IsFirstInGroup = True
        RibbonGroup6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool36, ButtonTool41, ButtonTool12, ButtonTool40, ButtonTool18})
        RibbonTab5.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup6})
        RibbonTab5.MergeOrder = 140
        Me.MainUltraToolbarsManager.Ribbon.NonInheritedRibbonTabs.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonTab() {RibbonTab1, RibbonTab2, RibbonTab3, RibbonTab4, RibbonTab5})
        Me.MainUltraToolbarsManager.Ribbon.QuickAccessToolbar.Visible = False
        Appearance98.ImageBackground = My.Resources.Resources.RENBEDOR_Logo_Header
        Appearance98.ImageBackgroundStyle = Infragistics.Win.ImageBackgroundStyle.Tiled
        Me.MainUltraToolbarsManager.Ribbon.RibbonAreaAppearance = Appearance98
        Me.MainUltraToolbarsManager.Ribbon.Visible = True
        Me.MainUltraToolbarsManager.ShowFullMenusDelay = 500
        Me.MainUltraToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(194, 145)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(102, 63)
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool5, PopupMenuTool6})
        UltraToolbar1.Text = "Menu Bar"
        UltraToolbar1.Visible = False
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedRow = 0
        UltraToolbar4.Text = "Standard"
        UltraToolbar4.Visible = False
        Me.MainUltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar4})
        PopupMenuTool4.SharedPropsInternal.Caption = "F&SV"
        PopupMenuTool4.SharedPropsInternal.MergeOrder = 102
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool22, ButtonTool24})
        PopupMenuTool7.SharedPropsInternal.Caption = "?"
        PopupMenuTool7.SharedPropsInternal.MergeOrder = 104
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool25, ButtonTool26, ButtonTool35})
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool17.SharedPropsInternal.AppearancesLarge.Appearance = Appearance2
        Appearance3.Image = My.Resources.Resources.picInfo16
        ButtonTool17.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool17.SharedPropsInternal.Caption = "Info"
        Appearance4.Image = My.Resources.Resources.picWebPage16
        ButtonTool18Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool18Z.SharedPropsInternal.Caption = "Homepage"
        Appearance19.Image = My.Resources.Resources.picShoppingCart32
        ButtonTool19.SharedPropsInternal.AppearancesLarge.Appearance = Appearance19
        Appearance20.Image = My.Resources.Resources.picShoppingCart16
        ButtonTool19.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        ButtonTool19.SharedPropsInternal.Caption = "Shop"
        Appearance21.Image = My.Resources.Resources.picEmployees32
        ButtonTool20Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance21
        Appearance1.Image = My.Resources.Resources.picEmployees16
        ButtonTool20Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool20Z.SharedPropsInternal.Caption = "Veranstaltungen"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool21Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance9
        Appearance15.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool21Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        ButtonTool21Z.SharedPropsInternal.Caption = "Kontakt"
        Appearance10.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool22Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance10
        Appearance11.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool22Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool22Z.SharedPropsInternal.Caption = "AGB's"
        Appearance5.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool23Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance5
        Appearance6.Image = My.Resources.Resources.picHelp16
        ButtonTool23Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool23Z.SharedPropsInternal.Caption = "Hilfe"
        PopupMenuTool3.SharedPropsInternal.Caption = "Daten"
        PopupMenuTool3.SharedPropsInternal.MergeOrder = 103
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17Z})
        Appearance7.Image = My.Resources.Resources.picInternetDownload32
        ButtonTool18A.SharedPropsInternal.AppearancesLarge.Appearance = Appearance7
        Appearance8.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool18A.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool18A.SharedPropsInternal.Caption = "Prüfbuch Update"
        Appearance16.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool19Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance16
        ButtonTool19Z.SharedPropsInternal.Caption = "Datenträger"
        ButtonTool19Z.SharedPropsInternal.Visible = False
        Appearance17.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool20A.SharedPropsInternal.AppearancesLarge.Appearance = Appearance17
        Appearance12.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool20A.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool20A.SharedPropsInternal.Caption = "Verwalten"
        Appearance13.Image = My.Resources.Resources.picFirewallInternet32
        ButtonTool21A.SharedPropsInternal.AppearancesLarge.Appearance = Appearance13
        Appearance2AA.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool21A.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2AA
        ButtonTool21A.SharedPropsInternal.Caption = "Proxy"
        Appearance2A.Image = My.Resources.Resources.picProtectOk32
        ButtonTool22A.SharedPropsInternal.AppearancesLarge.Appearance = Appearance2A
        Appearance2C.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool22A.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2C
        ButtonTool22A.SharedPropsInternal.Caption = "Lizenz"
        Appearance31.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool23A1.SharedPropsInternal.AppearancesLarge.Appearance = Appearance31
        Appearance29.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool23A1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        ButtonTool23A1.SharedPropsInternal.Caption = "Deaktivieren"
        Appearance36.Image = My.Resources.Resources.picFirewallHelp32
        ButtonTool24A.SharedPropsInternal.AppearancesLarge.Appearance = Appearance36
        Appearance33.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        ButtonTool24A.SharedPropsInternal.AppearancesSmall.Appearance = Appearance33
        ButtonTool24A.SharedPropsInternal.Caption = "Online-Verbindung testen"
        Appearance38.Image = My.Resources.Resources.picServerOk32
        ButtonTool25A.SharedPropsInternal.AppearancesLarge.Appearance = Appearance38
        Appearance35.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        ButtonTool25A.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        ButtonTool25A.SharedPropsInternal.Caption = "Datenpfad testen"
        Appearance49.Image = My.Resources.Resources.picResources32
        ButtonTool2.SharedPropsInternal.AppearancesLarge.Appearance = Appearance49
        Appearance50.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        ButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance50
        ButtonTool2.SharedPropsInternal.Caption = "Projekteliste"
        Appearance51.Image = My.Resources.Resources.picArchive32
        ButtonTool25Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance51
        Appearance52.Image = CType(resources.GetObject("Appearance33.Image"), Object)
        ButtonTool25Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance52
        ButtonTool25Z.SharedPropsInternal.Caption = "Prüfbücher Standard"
        Appearance54A.Image = My.Resources.Resources.picSoftwareDownload32
        ButtonTool27A.SharedPropsInternal.AppearancesLarge.Appearance = Appearance54A
        Appearance54.Image = CType(resources.GetObject("Appearance35.Image"), Object)
        ButtonTool27A.SharedPropsInternal.AppearancesSmall.Appearance = Appearance54
        ButtonTool27A.SharedPropsInternal.Caption = "Versions Update"
        Appearance58.Image = My.Resources.Resources.picGlossar32
        ButtonTool28A.SharedPropsInternal.AppearancesLarge.Appearance = Appearance58
        Glossar32Z.Image = My.Resources.Resources.picGlossar16
        ButtonTool28A.SharedPropsInternal.AppearancesSmall.Appearance = Glossar32Z
        ButtonTool28A.SharedPropsInternal.Caption = "Glossar"
        Appearance59.Image = My.Resources.Resources.picArchiveZ32
        ButtonTool26A.SharedPropsInternal.AppearancesLarge.Appearance = Appearance59
        Appearance5A.Image = My.Resources.Resources.picArchiveZ16
        ButtonTool26A.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5A
        ButtonTool26A.SharedPropsInternal.Caption = "Prüfbücher Zusatz"
        Appearance5B.Image = My.Resources.Resources.picTools32
        ButtonTool29Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance5B
        Appearance5C.Image = My.Resources.Resources.picTools16
        ButtonTool29Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5C
        ButtonTool29Z.SharedPropsInternal.Caption = "Servicebereich Abo"
        Appearance5D.Image = My.Resources.Resources.picNews32
        ButtonTool29BZ.SharedPropsInternal.AppearancesLarge.Appearance = Appearance5D
        Appearance5E.Image = My.Resources.Resources.picNews16
        ButtonTool29BZ.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5E
        ButtonTool29BZ.SharedPropsInternal.Caption = "Newsletter"
        Appearance5F.Image = My.Resources.Resources.picBook32
        ButtonTool29DZ.SharedPropsInternal.AppearancesLarge.Appearance = Appearance5F
        Appearance60.Image = My.Resources.Resources.picBook16
        ButtonTool29DZ.SharedPropsInternal.AppearancesSmall.Appearance = Appearance60
        ButtonTool29DZ.SharedPropsInternal.Caption = "Publikationen"
        Appearance61.Image = My.Resources.Resources.picEisenbahn32
        ButtonTool30Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance61
        Appearance62Z.Image = My.Resources.Resources.picEisenbahn16
        ButtonTool30Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance62Z
        ButtonTool30Z.SharedPropsInternal.Caption = "RVE (Eisenbahnwesen)"
        Appearance63.Image = My.Resources.Resources.picRoad32
        ButtonTool31Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance63
        Appearance64.Image = My.Resources.Resources.picRoad16
        ButtonTool31Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance64
        ButtonTool31Z.SharedPropsInternal.Caption = "RVS (Straßenwesen)"
        Appearance65.Image = My.Resources.Resources.picBookOpen32
        ButtonTool4.SharedPropsInternal.AppearancesLarge.Appearance = Appearance65
        Appearance66.Image = My.Resources.Resources.picBookOpen16
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance66
        ButtonTool4.SharedPropsInternal.Caption = "Wörterbuch Verkehrswesen"
        Appearance67.Image = My.Resources.Resources.picArchive32
        ButtonTool3Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance67
        Appearance68.Image = My.Resources.Resources.picArchive16
        ButtonTool3Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance68
        ButtonTool3Z.SharedPropsInternal.Caption = "Leistungsbeschreibungen"
        Appearance69.Image = My.Resources.Resources.picDocument32
        ButtonTool4Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance69
        Appearance70.Image = My.Resources.Resources.picDocument16
        ButtonTool4Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance70
        ButtonTool4Z.SharedPropsInternal.Caption = "Authentische Interpretationen"
        Appearance73.Image = My.Resources.Resources.picOrganisation32
        ButtonTool5Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance73
        Appearance74.Image = My.Resources.Resources.picOrganisation16
        ButtonTool5Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance74
        ButtonTool5Z.SharedPropsInternal.Caption = "Organisation"
        Appearance75.Image = My.Resources.Resources.picProblemmeldung32
        ButtonTool6Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance75
        Appearance76.Image = My.Resources.Resources.butAlarm
        ButtonTool6Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance76
        ButtonTool6Z.SharedPropsInternal.Caption = "Problemmeldung senden"
        Appearance77.Image = My.Resources.Resources.picArchiveDuo32
        ButtonTool33A.SharedPropsInternal.AppearancesLarge.Appearance = Appearance77
        Appearance78.Image = My.Resources.Resources.picArchiveDuo16
        ButtonTool33A.SharedPropsInternal.AppearancesSmall.Appearance = Appearance78
        ButtonTool33A.SharedPropsInternal.Caption = "Protokolle"
        Appearance80.Image = My.Resources.Resources.picArchiveUpdate32
        ButtonTool34Z.SharedPropsInternal.AppearancesLarge.Appearance = Appearance80
        Appearance81.Image = My.Resources.Resources.picArchiveUpdate16
        ButtonTool34Z.SharedPropsInternal.AppearancesSmall.Appearance = Appearance81
        ButtonTool34Z.SharedPropsInternal.Caption = "Protokolle aktualisieren"
        Me.MainUltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool4, PopupMenuTool7, ButtonTool17, ButtonTool18Z, ButtonTool19, ButtonTool20Z, ButtonTool21Z, ButtonTool22Z, ButtonTool23Z, PopupMenuTool3, ButtonTool18A, ButtonTool19Z, ButtonTool20A, ButtonTool21A, ButtonTool22A, ButtonTool23A1, ButtonTool24A, ButtonTool25A, ButtonTool2, ButtonTool25Z, ButtonTool27A, ButtonTool28A, ButtonTool26A, ButtonTool29Z, ButtonTool29BZ, ButtonTool29DZ, ButtonTool30Z, ButtonTool31Z, ButtonTool4, ButtonTool3Z, ButtonTool4Z, ButtonTool5Z, ButtonTool6Z, ButtonTool33A, ButtonTool34Z})
        '
        '_frmHaupt_Toolbars_Dock_Area_Right
        '
        Me._frmHaupt_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmHaupt_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmHaupt_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmHaupt_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmHaupt_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 8
        Me._frmHaupt_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1245, 159)
        Me._frmHaupt_Toolbars_Dock_Area_Right.Name = "_frmHaupt_Toolbars_Dock_Area_Right"
        Me._frmHaupt_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(8, 473)
        Me._frmHaupt_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmHaupt_Toolbars_Dock_Area_Top
        '
        Me._frmHaupt_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmHaupt_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmHaupt_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmHaupt_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmHaupt_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmHaupt_Toolbars_Dock_Area_Top.Name = "_frmHaupt_Toolbars_Dock_Area_Top"
        Me._frmHaupt_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1253, 159)
        Me._frmHaupt_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmHaupt_Toolbars_Dock_Area_Bottom
        '
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 8
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 632)
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.Name = "_frmHaupt_Toolbars_Dock_Area_Bottom"
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1253, 8)
        Me._frmHaupt_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'UltraTabbedMdiManager1
        '
        Appearance82.FontData.BoldAsString = "True"
        Me.UltraTabbedMdiManager1.Appearance = Appearance82
        Me.UltraTabbedMdiManager1.MdiParent = Me
        Me.UltraTabbedMdiManager1.SettingsKey = "frmHaupt.UltraTabbedMdiManager1"
        Me.UltraTabbedMdiManager1.TabGroupSettings.CloseButtonLocation = Infragistics.Win.UltraWinTabs.TabCloseButtonLocation.Tab
        Me.UltraTabbedMdiManager1.TabGroupSettings.MaxTabWidth = 300
        Me.UltraTabbedMdiManager1.TabGroupSettings.MinTabWidth = 150
        Me.UltraTabbedMdiManager1.ViewStyle = Infragistics.Win.UltraWinTabbedMdi.ViewStyle.Office2007
        '
        'frmHaupt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(1253, 640)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmHaupt_Toolbars_Dock_Area_Top)
        Me.DoubleBuffered = True
        Me.IsMdiContainer = True
        Me.Name = "frmHaupt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " "
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageListTreeView1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmHaupt_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraTabbedMdiManager1 As Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager
    Friend WithEvents timStart As System.Windows.Forms.Timer
End Class
