<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormNewProfile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormNewProfile))
        Me.gbxNIC1 = New System.Windows.Forms.GroupBox
        Me.cbxNIC1 = New System.Windows.Forms.ComboBox
        Me.chkEnableN1 = New System.Windows.Forms.CheckBox
        Me.gbxEnableN1 = New System.Windows.Forms.GroupBox
        Me.txtDNS2N1 = New IPAddressControl.IPTextBox
        Me.txtDNS1N1 = New IPAddressControl.IPTextBox
        Me.txtGatewayN1 = New IPAddressControl.IPTextBox
        Me.txtSubnetN1 = New IPAddressControl.IPTextBox
        Me.txtIPN1 = New IPAddressControl.IPTextBox
        Me.chkDHCPN1 = New System.Windows.Forms.CheckBox
        Me.lblDNS2N1 = New System.Windows.Forms.Label
        Me.lblDNS1N1 = New System.Windows.Forms.Label
        Me.lblGatewayN1 = New System.Windows.Forms.Label
        Me.lblSubnetN1 = New System.Windows.Forms.Label
        Me.lblIPN1 = New System.Windows.Forms.Label
        Me.lblNameN1 = New System.Windows.Forms.Label
        Me.gbxNIC2 = New System.Windows.Forms.GroupBox
        Me.cbxNIC2 = New System.Windows.Forms.ComboBox
        Me.chkEnableN2 = New System.Windows.Forms.CheckBox
        Me.gbxEnableN2 = New System.Windows.Forms.GroupBox
        Me.txtDNS2N2 = New IPAddressControl.IPTextBox
        Me.txtDNS1N2 = New IPAddressControl.IPTextBox
        Me.txtGatewayN2 = New IPAddressControl.IPTextBox
        Me.txtSubnetN2 = New IPAddressControl.IPTextBox
        Me.txtIPN2 = New IPAddressControl.IPTextBox
        Me.chkDHCPN2 = New System.Windows.Forms.CheckBox
        Me.lblDNS2N2 = New System.Windows.Forms.Label
        Me.lblDNS1N2 = New System.Windows.Forms.Label
        Me.lblGatewayN2 = New System.Windows.Forms.Label
        Me.lblSubnetN2 = New System.Windows.Forms.Label
        Me.lblIPN2 = New System.Windows.Forms.Label
        Me.lblNameN2 = New System.Windows.Forms.Label
        Me.btnSaveProfle = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblCreatingProfile = New System.Windows.Forms.Label
        Me.lblProfileName = New System.Windows.Forms.Label
        Me.gbxPluginsList = New System.Windows.Forms.GroupBox
        Me.clbPluginsList = New System.Windows.Forms.CheckedListBox
        Me.gbxPluginActions = New System.Windows.Forms.GroupBox
        Me.btnMoveActionDown = New System.Windows.Forms.Button
        Me.btnMoveActionUp = New System.Windows.Forms.Button
        Me.clbPluginActions = New System.Windows.Forms.CheckedListBox
        Me.gbxNIC1.SuspendLayout()
        Me.gbxEnableN1.SuspendLayout()
        Me.gbxNIC2.SuspendLayout()
        Me.gbxEnableN2.SuspendLayout()
        Me.gbxPluginsList.SuspendLayout()
        Me.gbxPluginActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxNIC1
        '
        Me.gbxNIC1.Controls.Add(Me.cbxNIC1)
        Me.gbxNIC1.Controls.Add(Me.chkEnableN1)
        Me.gbxNIC1.Controls.Add(Me.gbxEnableN1)
        Me.gbxNIC1.Controls.Add(Me.lblNameN1)
        Me.gbxNIC1.Location = New System.Drawing.Point(5, 5)
        Me.gbxNIC1.Name = "gbxNIC1"
        Me.gbxNIC1.Size = New System.Drawing.Size(285, 240)
        Me.gbxNIC1.TabIndex = 0
        Me.gbxNIC1.TabStop = False
        Me.gbxNIC1.Text = "Network Connection 1"
        '
        'cbxNIC1
        '
        Me.cbxNIC1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxNIC1.FormattingEnabled = True
        Me.cbxNIC1.Location = New System.Drawing.Point(60, 27)
        Me.cbxNIC1.Name = "cbxNIC1"
        Me.cbxNIC1.Size = New System.Drawing.Size(215, 21)
        Me.cbxNIC1.Sorted = True
        Me.cbxNIC1.TabIndex = 10
        '
        'chkEnableN1
        '
        Me.chkEnableN1.AutoSize = True
        Me.chkEnableN1.Location = New System.Drawing.Point(20, 55)
        Me.chkEnableN1.Name = "chkEnableN1"
        Me.chkEnableN1.Size = New System.Drawing.Size(119, 17)
        Me.chkEnableN1.TabIndex = 2
        Me.chkEnableN1.Text = "Enable Connection:"
        Me.chkEnableN1.UseVisualStyleBackColor = True
        '
        'gbxEnableN1
        '
        Me.gbxEnableN1.Controls.Add(Me.txtDNS2N1)
        Me.gbxEnableN1.Controls.Add(Me.txtDNS1N1)
        Me.gbxEnableN1.Controls.Add(Me.txtGatewayN1)
        Me.gbxEnableN1.Controls.Add(Me.txtSubnetN1)
        Me.gbxEnableN1.Controls.Add(Me.txtIPN1)
        Me.gbxEnableN1.Controls.Add(Me.chkDHCPN1)
        Me.gbxEnableN1.Controls.Add(Me.lblDNS2N1)
        Me.gbxEnableN1.Controls.Add(Me.lblDNS1N1)
        Me.gbxEnableN1.Controls.Add(Me.lblGatewayN1)
        Me.gbxEnableN1.Controls.Add(Me.lblSubnetN1)
        Me.gbxEnableN1.Controls.Add(Me.lblIPN1)
        Me.gbxEnableN1.Enabled = False
        Me.gbxEnableN1.Location = New System.Drawing.Point(10, 55)
        Me.gbxEnableN1.Name = "gbxEnableN1"
        Me.gbxEnableN1.Size = New System.Drawing.Size(265, 175)
        Me.gbxEnableN1.TabIndex = 3
        Me.gbxEnableN1.TabStop = False
        '
        'txtDNS2N1
        '
        Me.txtDNS2N1.AutoSize = False
        Me.txtDNS2N1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDNS2N1.Location = New System.Drawing.Point(137, 147)
        Me.txtDNS2N1.MinimumSize = New System.Drawing.Size(112, 20)
        Me.txtDNS2N1.Name = "txtDNS2N1"
        Me.txtDNS2N1.ReadOnly = False
        Me.txtDNS2N1.Size = New System.Drawing.Size(120, 20)
        Me.txtDNS2N1.TabIndex = 10
        '
        'txtDNS1N1
        '
        Me.txtDNS1N1.AutoSize = False
        Me.txtDNS1N1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDNS1N1.Location = New System.Drawing.Point(137, 122)
        Me.txtDNS1N1.MinimumSize = New System.Drawing.Size(112, 20)
        Me.txtDNS1N1.Name = "txtDNS1N1"
        Me.txtDNS1N1.ReadOnly = False
        Me.txtDNS1N1.Size = New System.Drawing.Size(120, 20)
        Me.txtDNS1N1.TabIndex = 8
        '
        'txtGatewayN1
        '
        Me.txtGatewayN1.AutoSize = False
        Me.txtGatewayN1.BackColor = System.Drawing.SystemColors.Window
        Me.txtGatewayN1.Location = New System.Drawing.Point(137, 96)
        Me.txtGatewayN1.MinimumSize = New System.Drawing.Size(112, 20)
        Me.txtGatewayN1.Name = "txtGatewayN1"
        Me.txtGatewayN1.ReadOnly = False
        Me.txtGatewayN1.Size = New System.Drawing.Size(120, 20)
        Me.txtGatewayN1.TabIndex = 6
        '
        'txtSubnetN1
        '
        Me.txtSubnetN1.AutoSize = False
        Me.txtSubnetN1.BackColor = System.Drawing.SystemColors.Window
        Me.txtSubnetN1.Location = New System.Drawing.Point(137, 72)
        Me.txtSubnetN1.MinimumSize = New System.Drawing.Size(112, 20)
        Me.txtSubnetN1.Name = "txtSubnetN1"
        Me.txtSubnetN1.ReadOnly = False
        Me.txtSubnetN1.Size = New System.Drawing.Size(120, 20)
        Me.txtSubnetN1.TabIndex = 4
        '
        'txtIPN1
        '
        Me.txtIPN1.AutoSize = False
        Me.txtIPN1.BackColor = System.Drawing.SystemColors.Window
        Me.txtIPN1.Location = New System.Drawing.Point(137, 47)
        Me.txtIPN1.MinimumSize = New System.Drawing.Size(112, 20)
        Me.txtIPN1.Name = "txtIPN1"
        Me.txtIPN1.ReadOnly = False
        Me.txtIPN1.Size = New System.Drawing.Size(120, 20)
        Me.txtIPN1.TabIndex = 2
        '
        'chkDHCPN1
        '
        Me.chkDHCPN1.AutoSize = True
        Me.chkDHCPN1.Location = New System.Drawing.Point(10, 25)
        Me.chkDHCPN1.Name = "chkDHCPN1"
        Me.chkDHCPN1.Size = New System.Drawing.Size(167, 17)
        Me.chkDHCPN1.TabIndex = 0
        Me.chkDHCPN1.Text = "Obtain IP Address from DHCP"
        Me.chkDHCPN1.UseVisualStyleBackColor = True
        '
        'lblDNS2N1
        '
        Me.lblDNS2N1.AutoSize = True
        Me.lblDNS2N1.Location = New System.Drawing.Point(10, 150)
        Me.lblDNS2N1.Name = "lblDNS2N1"
        Me.lblDNS2N1.Size = New System.Drawing.Size(112, 13)
        Me.lblDNS2N1.TabIndex = 9
        Me.lblDNS2N1.Text = "Alternate DNS Server:"
        '
        'lblDNS1N1
        '
        Me.lblDNS1N1.AutoSize = True
        Me.lblDNS1N1.Location = New System.Drawing.Point(10, 125)
        Me.lblDNS1N1.Name = "lblDNS1N1"
        Me.lblDNS1N1.Size = New System.Drawing.Size(113, 13)
        Me.lblDNS1N1.TabIndex = 7
        Me.lblDNS1N1.Text = "Preferred DNS Server:"
        '
        'lblGatewayN1
        '
        Me.lblGatewayN1.AutoSize = True
        Me.lblGatewayN1.Location = New System.Drawing.Point(10, 100)
        Me.lblGatewayN1.Name = "lblGatewayN1"
        Me.lblGatewayN1.Size = New System.Drawing.Size(89, 13)
        Me.lblGatewayN1.TabIndex = 5
        Me.lblGatewayN1.Text = "Default Gateway:"
        '
        'lblSubnetN1
        '
        Me.lblSubnetN1.AutoSize = True
        Me.lblSubnetN1.Location = New System.Drawing.Point(10, 75)
        Me.lblSubnetN1.Name = "lblSubnetN1"
        Me.lblSubnetN1.Size = New System.Drawing.Size(73, 13)
        Me.lblSubnetN1.TabIndex = 3
        Me.lblSubnetN1.Text = "Subnet Mask:"
        '
        'lblIPN1
        '
        Me.lblIPN1.AutoSize = True
        Me.lblIPN1.Location = New System.Drawing.Point(10, 50)
        Me.lblIPN1.Name = "lblIPN1"
        Me.lblIPN1.Size = New System.Drawing.Size(61, 13)
        Me.lblIPN1.TabIndex = 1
        Me.lblIPN1.Text = "IP Address:"
        '
        'lblNameN1
        '
        Me.lblNameN1.AutoSize = True
        Me.lblNameN1.Location = New System.Drawing.Point(10, 30)
        Me.lblNameN1.Name = "lblNameN1"
        Me.lblNameN1.Size = New System.Drawing.Size(38, 13)
        Me.lblNameN1.TabIndex = 0
        Me.lblNameN1.Text = "Name:"
        '
        'gbxNIC2
        '
        Me.gbxNIC2.Controls.Add(Me.cbxNIC2)
        Me.gbxNIC2.Controls.Add(Me.chkEnableN2)
        Me.gbxNIC2.Controls.Add(Me.gbxEnableN2)
        Me.gbxNIC2.Controls.Add(Me.lblNameN2)
        Me.gbxNIC2.Location = New System.Drawing.Point(298, 5)
        Me.gbxNIC2.Name = "gbxNIC2"
        Me.gbxNIC2.Size = New System.Drawing.Size(285, 240)
        Me.gbxNIC2.TabIndex = 1
        Me.gbxNIC2.TabStop = False
        Me.gbxNIC2.Text = "Network Connection 2"
        '
        'cbxNIC2
        '
        Me.cbxNIC2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxNIC2.FormattingEnabled = True
        Me.cbxNIC2.Location = New System.Drawing.Point(60, 27)
        Me.cbxNIC2.Name = "cbxNIC2"
        Me.cbxNIC2.Size = New System.Drawing.Size(215, 21)
        Me.cbxNIC2.Sorted = True
        Me.cbxNIC2.TabIndex = 11
        '
        'chkEnableN2
        '
        Me.chkEnableN2.AutoSize = True
        Me.chkEnableN2.Location = New System.Drawing.Point(20, 55)
        Me.chkEnableN2.Name = "chkEnableN2"
        Me.chkEnableN2.Size = New System.Drawing.Size(119, 17)
        Me.chkEnableN2.TabIndex = 2
        Me.chkEnableN2.Text = "Enable Connection:"
        Me.chkEnableN2.UseVisualStyleBackColor = True
        '
        'gbxEnableN2
        '
        Me.gbxEnableN2.Controls.Add(Me.txtDNS2N2)
        Me.gbxEnableN2.Controls.Add(Me.txtDNS1N2)
        Me.gbxEnableN2.Controls.Add(Me.txtGatewayN2)
        Me.gbxEnableN2.Controls.Add(Me.txtSubnetN2)
        Me.gbxEnableN2.Controls.Add(Me.txtIPN2)
        Me.gbxEnableN2.Controls.Add(Me.chkDHCPN2)
        Me.gbxEnableN2.Controls.Add(Me.lblDNS2N2)
        Me.gbxEnableN2.Controls.Add(Me.lblDNS1N2)
        Me.gbxEnableN2.Controls.Add(Me.lblGatewayN2)
        Me.gbxEnableN2.Controls.Add(Me.lblSubnetN2)
        Me.gbxEnableN2.Controls.Add(Me.lblIPN2)
        Me.gbxEnableN2.Enabled = False
        Me.gbxEnableN2.Location = New System.Drawing.Point(10, 55)
        Me.gbxEnableN2.Name = "gbxEnableN2"
        Me.gbxEnableN2.Size = New System.Drawing.Size(265, 175)
        Me.gbxEnableN2.TabIndex = 3
        Me.gbxEnableN2.TabStop = False
        '
        'txtDNS2N2
        '
        Me.txtDNS2N2.AutoSize = False
        Me.txtDNS2N2.BackColor = System.Drawing.SystemColors.Window
        Me.txtDNS2N2.Location = New System.Drawing.Point(137, 147)
        Me.txtDNS2N2.MinimumSize = New System.Drawing.Size(112, 20)
        Me.txtDNS2N2.Name = "txtDNS2N2"
        Me.txtDNS2N2.ReadOnly = False
        Me.txtDNS2N2.Size = New System.Drawing.Size(120, 20)
        Me.txtDNS2N2.TabIndex = 9
        '
        'txtDNS1N2
        '
        Me.txtDNS1N2.AutoSize = False
        Me.txtDNS1N2.BackColor = System.Drawing.SystemColors.Window
        Me.txtDNS1N2.Location = New System.Drawing.Point(137, 122)
        Me.txtDNS1N2.MinimumSize = New System.Drawing.Size(112, 20)
        Me.txtDNS1N2.Name = "txtDNS1N2"
        Me.txtDNS1N2.ReadOnly = False
        Me.txtDNS1N2.Size = New System.Drawing.Size(120, 20)
        Me.txtDNS1N2.TabIndex = 7
        '
        'txtGatewayN2
        '
        Me.txtGatewayN2.AutoSize = False
        Me.txtGatewayN2.BackColor = System.Drawing.SystemColors.Window
        Me.txtGatewayN2.Location = New System.Drawing.Point(137, 97)
        Me.txtGatewayN2.MinimumSize = New System.Drawing.Size(112, 20)
        Me.txtGatewayN2.Name = "txtGatewayN2"
        Me.txtGatewayN2.ReadOnly = False
        Me.txtGatewayN2.Size = New System.Drawing.Size(120, 20)
        Me.txtGatewayN2.TabIndex = 5
        '
        'txtSubnetN2
        '
        Me.txtSubnetN2.AutoSize = False
        Me.txtSubnetN2.BackColor = System.Drawing.SystemColors.Window
        Me.txtSubnetN2.Location = New System.Drawing.Point(137, 72)
        Me.txtSubnetN2.MinimumSize = New System.Drawing.Size(112, 20)
        Me.txtSubnetN2.Name = "txtSubnetN2"
        Me.txtSubnetN2.ReadOnly = False
        Me.txtSubnetN2.Size = New System.Drawing.Size(120, 20)
        Me.txtSubnetN2.TabIndex = 3
        '
        'txtIPN2
        '
        Me.txtIPN2.AutoSize = False
        Me.txtIPN2.BackColor = System.Drawing.SystemColors.Window
        Me.txtIPN2.Location = New System.Drawing.Point(137, 47)
        Me.txtIPN2.MinimumSize = New System.Drawing.Size(112, 20)
        Me.txtIPN2.Name = "txtIPN2"
        Me.txtIPN2.ReadOnly = False
        Me.txtIPN2.Size = New System.Drawing.Size(120, 20)
        Me.txtIPN2.TabIndex = 1
        '
        'chkDHCPN2
        '
        Me.chkDHCPN2.AutoSize = True
        Me.chkDHCPN2.Location = New System.Drawing.Point(10, 25)
        Me.chkDHCPN2.Name = "chkDHCPN2"
        Me.chkDHCPN2.Size = New System.Drawing.Size(167, 17)
        Me.chkDHCPN2.TabIndex = 0
        Me.chkDHCPN2.Text = "Obtain IP Address from DHCP"
        Me.chkDHCPN2.UseVisualStyleBackColor = True
        '
        'lblDNS2N2
        '
        Me.lblDNS2N2.AutoSize = True
        Me.lblDNS2N2.Location = New System.Drawing.Point(10, 150)
        Me.lblDNS2N2.Name = "lblDNS2N2"
        Me.lblDNS2N2.Size = New System.Drawing.Size(112, 13)
        Me.lblDNS2N2.TabIndex = 8
        Me.lblDNS2N2.Text = "Alternate DNS Server:"
        '
        'lblDNS1N2
        '
        Me.lblDNS1N2.AutoSize = True
        Me.lblDNS1N2.Location = New System.Drawing.Point(10, 125)
        Me.lblDNS1N2.Name = "lblDNS1N2"
        Me.lblDNS1N2.Size = New System.Drawing.Size(113, 13)
        Me.lblDNS1N2.TabIndex = 6
        Me.lblDNS1N2.Text = "Preferred DNS Server:"
        '
        'lblGatewayN2
        '
        Me.lblGatewayN2.AutoSize = True
        Me.lblGatewayN2.Location = New System.Drawing.Point(10, 100)
        Me.lblGatewayN2.Name = "lblGatewayN2"
        Me.lblGatewayN2.Size = New System.Drawing.Size(89, 13)
        Me.lblGatewayN2.TabIndex = 4
        Me.lblGatewayN2.Text = "Default Gateway:"
        '
        'lblSubnetN2
        '
        Me.lblSubnetN2.AutoSize = True
        Me.lblSubnetN2.Location = New System.Drawing.Point(10, 75)
        Me.lblSubnetN2.Name = "lblSubnetN2"
        Me.lblSubnetN2.Size = New System.Drawing.Size(73, 13)
        Me.lblSubnetN2.TabIndex = 2
        Me.lblSubnetN2.Text = "Subnet Mask:"
        '
        'lblIPN2
        '
        Me.lblIPN2.AutoSize = True
        Me.lblIPN2.Location = New System.Drawing.Point(10, 50)
        Me.lblIPN2.Name = "lblIPN2"
        Me.lblIPN2.Size = New System.Drawing.Size(61, 13)
        Me.lblIPN2.TabIndex = 0
        Me.lblIPN2.Text = "IP Address:"
        '
        'lblNameN2
        '
        Me.lblNameN2.AutoSize = True
        Me.lblNameN2.Location = New System.Drawing.Point(10, 30)
        Me.lblNameN2.Name = "lblNameN2"
        Me.lblNameN2.Size = New System.Drawing.Size(38, 13)
        Me.lblNameN2.TabIndex = 0
        Me.lblNameN2.Text = "Name:"
        '
        'btnSaveProfle
        '
        Me.btnSaveProfle.Location = New System.Drawing.Point(403, 365)
        Me.btnSaveProfle.Name = "btnSaveProfle"
        Me.btnSaveProfle.Size = New System.Drawing.Size(95, 23)
        Me.btnSaveProfle.TabIndex = 6
        Me.btnSaveProfle.Text = "Save Profile"
        Me.btnSaveProfle.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(508, 365)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblCreatingProfile
        '
        Me.lblCreatingProfile.AutoSize = True
        Me.lblCreatingProfile.Enabled = False
        Me.lblCreatingProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreatingProfile.Location = New System.Drawing.Point(5, 370)
        Me.lblCreatingProfile.Name = "lblCreatingProfile"
        Me.lblCreatingProfile.Size = New System.Drawing.Size(98, 13)
        Me.lblCreatingProfile.TabIndex = 4
        Me.lblCreatingProfile.Text = "Creating Profile:"
        '
        'lblProfileName
        '
        Me.lblProfileName.Enabled = False
        Me.lblProfileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProfileName.Location = New System.Drawing.Point(100, 370)
        Me.lblProfileName.Name = "lblProfileName"
        Me.lblProfileName.Size = New System.Drawing.Size(215, 15)
        Me.lblProfileName.TabIndex = 5
        '
        'gbxPluginsList
        '
        Me.gbxPluginsList.Controls.Add(Me.clbPluginsList)
        Me.gbxPluginsList.Location = New System.Drawing.Point(5, 251)
        Me.gbxPluginsList.Name = "gbxPluginsList"
        Me.gbxPluginsList.Size = New System.Drawing.Size(285, 108)
        Me.gbxPluginsList.TabIndex = 2
        Me.gbxPluginsList.TabStop = False
        Me.gbxPluginsList.Text = "Plugins List"
        '
        'clbPluginsList
        '
        Me.clbPluginsList.FormattingEnabled = True
        Me.clbPluginsList.Location = New System.Drawing.Point(10, 19)
        Me.clbPluginsList.Name = "clbPluginsList"
        Me.clbPluginsList.Size = New System.Drawing.Size(265, 79)
        Me.clbPluginsList.TabIndex = 1
        '
        'gbxPluginActions
        '
        Me.gbxPluginActions.Controls.Add(Me.btnMoveActionDown)
        Me.gbxPluginActions.Controls.Add(Me.btnMoveActionUp)
        Me.gbxPluginActions.Controls.Add(Me.clbPluginActions)
        Me.gbxPluginActions.Enabled = False
        Me.gbxPluginActions.Location = New System.Drawing.Point(298, 251)
        Me.gbxPluginActions.Name = "gbxPluginActions"
        Me.gbxPluginActions.Size = New System.Drawing.Size(285, 108)
        Me.gbxPluginActions.TabIndex = 3
        Me.gbxPluginActions.TabStop = False
        Me.gbxPluginActions.Text = "Plugin Actions"
        '
        'btnMoveActionDown
        '
        Me.btnMoveActionDown.Image = My.Resources.Resources.Move_Down
        Me.btnMoveActionDown.Location = New System.Drawing.Point(250, 70)
        Me.btnMoveActionDown.Name = "btnMoveActionDown"
        Me.btnMoveActionDown.Size = New System.Drawing.Size(28, 28)
        Me.btnMoveActionDown.TabIndex = 3
        Me.btnMoveActionDown.UseVisualStyleBackColor = True
        '
        'btnMoveActionUp
        '
        Me.btnMoveActionUp.Image = My.Resources.Resources.Move_Up
        Me.btnMoveActionUp.Location = New System.Drawing.Point(250, 19)
        Me.btnMoveActionUp.Name = "btnMoveActionUp"
        Me.btnMoveActionUp.Size = New System.Drawing.Size(28, 28)
        Me.btnMoveActionUp.TabIndex = 2
        Me.btnMoveActionUp.Tag = ""
        Me.btnMoveActionUp.UseVisualStyleBackColor = True
        '
        'clbPluginActions
        '
        Me.clbPluginActions.FormattingEnabled = True
        Me.clbPluginActions.Location = New System.Drawing.Point(10, 19)
        Me.clbPluginActions.Name = "clbPluginActions"
        Me.clbPluginActions.Size = New System.Drawing.Size(234, 79)
        Me.clbPluginActions.TabIndex = 1
        '
        'FormNewProfile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(588, 392)
        Me.Controls.Add(Me.gbxPluginActions)
        Me.Controls.Add(Me.lblProfileName)
        Me.Controls.Add(Me.lblCreatingProfile)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSaveProfle)
        Me.Controls.Add(Me.gbxPluginsList)
        Me.Controls.Add(Me.gbxNIC2)
        Me.Controls.Add(Me.gbxNIC1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormNewProfile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Profile"
        Me.gbxNIC1.ResumeLayout(False)
        Me.gbxNIC1.PerformLayout()
        Me.gbxEnableN1.ResumeLayout(False)
        Me.gbxEnableN1.PerformLayout()
        Me.gbxNIC2.ResumeLayout(False)
        Me.gbxNIC2.PerformLayout()
        Me.gbxEnableN2.ResumeLayout(False)
        Me.gbxEnableN2.PerformLayout()
        Me.gbxPluginsList.ResumeLayout(False)
        Me.gbxPluginActions.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxNIC1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNameN1 As System.Windows.Forms.Label
    Friend WithEvents chkEnableN1 As System.Windows.Forms.CheckBox
    Friend WithEvents gbxEnableN1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDHCPN1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblDNS2N1 As System.Windows.Forms.Label
    Friend WithEvents lblDNS1N1 As System.Windows.Forms.Label
    Friend WithEvents lblGatewayN1 As System.Windows.Forms.Label
    Friend WithEvents lblSubnetN1 As System.Windows.Forms.Label
    Friend WithEvents lblIPN1 As System.Windows.Forms.Label
    Friend WithEvents gbxNIC2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnableN2 As System.Windows.Forms.CheckBox
    Friend WithEvents gbxEnableN2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDHCPN2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblDNS2N2 As System.Windows.Forms.Label
    Friend WithEvents lblDNS1N2 As System.Windows.Forms.Label
    Friend WithEvents lblGatewayN2 As System.Windows.Forms.Label
    Friend WithEvents lblSubnetN2 As System.Windows.Forms.Label
    Friend WithEvents lblIPN2 As System.Windows.Forms.Label
    Friend WithEvents lblNameN2 As System.Windows.Forms.Label
    Friend WithEvents btnSaveProfle As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblCreatingProfile As System.Windows.Forms.Label
    Friend WithEvents lblProfileName As System.Windows.Forms.Label
    Friend WithEvents gbxPluginsList As System.Windows.Forms.GroupBox
    Friend WithEvents txtIPN1 As IPAddressControl.IPTextBox
    Friend WithEvents txtDNS2N1 As IPAddressControl.IPTextBox
    Friend WithEvents txtDNS1N1 As IPAddressControl.IPTextBox
    Friend WithEvents txtGatewayN1 As IPAddressControl.IPTextBox
    Friend WithEvents txtSubnetN1 As IPAddressControl.IPTextBox
    Friend WithEvents txtDNS2N2 As IPAddressControl.IPTextBox
    Friend WithEvents txtDNS1N2 As IPAddressControl.IPTextBox
    Friend WithEvents txtGatewayN2 As IPAddressControl.IPTextBox
    Friend WithEvents txtSubnetN2 As IPAddressControl.IPTextBox
    Friend WithEvents txtIPN2 As IPAddressControl.IPTextBox
    Friend WithEvents clbPluginsList As System.Windows.Forms.CheckedListBox
    Friend WithEvents gbxPluginActions As System.Windows.Forms.GroupBox
    Friend WithEvents clbPluginActions As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnMoveActionDown As System.Windows.Forms.Button
    Friend WithEvents btnMoveActionUp As System.Windows.Forms.Button
    Friend WithEvents cbxNIC1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbxNIC2 As System.Windows.Forms.ComboBox
End Class
