<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjektAssistent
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

    Friend WithEvents butWeiter As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblTab1Lizenzschluessel As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtONLVDatenPfad As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents butTab1Abbruch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butONLVDatenSuchen As Infragistics.Win.Misc.UltraButton
    Private WithEvents cmbIDPruefbuch As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents lblIDPruefbuch As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTab1Meldung As Infragistics.Win.UltraWinEditors.UltraTextEditor

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UltraButton1_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraButton2_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim lblTab1Lizenzschluessel_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim txtONLVDatenPfad_NullTextAppearance_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraButton1_Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim CmbIDPruefbuch_NullTextAppearance_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim lblIDPruefbuch_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.txtTab1Meldung = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.butONLVDatenSuchen = New Infragistics.Win.Misc.UltraButton()
        Me.butTab1Abbruch = New Infragistics.Win.Misc.UltraButton()
        Me.lblTab1Lizenzschluessel = New Infragistics.Win.Misc.UltraLabel()
        Me.txtONLVDatenPfad = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.butWeiter = New Infragistics.Win.Misc.UltraButton()
        Me.cmbIDPruefbuch = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblIDPruefbuch = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.txtTab1Meldung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtONLVDatenPfad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbIDPruefbuch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTab1Meldung
        '
        Me.txtTab1Meldung.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab1Meldung.Location = New System.Drawing.Point(25, 101)
        Me.txtTab1Meldung.MaxLength = 35
        Me.txtTab1Meldung.Multiline = True
        Me.txtTab1Meldung.Name = "txtTab1Meldung"
        Me.txtTab1Meldung.ReadOnly = True
        Me.txtTab1Meldung.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.txtTab1Meldung.Size = New System.Drawing.Size(800, 278)
        Me.txtTab1Meldung.TabIndex = 4
        '
        'butONLVDatenSuchen
        '
        UltraButton1_Appearance.Image = Global.LormeRex.My.Resources.Resources.picZoom16
        UltraButton1_Appearance.ImageHAlign = Infragistics.Win.HAlign.Center
        UltraButton1_Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butONLVDatenSuchen.Appearance = UltraButton1_Appearance
        Me.butONLVDatenSuchen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butONLVDatenSuchen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butONLVDatenSuchen.Location = New System.Drawing.Point(800, 409)
        Me.butONLVDatenSuchen.Name = "butONLVDatenSuchen"
        Me.butONLVDatenSuchen.ShowFocusRect = False
        Me.butONLVDatenSuchen.Size = New System.Drawing.Size(25, 25)
        Me.butONLVDatenSuchen.TabIndex = 2
        Me.butONLVDatenSuchen.TabStop = False
        '
        'butTab1Abbruch
        '
        UltraButton2_Appearance.FontData.Name = "Verdana"
        UltraButton2_Appearance.Image = Global.LormeRex.My.Resources.Resources.picDelete32
        UltraButton2_Appearance.ImageHAlign = Infragistics.Win.HAlign.Right
        UltraButton2_Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        UltraButton2_Appearance.TextHAlignAsString = "Center"
        UltraButton2_Appearance.TextVAlignAsString = "Middle"
        Me.butTab1Abbruch.Appearance = UltraButton2_Appearance
        Me.butTab1Abbruch.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1Abbruch.ImageSize = New System.Drawing.Size(32, 32)
        Me.butTab1Abbruch.Location = New System.Drawing.Point(25, 512)
        Me.butTab1Abbruch.Name = "butTab1Abbruch"
        Me.butTab1Abbruch.ShowFocusRect = False
        Me.butTab1Abbruch.Size = New System.Drawing.Size(107, 42)
        Me.butTab1Abbruch.TabIndex = 10
        Me.butTab1Abbruch.Text = "Abbrechen"
        '
        'lblTab1Lizenzschluessel
        '
        lblTab1Lizenzschluessel_Appearance.TextHAlignAsString = "Left"
        Me.lblTab1Lizenzschluessel.Appearance = lblTab1Lizenzschluessel_Appearance
        Me.lblTab1Lizenzschluessel.AutoSize = True
        Me.lblTab1Lizenzschluessel.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab1Lizenzschluessel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab1Lizenzschluessel.Location = New System.Drawing.Point(25, 385)
        Me.lblTab1Lizenzschluessel.Name = "lblTab1Lizenzschluessel"
        Me.lblTab1Lizenzschluessel.Size = New System.Drawing.Size(159, 18)
        Me.lblTab1Lizenzschluessel.TabIndex = 365
        Me.lblTab1Lizenzschluessel.Text = "ONLV Dateiauswahl:"
        '
        'txtONLVDatenPfad
        '
        Me.txtONLVDatenPfad.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtONLVDatenPfad.Location = New System.Drawing.Point(25, 409)
        Me.txtONLVDatenPfad.MaxLength = 35
        Me.txtONLVDatenPfad.Name = "txtONLVDatenPfad"
        Me.txtONLVDatenPfad.NullText = "Bitte eine ONLV Projekt Datei auswählen."
        txtONLVDatenPfad_NullTextAppearance_Appearance.FontData.ItalicAsString = "True"
        txtONLVDatenPfad_NullTextAppearance_Appearance.ForeColor = System.Drawing.Color.DarkRed
        Me.txtONLVDatenPfad.NullTextAppearance = txtONLVDatenPfad_NullTextAppearance_Appearance
        Me.txtONLVDatenPfad.ReadOnly = True
        Me.txtONLVDatenPfad.Size = New System.Drawing.Size(769, 25)
        Me.txtONLVDatenPfad.TabIndex = 1
        '
        'butWeiter
        '
        UltraButton1_Appearance1.Image = Global.LormeRex.My.Resources.Resources.picArrowRight32
        UltraButton1_Appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
        UltraButton1_Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        UltraButton1_Appearance1.TextHAlignAsString = "Left"
        UltraButton1_Appearance1.TextVAlignAsString = "Middle"
        Me.butWeiter.Appearance = UltraButton1_Appearance1
        Me.butWeiter.BackColorInternal = System.Drawing.Color.Transparent
        Me.butWeiter.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butWeiter.ImageSize = New System.Drawing.Size(32, 32)
        Me.butWeiter.Location = New System.Drawing.Point(694, 512)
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
        Me.cmbIDPruefbuch.Location = New System.Drawing.Point(25, 464)
        Me.cmbIDPruefbuch.Name = "cmbIDPruefbuch"
        Me.cmbIDPruefbuch.NullText = "Bitte wählen Sie eine Prüfbuchversion aus."
        CmbIDPruefbuch_NullTextAppearance_Appearance.FontData.ItalicAsString = "True"
        CmbIDPruefbuch_NullTextAppearance_Appearance.ForeColor = System.Drawing.Color.DarkRed
        Me.cmbIDPruefbuch.NullTextAppearance = CmbIDPruefbuch_NullTextAppearance_Appearance
        Me.cmbIDPruefbuch.Size = New System.Drawing.Size(800, 21)
        Me.cmbIDPruefbuch.TabIndex = 3
        Me.cmbIDPruefbuch.Visible = False
        '
        'lblIDPruefbuch
        '
        lblIDPruefbuch_Appearance.TextHAlignAsString = "Left"
        Me.lblIDPruefbuch.Appearance = lblIDPruefbuch_Appearance
        Me.lblIDPruefbuch.AutoSize = True
        Me.lblIDPruefbuch.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblIDPruefbuch.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIDPruefbuch.Location = New System.Drawing.Point(25, 440)
        Me.lblIDPruefbuch.Name = "lblIDPruefbuch"
        Me.lblIDPruefbuch.Size = New System.Drawing.Size(187, 18)
        Me.lblIDPruefbuch.TabIndex = 384
        Me.lblIDPruefbuch.Text = "Version des Prüfbuches:"
        Me.lblIDPruefbuch.Visible = False
        '
        'frmProjektAssistent
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = Global.LormeRex.My.Resources.Resources.Background_850_580
        Me.ClientSize = New System.Drawing.Size(850, 580)
        Me.Controls.Add(Me.lblIDPruefbuch)
        Me.Controls.Add(Me.cmbIDPruefbuch)
        Me.Controls.Add(Me.txtTab1Meldung)
        Me.Controls.Add(Me.butONLVDatenSuchen)
        Me.Controls.Add(Me.lblTab1Lizenzschluessel)
        Me.Controls.Add(Me.butTab1Abbruch)
        Me.Controls.Add(Me.butWeiter)
        Me.Controls.Add(Me.txtONLVDatenPfad)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmProjektAssistent"
        Me.Text = "FSV Projekt Assistent"
        CType(Me.txtTab1Meldung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtONLVDatenPfad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbIDPruefbuch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
