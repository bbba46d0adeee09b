<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOPTKonfiguration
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

    Friend WithEvents lblProxyServer As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtProxyServer As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblProxyUser As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtProxyUser As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblProxyPassword As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtProxyPassword As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblProxyDomain As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtProxyDomain As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblProxyAuthType As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbProxyAuthType As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents butAbbruch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butSpeichern As Infragistics.Win.Misc.UltraButton

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Me.lblProxyServer = New Infragistics.Win.Misc.UltraLabel()
        Me.txtProxyServer = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblProxyUser = New Infragistics.Win.Misc.UltraLabel()
        Me.txtProxyUser = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblProxyPassword = New Infragistics.Win.Misc.UltraLabel()
        Me.txtProxyPassword = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblProxyDomain = New Infragistics.Win.Misc.UltraLabel()
        Me.txtProxyDomain = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblProxyAuthType = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbProxyAuthType = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.butAbbruch = New Infragistics.Win.Misc.UltraButton()
        Me.butSpeichern = New Infragistics.Win.Misc.UltraButton()
        CType(Me.txtProxyServer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProxyUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProxyPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProxyDomain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProxyAuthType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblProxyServer
        '
        Me.lblProxyServer.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblProxyServer.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProxyServer.Location = New System.Drawing.Point(15, 103)
        Me.lblProxyServer.Name = "lblProxyServer"
        Me.lblProxyServer.Size = New System.Drawing.Size(160, 18)
        Me.lblProxyServer.TabIndex = 10
        Me.lblProxyServer.Text = "Proxy-Server:"
        '
        'txtProxyServer
        '
        Me.txtProxyServer.Location = New System.Drawing.Point(180, 100)
        Me.txtProxyServer.MaxLength = 255
        Me.txtProxyServer.Name = "txtProxyServer"
        Me.txtProxyServer.Size = New System.Drawing.Size(405, 21)
        Me.txtProxyServer.TabIndex = 0
        '
        'lblProxyUser
        '
        Me.lblProxyUser.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblProxyUser.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProxyUser.Location = New System.Drawing.Point(15, 130)
        Me.lblProxyUser.Name = "lblProxyUser"
        Me.lblProxyUser.Size = New System.Drawing.Size(160, 18)
        Me.lblProxyUser.TabIndex = 11
        Me.lblProxyUser.Text = "Benutzer:"
        '
        'txtProxyUser
        '
        Me.txtProxyUser.Location = New System.Drawing.Point(180, 127)
        Me.txtProxyUser.MaxLength = 255
        Me.txtProxyUser.Name = "txtProxyUser"
        Me.txtProxyUser.Size = New System.Drawing.Size(405, 21)
        Me.txtProxyUser.TabIndex = 1
        '
        'lblProxyPassword
        '
        Me.lblProxyPassword.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblProxyPassword.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProxyPassword.Location = New System.Drawing.Point(15, 157)
        Me.lblProxyPassword.Name = "lblProxyPassword"
        Me.lblProxyPassword.Size = New System.Drawing.Size(160, 18)
        Me.lblProxyPassword.TabIndex = 12
        Me.lblProxyPassword.Text = "Passwort:"
        '
        'txtProxyPassword
        '
        Me.txtProxyPassword.Location = New System.Drawing.Point(180, 154)
        Me.txtProxyPassword.MaxLength = 255
        Me.txtProxyPassword.Name = "txtProxyPassword"
        Me.txtProxyPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtProxyPassword.Size = New System.Drawing.Size(405, 21)
        Me.txtProxyPassword.TabIndex = 2
        '
        'lblProxyDomain
        '
        Me.lblProxyDomain.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblProxyDomain.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProxyDomain.Location = New System.Drawing.Point(15, 184)
        Me.lblProxyDomain.Name = "lblProxyDomain"
        Me.lblProxyDomain.Size = New System.Drawing.Size(160, 18)
        Me.lblProxyDomain.TabIndex = 13
        Me.lblProxyDomain.Text = "Domäne:"
        '
        'txtProxyDomain
        '
        Me.txtProxyDomain.Location = New System.Drawing.Point(180, 181)
        Me.txtProxyDomain.MaxLength = 255
        Me.txtProxyDomain.Name = "txtProxyDomain"
        Me.txtProxyDomain.Size = New System.Drawing.Size(405, 21)
        Me.txtProxyDomain.TabIndex = 3
        '
        'lblProxyAuthType
        '
        Me.lblProxyAuthType.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblProxyAuthType.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProxyAuthType.Location = New System.Drawing.Point(15, 211)
        Me.lblProxyAuthType.Name = "lblProxyAuthType"
        Me.lblProxyAuthType.Size = New System.Drawing.Size(160, 18)
        Me.lblProxyAuthType.TabIndex = 14
        Me.lblProxyAuthType.Text = "Authentifizierung:"
        '
        'cmbProxyAuthType
        '
        ValueListItem1.DataValue = 0
        ValueListItem1.DisplayText = "Anonymous"
        ValueListItem2.DataValue = 1
        ValueListItem2.DisplayText = "Basic"
        ValueListItem3.DataValue = 2
        ValueListItem3.DisplayText = "Negotiate"
        ValueListItem4.DataValue = 3
        ValueListItem4.DisplayText = "Ntlm"
        ValueListItem5.DataValue = 4
        ValueListItem5.DisplayText = "Digest"
        ValueListItem6.DataValue = 5
        ValueListItem6.DisplayText = "Sicily"
        ValueListItem7.DataValue = 6
        ValueListItem7.DisplayText = "Dpa"
        ValueListItem8.DataValue = 7
        ValueListItem8.DisplayText = "Msn"
        ValueListItem9.DataValue = 8
        ValueListItem9.DisplayText = "External"
        ValueListItem10.DataValue = 9
        ValueListItem10.DisplayText = "Kerberos"
        Me.cmbProxyAuthType.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4, ValueListItem5, ValueListItem6, ValueListItem7, ValueListItem8, ValueListItem9, ValueListItem10})
        Me.cmbProxyAuthType.LimitToList = True
        Me.cmbProxyAuthType.Location = New System.Drawing.Point(180, 208)
        Me.cmbProxyAuthType.Name = "cmbProxyAuthType"
        Me.cmbProxyAuthType.Size = New System.Drawing.Size(200, 21)
        Me.cmbProxyAuthType.TabIndex = 4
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
        Me.butAbbruch.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAbbruch.Location = New System.Drawing.Point(15, 241)
        Me.butAbbruch.Name = "butAbbruch"
        Me.butAbbruch.ShowFocusRect = False
        Me.butAbbruch.Size = New System.Drawing.Size(107, 42)
        Me.butAbbruch.TabIndex = 6
        Me.butAbbruch.Text = "Abbrechen"
        '
        'butSpeichern
        '
        Appearance2.Image = My.Resources.Resources.picSave32
        Appearance2.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance2.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.butSpeichern.Appearance = Appearance2
        Me.butSpeichern.BackColorInternal = System.Drawing.Color.Transparent
        Me.butSpeichern.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butSpeichern.ImageSize = New System.Drawing.Size(32, 32)
        Me.butSpeichern.Location = New System.Drawing.Point(454, 241)
        Me.butSpeichern.Name = "butSpeichern"
        Me.butSpeichern.ShowFocusRect = False
        Me.butSpeichern.Size = New System.Drawing.Size(131, 42)
        Me.butSpeichern.TabIndex = 5
        Me.butSpeichern.Text = "Speichern"
        '
        'frmOPTKonfiguration
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Background_600_275
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(600, 295)
        Me.Controls.Add(Me.lblProxyServer)
        Me.Controls.Add(Me.txtProxyServer)
        Me.Controls.Add(Me.lblProxyUser)
        Me.Controls.Add(Me.txtProxyUser)
        Me.Controls.Add(Me.lblProxyPassword)
        Me.Controls.Add(Me.txtProxyPassword)
        Me.Controls.Add(Me.lblProxyDomain)
        Me.Controls.Add(Me.txtProxyDomain)
        Me.Controls.Add(Me.lblProxyAuthType)
        Me.Controls.Add(Me.cmbProxyAuthType)
        Me.Controls.Add(Me.butAbbruch)
        Me.Controls.Add(Me.butSpeichern)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOPTKonfiguration"
        Me.Text = "RENBEDOR Prüfbuch - Proxy-Einstellungen"
        CType(Me.txtProxyServer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProxyUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProxyPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProxyDomain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProxyAuthType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
