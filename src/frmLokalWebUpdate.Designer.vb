<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLokalWebUpdate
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

    Friend WithEvents txtLog As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents pgbGesamt As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents pgbDetail As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents butAbbruch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butStart As Infragistics.Win.Misc.UltraButton
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.txtLog = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.pgbGesamt = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
        Me.pgbDetail = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
        Me.butAbbruch = New Infragistics.Win.Misc.UltraButton
        Me.butStart = New Infragistics.Win.Misc.UltraButton
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        CType(Me.txtLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtLog
        '
        Me.txtLog.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLog.Location = New System.Drawing.Point(25, 101)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.txtLog.Size = New System.Drawing.Size(800, 290)
        Me.txtLog.TabIndex = 3
        Me.txtLog.TabStop = False
        '
        'pgbGesamt
        '
        Me.pgbGesamt.Location = New System.Drawing.Point(25, 405)
        Me.pgbGesamt.Maximum = 5
        Me.pgbGesamt.Name = "pgbGesamt"
        Me.pgbGesamt.Size = New System.Drawing.Size(800, 23)
        Me.pgbGesamt.TabIndex = 4
        Me.pgbGesamt.Text = "[Formatted]"
        '
        'pgbDetail
        '
        Me.pgbDetail.Location = New System.Drawing.Point(25, 440)
        Me.pgbDetail.Name = "pgbDetail"
        Me.pgbDetail.Size = New System.Drawing.Size(800, 23)
        Me.pgbDetail.TabIndex = 5
        Me.pgbDetail.Text = "[Formatted]"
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
        Me.butAbbruch.Location = New System.Drawing.Point(25, 512)
        Me.butAbbruch.Name = "butAbbruch"
        Me.butAbbruch.ShowFocusRect = False
        Me.butAbbruch.Size = New System.Drawing.Size(107, 42)
        Me.butAbbruch.TabIndex = 2
        Me.butAbbruch.Text = "Abbrechen"
        '
        'butStart
        '
        Appearance2.Image = My.Resources.Resources.picArrowRight32
        Appearance2.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance2.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.butStart.Appearance = Appearance2
        Me.butStart.BackColorInternal = System.Drawing.Color.Transparent
        Me.butStart.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butStart.ImageSize = New System.Drawing.Size(32, 32)
        Me.butStart.Location = New System.Drawing.Point(694, 512)
        Me.butStart.Name = "butStart"
        Me.butStart.ShowFocusRect = False
        Me.butStart.Size = New System.Drawing.Size(131, 42)
        Me.butStart.TabIndex = 1
        Me.butStart.Text = "Start"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'frmLokalWebUpdate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Background_850_580
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(850, 580)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.pgbGesamt)
        Me.Controls.Add(Me.pgbDetail)
        Me.Controls.Add(Me.butAbbruch)
        Me.Controls.Add(Me.butStart)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmLokalWebUpdate"
        Me.Text = "RENBEDOR Prüfbuch - Prüfbuch Update"
        CType(Me.txtLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
