<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjektAssistentChange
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.txtTab1Meldung = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.butTab1Abbruch = New Infragistics.Win.Misc.UltraButton()
        Me.lblTab1Lizenzschluessel = New Infragistics.Win.Misc.UltraLabel()
        Me.txtProjektkennung = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.butWeiter = New Infragistics.Win.Misc.UltraButton()
        Me.cmbIDPruefbuch = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblIDPruefbuch = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.txtTab1Meldung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProjektkennung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbIDPruefbuch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTab1Meldung
        '
        Me.txtTab1Meldung.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab1Meldung.Location = New System.Drawing.Point(25, 205)
        Me.txtTab1Meldung.MaxLength = 35
        Me.txtTab1Meldung.Multiline = True
        Me.txtTab1Meldung.Name = "txtTab1Meldung"
        Me.txtTab1Meldung.ReadOnly = True
        Me.txtTab1Meldung.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.txtTab1Meldung.Size = New System.Drawing.Size(800, 307)
        Me.txtTab1Meldung.TabIndex = 4
        '
        'butTab1Abbruch
        '
        Appearance1.FontData.Name = "Verdana"
        Appearance1.Image = My.Resources.picDelete32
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
        Me.lblTab1Lizenzschluessel.Size = New System.Drawing.Size(65, 18)
        Me.lblTab1Lizenzschluessel.TabIndex = 365
        Me.lblTab1Lizenzschluessel.Text = "Projekt:"
        '
        'txtProjektkennung
        '
        Me.txtProjektkennung.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjektkennung.Location = New System.Drawing.Point(25, 123)
        Me.txtProjektkennung.MaxLength = 35
        Me.txtProjektkennung.Name = "txtProjektkennung"
        Appearance3.FontData.ItalicAsString = "True"
        Appearance3.ForeColor = System.Drawing.Color.Silver
        Me.txtProjektkennung.NullTextAppearance = Appearance3
        Me.txtProjektkennung.ReadOnly = True
        Me.txtProjektkennung.Size = New System.Drawing.Size(800, 25)
        Me.txtProjektkennung.TabIndex = 1
        '
        'butWeiter
        '
        Appearance4.Image = My.Resources.picArrowRight32
        Appearance4.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance4.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.butWeiter.Appearance = Appearance4
        Me.butWeiter.BackColorInternal = System.Drawing.Color.Transparent
        Me.butWeiter.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butWeiter.ImageSize = New System.Drawing.Size(32, 32)
        Me.butWeiter.Location = New System.Drawing.Point(694, 526)
        Me.butWeiter.Name = "butWeiter"
        Me.butWeiter.ShowFocusRect = False
        Me.butWeiter.Size = New System.Drawing.Size(131, 42)
        Me.butWeiter.TabIndex = 11
        Me.butWeiter.Text = "Weiter"
        Me.butWeiter.Visible = False
        '
        'cmbIDPruefbuch
        '
        Me.cmbIDPruefbuch.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.SuggestAppend
        Me.cmbIDPruefbuch.AutoSize = False
        Me.cmbIDPruefbuch.AutoSuggestFilterMode = Infragistics.Win.AutoSuggestFilterMode.Contains
        Me.cmbIDPruefbuch.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbIDPruefbuch.LimitToList = True
        Me.cmbIDPruefbuch.Location = New System.Drawing.Point(25, 178)
        Me.cmbIDPruefbuch.Name = "cmbIDPruefbuch"
        Me.cmbIDPruefbuch.NullText = "Bitte ein Prüfbuch auswählen."
        Appearance5.FontData.ItalicAsString = "True"
        Appearance5.ForeColor = System.Drawing.Color.Silver
        Me.cmbIDPruefbuch.NullTextAppearance = Appearance5
        Me.cmbIDPruefbuch.Size = New System.Drawing.Size(800, 21)
        Me.cmbIDPruefbuch.TabIndex = 3
        Me.cmbIDPruefbuch.Visible = False
        '
        'lblIDPruefbuch
        '
        Appearance6.TextHAlignAsString = "Left"
        Me.lblIDPruefbuch.Appearance = Appearance6
        Me.lblIDPruefbuch.AutoSize = True
        Me.lblIDPruefbuch.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblIDPruefbuch.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIDPruefbuch.Location = New System.Drawing.Point(25, 154)
        Me.lblIDPruefbuch.Name = "lblIDPruefbuch"
        Me.lblIDPruefbuch.Size = New System.Drawing.Size(229, 18)
        Me.lblIDPruefbuch.TabIndex = 384
        Me.lblIDPruefbuch.Text = "Alternative Prüfbuchauswahl:"
        Me.lblIDPruefbuch.Visible = False
        '
        'frmProjektAssistentChange
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Background_850_580
        Me.ClientSize = New System.Drawing.Size(850, 580)
        Me.Controls.Add(Me.lblIDPruefbuch)
        Me.Controls.Add(Me.cmbIDPruefbuch)
        Me.Controls.Add(Me.txtTab1Meldung)
        Me.Controls.Add(Me.lblTab1Lizenzschluessel)
        Me.Controls.Add(Me.butTab1Abbruch)
        Me.Controls.Add(Me.butWeiter)
        Me.Controls.Add(Me.txtProjektkennung)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmProjektAssistentChange"
        Me.Text = "RENBEDOR Projekt Assistent"
        CType(Me.txtTab1Meldung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProjektkennung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbIDPruefbuch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butWeiter As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblTab1Lizenzschluessel As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtProjektkennung As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents butTab1Abbruch As Infragistics.Win.Misc.UltraButton
    Private WithEvents cmbIDPruefbuch As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents lblIDPruefbuch As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTab1Meldung As Infragistics.Win.UltraWinEditors.UltraTextEditor
End Class
