<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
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

    Friend WithEvents lblProgramm As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblVersion As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblLizenz As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblMachineID As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents butSchliessen As Infragistics.Win.Misc.UltraButton

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.lblProgramm = New Infragistics.Win.Misc.UltraLabel()
        Me.lblVersion = New Infragistics.Win.Misc.UltraLabel()
        Me.lblLizenz = New Infragistics.Win.Misc.UltraLabel()
        Me.lblMachineID = New Infragistics.Win.Misc.UltraLabel()
        Me.butSchliessen = New Infragistics.Win.Misc.UltraButton()
        Me.SuspendLayout()
        '
        'lblProgramm
        '
        Me.lblProgramm.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblProgramm.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramm.Location = New System.Drawing.Point(15, 80)
        Me.lblProgramm.Name = "lblProgramm"
        Me.lblProgramm.Size = New System.Drawing.Size(570, 22)
        Me.lblProgramm.TabIndex = 10
        Me.lblProgramm.Text = "RENBEDOR Prüfbuch LB-VI 6"
        '
        'lblVersion
        '
        Me.lblVersion.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(15, 112)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(570, 18)
        Me.lblVersion.TabIndex = 11
        '
        'lblLizenz
        '
        Me.lblLizenz.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblLizenz.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLizenz.Location = New System.Drawing.Point(15, 139)
        Me.lblLizenz.Name = "lblLizenz"
        Me.lblLizenz.Size = New System.Drawing.Size(570, 36)
        Me.lblLizenz.TabIndex = 12
        '
        'lblMachineID
        '
        Me.lblMachineID.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblMachineID.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMachineID.Location = New System.Drawing.Point(15, 184)
        Me.lblMachineID.Name = "lblMachineID"
        Me.lblMachineID.Size = New System.Drawing.Size(570, 18)
        Me.lblMachineID.TabIndex = 13
        '
        'butSchliessen
        '
        Appearance1.Image = My.Resources.Resources.picInfo16
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.butSchliessen.Appearance = Appearance1
        Me.butSchliessen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butSchliessen.Location = New System.Drawing.Point(454, 221)
        Me.butSchliessen.Name = "butSchliessen"
        Me.butSchliessen.ShowFocusRect = False
        Me.butSchliessen.Size = New System.Drawing.Size(131, 42)
        Me.butSchliessen.TabIndex = 1
        Me.butSchliessen.Text = "Schließen"
        '
        'frmInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Background_600_275
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(600, 275)
        Me.Controls.Add(Me.lblProgramm)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblLizenz)
        Me.Controls.Add(Me.lblMachineID)
        Me.Controls.Add(Me.butSchliessen)
        Me.Name = "frmInfo"
        Me.Text = "RENBEDOR Prüfbuch - Info"
        Me.ResumeLayout(False)

    End Sub
End Class
