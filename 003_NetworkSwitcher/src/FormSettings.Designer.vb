<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbxGeneral = New System.Windows.Forms.GroupBox
        Me.chkWindowsStartup = New System.Windows.Forms.CheckBox
        Me.chkStartHidden = New System.Windows.Forms.CheckBox
        Me.chkExitOnClosing = New System.Windows.Forms.CheckBox
        Me.gbxNetworkConnections = New System.Windows.Forms.GroupBox
        Me.lblNicFolder = New System.Windows.Forms.Label
        Me.txtNicFolder = New System.Windows.Forms.TextBox
        Me.lblEnableVerb = New System.Windows.Forms.Label
        Me.txtEnableVerb = New System.Windows.Forms.TextBox
        Me.lblDisableVerb = New System.Windows.Forms.Label
        Me.txtDisableVerb = New System.Windows.Forms.TextBox
        Me.gbxProxy = New System.Windows.Forms.GroupBox
        Me.chkDirectConnection = New System.Windows.Forms.CheckBox
        Me.lblProxyAddress = New System.Windows.Forms.Label
        Me.txtProxyAddress = New System.Windows.Forms.TextBox
        Me.lblProxyPort = New System.Windows.Forms.Label
        Me.nudProxyPort = New System.Windows.Forms.NumericUpDown
        Me.chkBypassLocal = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.gbxGeneral.SuspendLayout()
        Me.gbxNetworkConnections.SuspendLayout()
        Me.gbxProxy.SuspendLayout()
        CType(Me.nudProxyPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxGeneral
        '
        Me.gbxGeneral.Controls.Add(Me.chkWindowsStartup)
        Me.gbxGeneral.Controls.Add(Me.chkStartHidden)
        Me.gbxGeneral.Controls.Add(Me.chkExitOnClosing)
        Me.gbxGeneral.Location = New System.Drawing.Point(6, 6)
        Me.gbxGeneral.Name = "gbxGeneral"
        Me.gbxGeneral.Size = New System.Drawing.Size(318, 92)
        Me.gbxGeneral.TabIndex = 0
        Me.gbxGeneral.Text = "General"
        '
        'chkWindowsStartup
        '
        Me.chkWindowsStartup.AutoSize = True
        Me.chkWindowsStartup.Location = New System.Drawing.Point(12, 19)
        Me.chkWindowsStartup.Name = "chkWindowsStartup"
        Me.chkWindowsStartup.TabIndex = 1
        Me.chkWindowsStartup.Text = "Start with Windows"
        Me.chkWindowsStartup.UseVisualStyleBackColor = True
        '
        'chkStartHidden
        '
        Me.chkStartHidden.AutoSize = True
        Me.chkStartHidden.Location = New System.Drawing.Point(12, 42)
        Me.chkStartHidden.Name = "chkStartHidden"
        Me.chkStartHidden.TabIndex = 2
        Me.chkStartHidden.Text = "Start hidden (tray icon only)"
        Me.chkStartHidden.UseVisualStyleBackColor = True
        '
        'chkExitOnClosing
        '
        Me.chkExitOnClosing.AutoSize = True
        Me.chkExitOnClosing.Location = New System.Drawing.Point(12, 65)
        Me.chkExitOnClosing.Name = "chkExitOnClosing"
        Me.chkExitOnClosing.TabIndex = 3
        Me.chkExitOnClosing.Text = "Exit when the window is closed"
        Me.chkExitOnClosing.UseVisualStyleBackColor = True
        '
        'gbxNetworkConnections
        '
        Me.gbxNetworkConnections.Controls.Add(Me.lblNicFolder)
        Me.gbxNetworkConnections.Controls.Add(Me.txtNicFolder)
        Me.gbxNetworkConnections.Controls.Add(Me.lblEnableVerb)
        Me.gbxNetworkConnections.Controls.Add(Me.txtEnableVerb)
        Me.gbxNetworkConnections.Controls.Add(Me.lblDisableVerb)
        Me.gbxNetworkConnections.Controls.Add(Me.txtDisableVerb)
        Me.gbxNetworkConnections.Location = New System.Drawing.Point(6, 104)
        Me.gbxNetworkConnections.Name = "gbxNetworkConnections"
        Me.gbxNetworkConnections.Size = New System.Drawing.Size(318, 102)
        Me.gbxNetworkConnections.TabIndex = 4
        Me.gbxNetworkConnections.Text = "Network Connections"
        '
        'lblNicFolder
        '
        Me.lblNicFolder.AutoSize = True
        Me.lblNicFolder.Location = New System.Drawing.Point(9, 22)
        Me.lblNicFolder.Name = "lblNicFolder"
        Me.lblNicFolder.TabIndex = 5
        Me.lblNicFolder.Text = "Folder name:"
        '
        'txtNicFolder
        '
        Me.txtNicFolder.Location = New System.Drawing.Point(110, 19)
        Me.txtNicFolder.Name = "txtNicFolder"
        Me.txtNicFolder.Size = New System.Drawing.Size(196, 20)
        Me.txtNicFolder.TabIndex = 6
        '
        'lblEnableVerb
        '
        Me.lblEnableVerb.AutoSize = True
        Me.lblEnableVerb.Location = New System.Drawing.Point(9, 48)
        Me.lblEnableVerb.Name = "lblEnableVerb"
        Me.lblEnableVerb.TabIndex = 7
        Me.lblEnableVerb.Text = "Enable verb:"
        '
        'txtEnableVerb
        '
        Me.txtEnableVerb.Location = New System.Drawing.Point(110, 45)
        Me.txtEnableVerb.Name = "txtEnableVerb"
        Me.txtEnableVerb.Size = New System.Drawing.Size(196, 20)
        Me.txtEnableVerb.TabIndex = 8
        '
        'lblDisableVerb
        '
        Me.lblDisableVerb.AutoSize = True
        Me.lblDisableVerb.Location = New System.Drawing.Point(9, 74)
        Me.lblDisableVerb.Name = "lblDisableVerb"
        Me.lblDisableVerb.TabIndex = 9
        Me.lblDisableVerb.Text = "Disable verb:"
        '
        'txtDisableVerb
        '
        Me.txtDisableVerb.Location = New System.Drawing.Point(110, 71)
        Me.txtDisableVerb.Name = "txtDisableVerb"
        Me.txtDisableVerb.Size = New System.Drawing.Size(196, 20)
        Me.txtDisableVerb.TabIndex = 10
        '
        'gbxProxy
        '
        Me.gbxProxy.Controls.Add(Me.chkDirectConnection)
        Me.gbxProxy.Controls.Add(Me.lblProxyAddress)
        Me.gbxProxy.Controls.Add(Me.txtProxyAddress)
        Me.gbxProxy.Controls.Add(Me.lblProxyPort)
        Me.gbxProxy.Controls.Add(Me.nudProxyPort)
        Me.gbxProxy.Controls.Add(Me.chkBypassLocal)
        Me.gbxProxy.Location = New System.Drawing.Point(6, 212)
        Me.gbxProxy.Name = "gbxProxy"
        Me.gbxProxy.Size = New System.Drawing.Size(318, 122)
        Me.gbxProxy.TabIndex = 11
        Me.gbxProxy.Text = "Proxy"
        '
        'chkDirectConnection
        '
        Me.chkDirectConnection.AutoSize = True
        Me.chkDirectConnection.Location = New System.Drawing.Point(12, 19)
        Me.chkDirectConnection.Name = "chkDirectConnection"
        Me.chkDirectConnection.TabIndex = 12
        Me.chkDirectConnection.Text = "Direct connection (no proxy)"
        Me.chkDirectConnection.UseVisualStyleBackColor = True
        '
        'lblProxyAddress
        '
        Me.lblProxyAddress.AutoSize = True
        Me.lblProxyAddress.Location = New System.Drawing.Point(9, 47)
        Me.lblProxyAddress.Name = "lblProxyAddress"
        Me.lblProxyAddress.TabIndex = 13
        Me.lblProxyAddress.Text = "Address:"
        '
        'txtProxyAddress
        '
        Me.txtProxyAddress.Location = New System.Drawing.Point(110, 44)
        Me.txtProxyAddress.Name = "txtProxyAddress"
        Me.txtProxyAddress.Size = New System.Drawing.Size(196, 20)
        Me.txtProxyAddress.TabIndex = 14
        '
        'lblProxyPort
        '
        Me.lblProxyPort.AutoSize = True
        Me.lblProxyPort.Location = New System.Drawing.Point(9, 73)
        Me.lblProxyPort.Name = "lblProxyPort"
        Me.lblProxyPort.TabIndex = 15
        Me.lblProxyPort.Text = "Port:"
        '
        'nudProxyPort
        '
        Me.nudProxyPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudProxyPort.Location = New System.Drawing.Point(110, 70)
        Me.nudProxyPort.Name = "nudProxyPort"
        Me.nudProxyPort.Size = New System.Drawing.Size(80, 20)
        Me.nudProxyPort.TabIndex = 16
        '
        'chkBypassLocal
        '
        Me.chkBypassLocal.AutoSize = True
        Me.chkBypassLocal.Location = New System.Drawing.Point(12, 97)
        Me.chkBypassLocal.Name = "chkBypassLocal"
        Me.chkBypassLocal.TabIndex = 17
        Me.chkBypassLocal.Text = "Bypass proxy for local addresses"
        Me.chkBypassLocal.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(168, 342)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(249, 342)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FormSettings
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(330, 371)
        Me.Controls.Add(Me.gbxGeneral)
        Me.Controls.Add(Me.gbxNetworkConnections)
        Me.Controls.Add(Me.gbxProxy)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.gbxGeneral.ResumeLayout(False)
        Me.gbxGeneral.PerformLayout()
        Me.gbxNetworkConnections.ResumeLayout(False)
        Me.gbxNetworkConnections.PerformLayout()
        Me.gbxProxy.ResumeLayout(False)
        Me.gbxProxy.PerformLayout()
        CType(Me.nudProxyPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents chkWindowsStartup As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartHidden As System.Windows.Forms.CheckBox
    Friend WithEvents chkExitOnClosing As System.Windows.Forms.CheckBox
    Friend WithEvents gbxNetworkConnections As System.Windows.Forms.GroupBox
    Friend WithEvents lblNicFolder As System.Windows.Forms.Label
    Friend WithEvents txtNicFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblEnableVerb As System.Windows.Forms.Label
    Friend WithEvents txtEnableVerb As System.Windows.Forms.TextBox
    Friend WithEvents lblDisableVerb As System.Windows.Forms.Label
    Friend WithEvents txtDisableVerb As System.Windows.Forms.TextBox
    Friend WithEvents gbxProxy As System.Windows.Forms.GroupBox
    Friend WithEvents chkDirectConnection As System.Windows.Forms.CheckBox
    Friend WithEvents lblProxyAddress As System.Windows.Forms.Label
    Friend WithEvents txtProxyAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblProxyPort As System.Windows.Forms.Label
    Friend WithEvents nudProxyPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkBypassLocal As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
