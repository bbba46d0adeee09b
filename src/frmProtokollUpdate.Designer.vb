<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProtokollUpdate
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

    Friend WithEvents butProxy As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butWeiter As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butAbbruch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pgbDetail As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents timStart As System.Windows.Forms.Timer
    Friend WithEvents lblNachrichten As System.Windows.Forms.Label

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.butAbbruch = New Infragistics.Win.Misc.UltraButton
        Me.butProxy = New Infragistics.Win.Misc.UltraButton
        Me.butWeiter = New Infragistics.Win.Misc.UltraButton
        Me.pgbDetail = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
        Me.lblNachrichten = New System.Windows.Forms.Label
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.timStart = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'butAbbruch
        '
        Appearance1.FontData.Name = "Verdana"
        Appearance1.Image = My.Resources.Resources.picDelete32
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.butAbbruch.Appearance = Appearance1
        Me.butAbbruch.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAbbruch.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butAbbruch.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAbbruch.Location = New System.Drawing.Point(15, 226)
        Me.butAbbruch.Name = "butAbbruch"
        Me.butAbbruch.ShowFocusRect = False
        Me.butAbbruch.Size = New System.Drawing.Size(107, 42)
        Me.butAbbruch.TabIndex = 367
        Me.butAbbruch.Text = "Abbrechen"
        '
        'butProxy
        '
        Appearance2.Image = My.Resources.Resources.picFirewallInternet32
        Appearance2.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance2.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.butProxy.Appearance = Appearance2
        Me.butProxy.BackColorInternal = System.Drawing.Color.Transparent
        Me.butProxy.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butProxy.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butProxy.ImageSize = New System.Drawing.Size(32, 32)
        Me.butProxy.Location = New System.Drawing.Point(128, 226)
        Me.butProxy.Name = "butProxy"
        Me.butProxy.ShowFocusRect = False
        Me.butProxy.Size = New System.Drawing.Size(84, 42)
        Me.butProxy.TabIndex = 363
        Me.butProxy.Text = "Proxy"
        '
        'butWeiter
        '
        Appearance3.Image = My.Resources.Resources.picArrowRight32
        Appearance3.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance3.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.butWeiter.Appearance = Appearance3
        Me.butWeiter.BackColorInternal = System.Drawing.Color.Transparent
        Me.butWeiter.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butWeiter.ImageSize = New System.Drawing.Size(32, 32)
        Me.butWeiter.Location = New System.Drawing.Point(477, 225)
        Me.butWeiter.Name = "butWeiter"
        Me.butWeiter.ShowFocusRect = False
        Me.butWeiter.Size = New System.Drawing.Size(111, 42)
        Me.butWeiter.TabIndex = 362
        Me.butWeiter.Text = "Weiter"
        '
        'pgbDetail
        '
        Me.pgbDetail.Location = New System.Drawing.Point(15, 197)
        Me.pgbDetail.Name = "pgbDetail"
        Me.pgbDetail.Size = New System.Drawing.Size(573, 23)
        Me.pgbDetail.TabIndex = 368
        Me.pgbDetail.Text = "[Formatted]"
        '
        'lblNachrichten
        '
        Me.lblNachrichten.BackColor = System.Drawing.Color.Transparent
        Me.lblNachrichten.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.lblNachrichten.ForeColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(99, Byte), Integer))
        Me.lblNachrichten.Location = New System.Drawing.Point(12, 106)
        Me.lblNachrichten.Name = "lblNachrichten"
        Me.lblNachrichten.Size = New System.Drawing.Size(576, 75)
        Me.lblNachrichten.TabIndex = 369
        Me.lblNachrichten.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'timStart
        '
        Me.timStart.Interval = 1000
        '
        'frmProtokollUpdate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Background_600_275
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(600, 275)
        Me.Controls.Add(Me.lblNachrichten)
        Me.Controls.Add(Me.pgbDetail)
        Me.Controls.Add(Me.butProxy)
        Me.Controls.Add(Me.butAbbruch)
        Me.Controls.Add(Me.butWeiter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmProtokollUpdate"
        Me.Text = "RENBEDOR Prüfbuch - Software Aktuallisierung"
        Me.ResumeLayout(False)

    End Sub
End Class
