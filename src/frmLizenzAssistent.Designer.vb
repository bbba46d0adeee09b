<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLizenzAssistent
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

    Friend WithEvents lblInfo As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblKunde As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtKunde As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblOrt As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtOrt As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblLizenzkey As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLizenzkey As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblMachineID As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents butAbbruch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butDeaktivieren As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butAktivieren As Infragistics.Win.Misc.UltraButton

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.lblInfo = New Infragistics.Win.Misc.UltraLabel()
        Me.lblKunde = New Infragistics.Win.Misc.UltraLabel()
        Me.txtKunde = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblOrt = New Infragistics.Win.Misc.UltraLabel()
        Me.txtOrt = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblLizenzkey = New Infragistics.Win.Misc.UltraLabel()
        Me.txtLizenzkey = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblMachineID = New Infragistics.Win.Misc.UltraLabel()
        Me.butAbbruch = New Infragistics.Win.Misc.UltraButton()
        Me.butDeaktivieren = New Infragistics.Win.Misc.UltraButton()
        Me.butAktivieren = New Infragistics.Win.Misc.UltraButton()
        CType(Me.txtKunde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLizenzkey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblInfo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(15, 50)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(570, 44)
        Me.lblInfo.TabIndex = 10
        Me.lblInfo.Text = ""
        '
        'lblKunde
        '
        Me.lblKunde.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblKunde.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKunde.Location = New System.Drawing.Point(15, 103)
        Me.lblKunde.Name = "lblKunde"
        Me.lblKunde.Size = New System.Drawing.Size(160, 18)
        Me.lblKunde.TabIndex = 11
        Me.lblKunde.Text = "Kunde:"
        '
        'txtKunde
        '
        Me.txtKunde.Location = New System.Drawing.Point(180, 100)
        Me.txtKunde.Name = "txtKunde"
        Me.txtKunde.Size = New System.Drawing.Size(405, 21)
        Me.txtKunde.TabIndex = 12
        '
        'lblOrt
        '
        Me.lblOrt.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblOrt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrt.Location = New System.Drawing.Point(15, 130)
        Me.lblOrt.Name = "lblOrt"
        Me.lblOrt.Size = New System.Drawing.Size(160, 18)
        Me.lblOrt.TabIndex = 13
        Me.lblOrt.Text = "Ort:"
        '
        'txtOrt
        '
        Me.txtOrt.Location = New System.Drawing.Point(180, 127)
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(405, 21)
        Me.txtOrt.TabIndex = 14
        '
        'lblLizenzkey
        '
        Me.lblLizenzkey.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblLizenzkey.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLizenzkey.Location = New System.Drawing.Point(15, 157)
        Me.lblLizenzkey.Name = "lblLizenzkey"
        Me.lblLizenzkey.Size = New System.Drawing.Size(160, 18)
        Me.lblLizenzkey.TabIndex = 15
        Me.lblLizenzkey.Text = "Lizenzschlüssel:"
        '
        'txtLizenzkey
        '
        Me.txtLizenzkey.Location = New System.Drawing.Point(180, 154)
        Me.txtLizenzkey.Name = "txtLizenzkey"
        Me.txtLizenzkey.Size = New System.Drawing.Size(405, 21)
        Me.txtLizenzkey.TabIndex = 16
        '
        'lblMachineID
        '
        Me.lblMachineID.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblMachineID.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMachineID.Location = New System.Drawing.Point(15, 190)
        Me.lblMachineID.Name = "lblMachineID"
        Me.lblMachineID.Size = New System.Drawing.Size(570, 18)
        Me.lblMachineID.TabIndex = 17
        Me.lblMachineID.Text = ""
        '
        'butAbbruch
        '
        Appearance1.Image = My.Resources.Resources.picDelete32
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.butAbbruch.Appearance = Appearance1
        Me.butAbbruch.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAbbruch.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAbbruch.Location = New System.Drawing.Point(15, 241)
        Me.butAbbruch.Name = "butAbbruch"
        Me.butAbbruch.ShowFocusRect = False
        Me.butAbbruch.Size = New System.Drawing.Size(107, 42)
        Me.butAbbruch.TabIndex = 18
        Me.butAbbruch.Text = "Abbrechen"
        '
        'butDeaktivieren
        '
        Appearance2.Image = My.Resources.Resources.picTrashBin24
        Appearance2.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance2.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.butDeaktivieren.Appearance = Appearance2
        Me.butDeaktivieren.BackColorInternal = System.Drawing.Color.Transparent
        Me.butDeaktivieren.ImageSize = New System.Drawing.Size(32, 32)
        Me.butDeaktivieren.Location = New System.Drawing.Point(227, 241)
        Me.butDeaktivieren.Name = "butDeaktivieren"
        Me.butDeaktivieren.ShowFocusRect = False
        Me.butDeaktivieren.Size = New System.Drawing.Size(131, 42)
        Me.butDeaktivieren.TabIndex = 19
        Me.butDeaktivieren.Text = "Deaktivieren"
        '
        'butAktivieren
        '
        Appearance3.Image = My.Resources.Resources.picProtectOk32
        Appearance3.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance3.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.butAktivieren.Appearance = Appearance3
        Me.butAktivieren.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAktivieren.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAktivieren.Location = New System.Drawing.Point(454, 241)
        Me.butAktivieren.Name = "butAktivieren"
        Me.butAktivieren.ShowFocusRect = False
        Me.butAktivieren.Size = New System.Drawing.Size(131, 42)
        Me.butAktivieren.TabIndex = 20
        Me.butAktivieren.Text = "Aktivieren"
        '
        'frmLizenzAssistent
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Background_600_275
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(600, 295)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblKunde)
        Me.Controls.Add(Me.txtKunde)
        Me.Controls.Add(Me.lblOrt)
        Me.Controls.Add(Me.txtOrt)
        Me.Controls.Add(Me.lblLizenzkey)
        Me.Controls.Add(Me.txtLizenzkey)
        Me.Controls.Add(Me.lblMachineID)
        Me.Controls.Add(Me.butAbbruch)
        Me.Controls.Add(Me.butDeaktivieren)
        Me.Controls.Add(Me.butAktivieren)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmLizenzAssistent"
        Me.Text = "RENBEDOR Prüfbuch - Lizenz"
        CType(Me.txtKunde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLizenzkey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
