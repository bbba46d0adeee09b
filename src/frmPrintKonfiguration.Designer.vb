<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintKonfiguration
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
    Friend WithEvents butWeiter As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblTab1Lizenzschluessel As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents dgPrintTabelleConfig As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents chkMarkieren As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents butTab1Abbruch As Infragistics.Win.Misc.UltraButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.butTab1Abbruch = New Infragistics.Win.Misc.UltraButton()
        Me.lblTab1Lizenzschluessel = New Infragistics.Win.Misc.UltraLabel()
        Me.butWeiter = New Infragistics.Win.Misc.UltraButton()
        Me.dgPrintTabelleConfig = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.chkMarkieren = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        CType(Me.dgPrintTabelleConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMarkieren, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butTab1Abbruch
        '
        Appearance1.FontData.Name = "Verdana"
        Appearance1.Image = Global.LormeRex.My.Resources.Resources.picDelete32
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.butTab1Abbruch.Appearance = Appearance1
        Me.butTab1Abbruch.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1Abbruch.ImageSize = New System.Drawing.Size(32, 32)
        Me.butTab1Abbruch.Location = New System.Drawing.Point(25, 526)
        Me.butTab1Abbruch.Name = "butTab1Abbruch"
        Me.butTab1Abbruch.ShowFocusRect = False
        Me.butTab1Abbruch.Size = New System.Drawing.Size(107, 42)
        Me.butTab1Abbruch.TabIndex = 10
        Me.butTab1Abbruch.Text = "Abbrechen"
        '
        'lblTab1Lizenzschluessel
        '
        Appearance2.TextHAlignAsString = "Left"
        Me.lblTab1Lizenzschluessel.Appearance = Appearance2
        Me.lblTab1Lizenzschluessel.AutoSize = True
        Me.lblTab1Lizenzschluessel.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab1Lizenzschluessel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab1Lizenzschluessel.Location = New System.Drawing.Point(25, 99)
        Me.lblTab1Lizenzschluessel.Name = "lblTab1Lizenzschluessel"
        Me.lblTab1Lizenzschluessel.Size = New System.Drawing.Size(119, 18)
        Me.lblTab1Lizenzschluessel.TabIndex = 365
        Me.lblTab1Lizenzschluessel.Text = "Berichtspalten:"
        '
        'butWeiter
        '
        Appearance3.Image = Global.LormeRex.My.Resources.Resources.picSave32
        Appearance3.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance3.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.butWeiter.Appearance = Appearance3
        Me.butWeiter.BackColorInternal = System.Drawing.Color.Transparent
        Me.butWeiter.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butWeiter.ImageSize = New System.Drawing.Size(32, 32)
        Me.butWeiter.Location = New System.Drawing.Point(694, 526)
        Me.butWeiter.Name = "butWeiter"
        Me.butWeiter.ShowFocusRect = False
        Me.butWeiter.Size = New System.Drawing.Size(131, 42)
        Me.butWeiter.TabIndex = 11
        Me.butWeiter.Text = "Speichern"
        Me.butWeiter.Visible = False
        '
        'dgPrintTabelleConfig
        '
        Me.dgPrintTabelleConfig.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance4.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgPrintTabelleConfig.DisplayLayout.Appearance = Appearance4
        Me.dgPrintTabelleConfig.DisplayLayout.InterBandSpacing = 10
        Appearance5.BackColor = System.Drawing.Color.Transparent
        Me.dgPrintTabelleConfig.DisplayLayout.Override.CardAreaAppearance = Appearance5
        Me.dgPrintTabelleConfig.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Appearance6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance6.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance6.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance6.ForeColor = System.Drawing.Color.Black
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.dgPrintTabelleConfig.DisplayLayout.Override.HeaderAppearance = Appearance6
        Me.dgPrintTabelleConfig.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Appearance7.BorderColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgPrintTabelleConfig.DisplayLayout.Override.RowAppearance = Appearance7
        Appearance8.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance8.BackColor2 = System.Drawing.Color.Brown
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.dgPrintTabelleConfig.DisplayLayout.Override.RowSelectorAppearance = Appearance8
        Appearance9.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance9.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance9.ForeColor = System.Drawing.Color.Black
        Me.dgPrintTabelleConfig.DisplayLayout.Override.SelectedRowAppearance = Appearance9
        Me.dgPrintTabelleConfig.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgPrintTabelleConfig.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgPrintTabelleConfig.DisplayLayout.UseFixedHeaders = True
        Me.dgPrintTabelleConfig.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.dgPrintTabelleConfig.Location = New System.Drawing.Point(25, 123)
        Me.dgPrintTabelleConfig.Name = "dgPrintTabelleConfig"
        Me.dgPrintTabelleConfig.Size = New System.Drawing.Size(800, 397)
        Me.dgPrintTabelleConfig.TabIndex = 366
        '
        'chkMarkieren
        '
        Appearance10.TextHAlignAsString = "Right"
        Me.chkMarkieren.Appearance = Appearance10
        Me.chkMarkieren.BackColor = System.Drawing.Color.Transparent
        Me.chkMarkieren.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkMarkieren.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMarkieren.Location = New System.Drawing.Point(487, 97)
        Me.chkMarkieren.Name = "chkMarkieren"
        Me.chkMarkieren.Size = New System.Drawing.Size(214, 20)
        Me.chkMarkieren.TabIndex = 367
        Me.chkMarkieren.Text = "Auswahl"
        '
        'frmPrintKonfiguration
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = Global.LormeRex.My.Resources.Resources.Background_850_580
        Me.ClientSize = New System.Drawing.Size(850, 580)
        Me.Controls.Add(Me.chkMarkieren)
        Me.Controls.Add(Me.dgPrintTabelleConfig)
        Me.Controls.Add(Me.lblTab1Lizenzschluessel)
        Me.Controls.Add(Me.butTab1Abbruch)
        Me.Controls.Add(Me.butWeiter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPrintKonfiguration"
        Me.Text = "RENBEDOR Projekt Assistent"
        CType(Me.dgPrintTabelleConfig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMarkieren, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
