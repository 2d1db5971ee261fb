<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProfilesManager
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormProfilesManager))
        Me.btnActivateProfile = New System.Windows.Forms.Button
        Me.notifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.notifyMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuHeader = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuManageProfiles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.gbxLastActivatedProfile = New System.Windows.Forms.GroupBox
        Me.gbxNIC2 = New System.Windows.Forms.GroupBox
        Me.picEnabledN2 = New System.Windows.Forms.PictureBox
        Me.elblIPN2 = New System.Windows.Forms.Label
        Me.elblSubnetN2 = New System.Windows.Forms.Label
        Me.elblGatewayN2 = New System.Windows.Forms.Label
        Me.elblDNS2N2 = New System.Windows.Forms.Label
        Me.elblDNS1N2 = New System.Windows.Forms.Label
        Me.lblDNS1N2 = New System.Windows.Forms.Label
        Me.lblDNS2N2 = New System.Windows.Forms.Label
        Me.lblGatewayN2 = New System.Windows.Forms.Label
        Me.lblSubnetN2 = New System.Windows.Forms.Label
        Me.lblIPN2 = New System.Windows.Forms.Label
        Me.lblEnabledN2 = New System.Windows.Forms.Label
        Me.picDHCPN2 = New System.Windows.Forms.PictureBox
        Me.gbxAboutPlugin = New System.Windows.Forms.GroupBox
        Me.lblPluginVersion = New System.Windows.Forms.Label
        Me.lblPluginAuthor = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblAuthor = New System.Windows.Forms.Label
        Me.lblPluginDescription = New System.Windows.Forms.Label
        Me.gbxAssignedPlugins = New System.Windows.Forms.GroupBox
        Me.lstAssignedPlugins = New System.Windows.Forms.ListBox
        Me.gbxNIC1 = New System.Windows.Forms.GroupBox
        Me.elblIPN1 = New System.Windows.Forms.Label
        Me.elblSubnetN1 = New System.Windows.Forms.Label
        Me.picEnabledN1 = New System.Windows.Forms.PictureBox
        Me.elblGatewayN1 = New System.Windows.Forms.Label
        Me.elblDNS2N1 = New System.Windows.Forms.Label
        Me.elblDNS1N1 = New System.Windows.Forms.Label
        Me.lblDNS1N1 = New System.Windows.Forms.Label
        Me.lblDNS2N1 = New System.Windows.Forms.Label
        Me.lblGatewayN1 = New System.Windows.Forms.Label
        Me.lblSubnetN1 = New System.Windows.Forms.Label
        Me.lblIPN1 = New System.Windows.Forms.Label
        Me.lblEnabledN1 = New System.Windows.Forms.Label
        Me.picDHCPN1 = New System.Windows.Forms.PictureBox
        Me.gbxProfiles = New System.Windows.Forms.GroupBox
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.cbxProfiles = New System.Windows.Forms.ComboBox
        Me.lblNAme = New System.Windows.Forms.Label
        Me.notifyMenu.SuspendLayout()
        Me.gbxLastActivatedProfile.SuspendLayout()
        Me.gbxNIC2.SuspendLayout()
        CType(Me.picEnabledN2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDHCPN2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxAboutPlugin.SuspendLayout()
        Me.gbxAssignedPlugins.SuspendLayout()
        Me.gbxNIC1.SuspendLayout()
        CType(Me.picEnabledN1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDHCPN1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxProfiles.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnActivateProfile
        '
        Me.btnActivateProfile.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnActivateProfile.Enabled = False
        Me.btnActivateProfile.Location = New System.Drawing.Point(423, 436)
        Me.btnActivateProfile.Name = "btnActivateProfile"
        Me.btnActivateProfile.Size = New System.Drawing.Size(120, 23)
        Me.btnActivateProfile.TabIndex = 2
        Me.btnActivateProfile.Text = "Activate Profile..."
        Me.btnActivateProfile.UseVisualStyleBackColor = True
        '
        'notifyIcon
        '
        Me.notifyIcon.ContextMenuStrip = Me.notifyMenu
        Me.notifyIcon.Icon = CType(resources.GetObject("notifyIcon.Icon"), System.Drawing.Icon)
        Me.notifyIcon.Text = "Network Switcher"
        Me.notifyIcon.Visible = True
        '
        'notifyMenu
        '
        Me.notifyMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHeader, Me.mnuManageProfiles, Me.mnuSettings, Me.mnuSeparator1, Me.mnuSeparator2, Me.mnuHelp, Me.mnuAbout, Me.mnuSeparator3, Me.mnuExit})
        Me.notifyMenu.Name = "notifyMenu"
        Me.notifyMenu.ShowImageMargin = False
        Me.notifyMenu.Size = New System.Drawing.Size(151, 148)
        '
        'mnuHeader
        '
        Me.mnuHeader.AutoSize = False
        Me.mnuHeader.Enabled = False
        Me.mnuHeader.Margin = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.mnuHeader.Name = "mnuHeader"
        Me.mnuHeader.Size = New System.Drawing.Size(150, 15)
        '
        'mnuManageProfiles
        '
        Me.mnuManageProfiles.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuManageProfiles.Name = "mnuManageProfiles"
        Me.mnuManageProfiles.Size = New System.Drawing.Size(150, 22)
        Me.mnuManageProfiles.Text = "Manage Profiles"
        '
        'mnuSettings
        '
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(150, 22)
        Me.mnuSettings.Text = "Settings"
        '
        'mnuSeparator1
        '
        Me.mnuSeparator1.Name = "mnuSeparator1"
        Me.mnuSeparator1.Size = New System.Drawing.Size(147, 6)
        '
        'mnuSeparator2
        '
        Me.mnuSeparator2.Name = "mnuSeparator2"
        Me.mnuSeparator2.Size = New System.Drawing.Size(147, 6)
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(150, 22)
        Me.mnuHelp.Text = "Help"
        Me.mnuHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(150, 22)
        Me.mnuAbout.Text = "About..."
        '
        'mnuSeparator3
        '
        Me.mnuSeparator3.Name = "mnuSeparator3"
        Me.mnuSeparator3.Size = New System.Drawing.Size(147, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(150, 22)
        Me.mnuExit.Text = "Exit"
        '
        'gbxLastActivatedProfile
        '
        Me.gbxLastActivatedProfile.Controls.Add(Me.gbxNIC2)
        Me.gbxLastActivatedProfile.Controls.Add(Me.gbxAboutPlugin)
        Me.gbxLastActivatedProfile.Controls.Add(Me.gbxAssignedPlugins)
        Me.gbxLastActivatedProfile.Controls.Add(Me.gbxNIC1)
        Me.gbxLastActivatedProfile.Location = New System.Drawing.Point(5, 93)
        Me.gbxLastActivatedProfile.Name = "gbxLastActivatedProfile"
        Me.gbxLastActivatedProfile.Size = New System.Drawing.Size(538, 337)
        Me.gbxLastActivatedProfile.TabIndex = 1
        Me.gbxLastActivatedProfile.TabStop = False
        Me.gbxLastActivatedProfile.Text = "Last Activated Profile Configuration"
        '
        'gbxNIC2
        '
        Me.gbxNIC2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxNIC2.BackColor = System.Drawing.Color.Transparent
        Me.gbxNIC2.Controls.Add(Me.picEnabledN2)
        Me.gbxNIC2.Controls.Add(Me.elblIPN2)
        Me.gbxNIC2.Controls.Add(Me.elblSubnetN2)
        Me.gbxNIC2.Controls.Add(Me.elblGatewayN2)
        Me.gbxNIC2.Controls.Add(Me.elblDNS2N2)
        Me.gbxNIC2.Controls.Add(Me.elblDNS1N2)
        Me.gbxNIC2.Controls.Add(Me.lblDNS1N2)
        Me.gbxNIC2.Controls.Add(Me.lblDNS2N2)
        Me.gbxNIC2.Controls.Add(Me.lblGatewayN2)
        Me.gbxNIC2.Controls.Add(Me.lblSubnetN2)
        Me.gbxNIC2.Controls.Add(Me.lblIPN2)
        Me.gbxNIC2.Controls.Add(Me.lblEnabledN2)
        Me.gbxNIC2.Controls.Add(Me.picDHCPN2)
        Me.gbxNIC2.Enabled = False
        Me.gbxNIC2.Location = New System.Drawing.Point(273, 19)
        Me.gbxNIC2.Name = "gbxNIC2"
        Me.gbxNIC2.Size = New System.Drawing.Size(255, 165)
        Me.gbxNIC2.TabIndex = 12
        Me.gbxNIC2.TabStop = False
        Me.gbxNIC2.Text = "Network Connection 2"
        '
        'picEnabledN2
        '
        Me.picEnabledN2.BackColor = System.Drawing.Color.Transparent
        Me.picEnabledN2.Location = New System.Drawing.Point(145, 17)
        Me.picEnabledN2.Name = "picEnabledN2"
        Me.picEnabledN2.Size = New System.Drawing.Size(100, 16)
        Me.picEnabledN2.TabIndex = 12
        Me.picEnabledN2.TabStop = False
        '
        'elblIPN2
        '
        Me.elblIPN2.AutoSize = True
        Me.elblIPN2.Location = New System.Drawing.Point(145, 45)
        Me.elblIPN2.Name = "elblIPN2"
        Me.elblIPN2.Size = New System.Drawing.Size(0, 13)
        Me.elblIPN2.TabIndex = 3
        '
        'elblSubnetN2
        '
        Me.elblSubnetN2.AutoSize = True
        Me.elblSubnetN2.Location = New System.Drawing.Point(145, 70)
        Me.elblSubnetN2.Name = "elblSubnetN2"
        Me.elblSubnetN2.Size = New System.Drawing.Size(0, 13)
        Me.elblSubnetN2.TabIndex = 5
        '
        'elblGatewayN2
        '
        Me.elblGatewayN2.AutoSize = True
        Me.elblGatewayN2.Location = New System.Drawing.Point(145, 95)
        Me.elblGatewayN2.Name = "elblGatewayN2"
        Me.elblGatewayN2.Size = New System.Drawing.Size(0, 13)
        Me.elblGatewayN2.TabIndex = 7
        '
        'elblDNS2N2
        '
        Me.elblDNS2N2.AutoSize = True
        Me.elblDNS2N2.Location = New System.Drawing.Point(145, 145)
        Me.elblDNS2N2.Name = "elblDNS2N2"
        Me.elblDNS2N2.Size = New System.Drawing.Size(0, 13)
        Me.elblDNS2N2.TabIndex = 11
        '
        'elblDNS1N2
        '
        Me.elblDNS1N2.AutoSize = True
        Me.elblDNS1N2.Location = New System.Drawing.Point(145, 120)
        Me.elblDNS1N2.Name = "elblDNS1N2"
        Me.elblDNS1N2.Size = New System.Drawing.Size(0, 13)
        Me.elblDNS1N2.TabIndex = 9
        '
        'lblDNS1N2
        '
        Me.lblDNS1N2.AutoSize = True
        Me.lblDNS1N2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDNS1N2.Location = New System.Drawing.Point(5, 120)
        Me.lblDNS1N2.Name = "lblDNS1N2"
        Me.lblDNS1N2.Size = New System.Drawing.Size(134, 13)
        Me.lblDNS1N2.TabIndex = 8
        Me.lblDNS1N2.Text = "Preferred DNS Server:"
        '
        'lblDNS2N2
        '
        Me.lblDNS2N2.AutoSize = True
        Me.lblDNS2N2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDNS2N2.Location = New System.Drawing.Point(5, 145)
        Me.lblDNS2N2.Name = "lblDNS2N2"
        Me.lblDNS2N2.Size = New System.Drawing.Size(133, 13)
        Me.lblDNS2N2.TabIndex = 10
        Me.lblDNS2N2.Text = "Alternate DNS Server:"
        '
        'lblGatewayN2
        '
        Me.lblGatewayN2.AutoSize = True
        Me.lblGatewayN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGatewayN2.Location = New System.Drawing.Point(5, 95)
        Me.lblGatewayN2.Name = "lblGatewayN2"
        Me.lblGatewayN2.Size = New System.Drawing.Size(105, 13)
        Me.lblGatewayN2.TabIndex = 6
        Me.lblGatewayN2.Text = "Default Gateway:"
        '
        'lblSubnetN2
        '
        Me.lblSubnetN2.AutoSize = True
        Me.lblSubnetN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubnetN2.Location = New System.Drawing.Point(5, 70)
        Me.lblSubnetN2.Name = "lblSubnetN2"
        Me.lblSubnetN2.Size = New System.Drawing.Size(85, 13)
        Me.lblSubnetN2.TabIndex = 4
        Me.lblSubnetN2.Text = "Subnet Mask:"
        '
        'lblIPN2
        '
        Me.lblIPN2.AutoSize = True
        Me.lblIPN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPN2.Location = New System.Drawing.Point(5, 45)
        Me.lblIPN2.Name = "lblIPN2"
        Me.lblIPN2.Size = New System.Drawing.Size(72, 13)
        Me.lblIPN2.TabIndex = 2
        Me.lblIPN2.Text = "IP Address:"
        '
        'lblEnabledN2
        '
        Me.lblEnabledN2.AutoSize = True
        Me.lblEnabledN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnabledN2.Location = New System.Drawing.Point(5, 20)
        Me.lblEnabledN2.Name = "lblEnabledN2"
        Me.lblEnabledN2.Size = New System.Drawing.Size(57, 13)
        Me.lblEnabledN2.TabIndex = 0
        Me.lblEnabledN2.Text = "Enabled:"
        '
        'picDHCPN2
        '
        Me.picDHCPN2.BackColor = System.Drawing.Color.Transparent
        Me.picDHCPN2.Location = New System.Drawing.Point(145, 42)
        Me.picDHCPN2.Name = "picDHCPN2"
        Me.picDHCPN2.Size = New System.Drawing.Size(100, 16)
        Me.picDHCPN2.TabIndex = 13
        Me.picDHCPN2.TabStop = False
        '
        'gbxAboutPlugin
        '
        Me.gbxAboutPlugin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxAboutPlugin.BackColor = System.Drawing.Color.Transparent
        Me.gbxAboutPlugin.Controls.Add(Me.lblPluginVersion)
        Me.gbxAboutPlugin.Controls.Add(Me.lblPluginAuthor)
        Me.gbxAboutPlugin.Controls.Add(Me.lblDescription)
        Me.gbxAboutPlugin.Controls.Add(Me.lblVersion)
        Me.gbxAboutPlugin.Controls.Add(Me.lblAuthor)
        Me.gbxAboutPlugin.Controls.Add(Me.lblPluginDescription)
        Me.gbxAboutPlugin.Enabled = False
        Me.gbxAboutPlugin.Location = New System.Drawing.Point(273, 190)
        Me.gbxAboutPlugin.Name = "gbxAboutPlugin"
        Me.gbxAboutPlugin.Size = New System.Drawing.Size(255, 137)
        Me.gbxAboutPlugin.TabIndex = 3
        Me.gbxAboutPlugin.TabStop = False
        Me.gbxAboutPlugin.Text = "About Plugin"
        '
        'lblPluginVersion
        '
        Me.lblPluginVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblPluginVersion.Location = New System.Drawing.Point(84, 37)
        Me.lblPluginVersion.Name = "lblPluginVersion"
        Me.lblPluginVersion.Size = New System.Drawing.Size(165, 13)
        Me.lblPluginVersion.TabIndex = 3
        Me.lblPluginVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPluginAuthor
        '
        Me.lblPluginAuthor.BackColor = System.Drawing.Color.Transparent
        Me.lblPluginAuthor.Location = New System.Drawing.Point(85, 19)
        Me.lblPluginAuthor.Name = "lblPluginAuthor"
        Me.lblPluginAuthor.Size = New System.Drawing.Size(165, 13)
        Me.lblPluginAuthor.TabIndex = 1
        Me.lblPluginAuthor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(5, 55)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(75, 13)
        Me.lblDescription.TabIndex = 4
        Me.lblDescription.Text = "Description:"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(6, 37)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(53, 13)
        Me.lblVersion.TabIndex = 2
        Me.lblVersion.Text = "Version:"
        '
        'lblAuthor
        '
        Me.lblAuthor.AutoSize = True
        Me.lblAuthor.BackColor = System.Drawing.Color.Transparent
        Me.lblAuthor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuthor.Location = New System.Drawing.Point(6, 19)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.Size = New System.Drawing.Size(48, 13)
        Me.lblAuthor.TabIndex = 0
        Me.lblAuthor.Text = "Author:"
        '
        'lblPluginDescription
        '
        Me.lblPluginDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblPluginDescription.Location = New System.Drawing.Point(6, 71)
        Me.lblPluginDescription.Name = "lblPluginDescription"
        Me.lblPluginDescription.Size = New System.Drawing.Size(240, 56)
        Me.lblPluginDescription.TabIndex = 5
        '
        'gbxAssignedPlugins
        '
        Me.gbxAssignedPlugins.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxAssignedPlugins.BackColor = System.Drawing.Color.Transparent
        Me.gbxAssignedPlugins.Controls.Add(Me.lstAssignedPlugins)
        Me.gbxAssignedPlugins.Enabled = False
        Me.gbxAssignedPlugins.Location = New System.Drawing.Point(10, 190)
        Me.gbxAssignedPlugins.Name = "gbxAssignedPlugins"
        Me.gbxAssignedPlugins.Size = New System.Drawing.Size(255, 137)
        Me.gbxAssignedPlugins.TabIndex = 2
        Me.gbxAssignedPlugins.TabStop = False
        Me.gbxAssignedPlugins.Text = "Assigned Plugins"
        '
        'lstAssignedPlugins
        '
        Me.lstAssignedPlugins.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lstAssignedPlugins.FormattingEnabled = True
        Me.lstAssignedPlugins.Location = New System.Drawing.Point(10, 19)
        Me.lstAssignedPlugins.Name = "lstAssignedPlugins"
        Me.lstAssignedPlugins.Size = New System.Drawing.Size(235, 108)
        Me.lstAssignedPlugins.TabIndex = 0
        '
        'gbxNIC1
        '
        Me.gbxNIC1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxNIC1.BackColor = System.Drawing.Color.Transparent
        Me.gbxNIC1.Controls.Add(Me.elblIPN1)
        Me.gbxNIC1.Controls.Add(Me.elblSubnetN1)
        Me.gbxNIC1.Controls.Add(Me.picEnabledN1)
        Me.gbxNIC1.Controls.Add(Me.elblGatewayN1)
        Me.gbxNIC1.Controls.Add(Me.elblDNS2N1)
        Me.gbxNIC1.Controls.Add(Me.elblDNS1N1)
        Me.gbxNIC1.Controls.Add(Me.lblDNS1N1)
        Me.gbxNIC1.Controls.Add(Me.lblDNS2N1)
        Me.gbxNIC1.Controls.Add(Me.lblGatewayN1)
        Me.gbxNIC1.Controls.Add(Me.lblSubnetN1)
        Me.gbxNIC1.Controls.Add(Me.lblIPN1)
        Me.gbxNIC1.Controls.Add(Me.lblEnabledN1)
        Me.gbxNIC1.Controls.Add(Me.picDHCPN1)
        Me.gbxNIC1.Enabled = False
        Me.gbxNIC1.Location = New System.Drawing.Point(10, 19)
        Me.gbxNIC1.Name = "gbxNIC1"
        Me.gbxNIC1.Size = New System.Drawing.Size(255, 165)
        Me.gbxNIC1.TabIndex = 0
        Me.gbxNIC1.TabStop = False
        Me.gbxNIC1.Text = "Network Connection 1"
        '
        'elblIPN1
        '
        Me.elblIPN1.AutoSize = True
        Me.elblIPN1.Location = New System.Drawing.Point(145, 45)
        Me.elblIPN1.Name = "elblIPN1"
        Me.elblIPN1.Size = New System.Drawing.Size(0, 13)
        Me.elblIPN1.TabIndex = 3
        '
        'elblSubnetN1
        '
        Me.elblSubnetN1.AutoSize = True
        Me.elblSubnetN1.Location = New System.Drawing.Point(145, 70)
        Me.elblSubnetN1.Name = "elblSubnetN1"
        Me.elblSubnetN1.Size = New System.Drawing.Size(0, 13)
        Me.elblSubnetN1.TabIndex = 5
        '
        'picEnabledN1
        '
        Me.picEnabledN1.BackColor = System.Drawing.Color.Transparent
        Me.picEnabledN1.Location = New System.Drawing.Point(145, 17)
        Me.picEnabledN1.Name = "picEnabledN1"
        Me.picEnabledN1.Size = New System.Drawing.Size(100, 16)
        Me.picEnabledN1.TabIndex = 3
        Me.picEnabledN1.TabStop = False
        '
        'elblGatewayN1
        '
        Me.elblGatewayN1.AutoSize = True
        Me.elblGatewayN1.Location = New System.Drawing.Point(145, 95)
        Me.elblGatewayN1.Name = "elblGatewayN1"
        Me.elblGatewayN1.Size = New System.Drawing.Size(0, 13)
        Me.elblGatewayN1.TabIndex = 7
        '
        'elblDNS2N1
        '
        Me.elblDNS2N1.AutoSize = True
        Me.elblDNS2N1.Location = New System.Drawing.Point(145, 145)
        Me.elblDNS2N1.Name = "elblDNS2N1"
        Me.elblDNS2N1.Size = New System.Drawing.Size(0, 13)
        Me.elblDNS2N1.TabIndex = 11
        '
        'elblDNS1N1
        '
        Me.elblDNS1N1.AutoSize = True
        Me.elblDNS1N1.Location = New System.Drawing.Point(145, 120)
        Me.elblDNS1N1.Name = "elblDNS1N1"
        Me.elblDNS1N1.Size = New System.Drawing.Size(0, 13)
        Me.elblDNS1N1.TabIndex = 9
        '
        'lblDNS1N1
        '
        Me.lblDNS1N1.AutoSize = True
        Me.lblDNS1N1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDNS1N1.Location = New System.Drawing.Point(5, 120)
        Me.lblDNS1N1.Name = "lblDNS1N1"
        Me.lblDNS1N1.Size = New System.Drawing.Size(134, 13)
        Me.lblDNS1N1.TabIndex = 8
        Me.lblDNS1N1.Text = "Preferred DNS Server:"
        '
        'lblDNS2N1
        '
        Me.lblDNS2N1.AutoSize = True
        Me.lblDNS2N1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDNS2N1.Location = New System.Drawing.Point(5, 145)
        Me.lblDNS2N1.Name = "lblDNS2N1"
        Me.lblDNS2N1.Size = New System.Drawing.Size(133, 13)
        Me.lblDNS2N1.TabIndex = 10
        Me.lblDNS2N1.Text = "Alternate DNS Server:"
        '
        'lblGatewayN1
        '
        Me.lblGatewayN1.AutoSize = True
        Me.lblGatewayN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGatewayN1.Location = New System.Drawing.Point(5, 95)
        Me.lblGatewayN1.Name = "lblGatewayN1"
        Me.lblGatewayN1.Size = New System.Drawing.Size(105, 13)
        Me.lblGatewayN1.TabIndex = 6
        Me.lblGatewayN1.Text = "Default Gateway:"
        '
        'lblSubnetN1
        '
        Me.lblSubnetN1.AutoSize = True
        Me.lblSubnetN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubnetN1.Location = New System.Drawing.Point(5, 70)
        Me.lblSubnetN1.Name = "lblSubnetN1"
        Me.lblSubnetN1.Size = New System.Drawing.Size(85, 13)
        Me.lblSubnetN1.TabIndex = 4
        Me.lblSubnetN1.Text = "Subnet Mask:"
        '
        'lblIPN1
        '
        Me.lblIPN1.AutoSize = True
        Me.lblIPN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPN1.Location = New System.Drawing.Point(5, 45)
        Me.lblIPN1.Name = "lblIPN1"
        Me.lblIPN1.Size = New System.Drawing.Size(72, 13)
        Me.lblIPN1.TabIndex = 2
        Me.lblIPN1.Text = "IP Address:"
        '
        'lblEnabledN1
        '
        Me.lblEnabledN1.AutoSize = True
        Me.lblEnabledN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnabledN1.Location = New System.Drawing.Point(5, 20)
        Me.lblEnabledN1.Name = "lblEnabledN1"
        Me.lblEnabledN1.Size = New System.Drawing.Size(57, 13)
        Me.lblEnabledN1.TabIndex = 0
        Me.lblEnabledN1.Text = "Enabled:"
        '
        'picDHCPN1
        '
        Me.picDHCPN1.BackColor = System.Drawing.Color.Transparent
        Me.picDHCPN1.Location = New System.Drawing.Point(145, 42)
        Me.picDHCPN1.Name = "picDHCPN1"
        Me.picDHCPN1.Size = New System.Drawing.Size(100, 16)
        Me.picDHCPN1.TabIndex = 12
        Me.picDHCPN1.TabStop = False
        '
        'gbxProfiles
        '
        Me.gbxProfiles.Controls.Add(Me.btnEdit)
        Me.gbxProfiles.Controls.Add(Me.btnRemove)
        Me.gbxProfiles.Controls.Add(Me.btnAdd)
        Me.gbxProfiles.Controls.Add(Me.cbxProfiles)
        Me.gbxProfiles.Controls.Add(Me.lblNAme)
        Me.gbxProfiles.Location = New System.Drawing.Point(5, 5)
        Me.gbxProfiles.Name = "gbxProfiles"
        Me.gbxProfiles.Size = New System.Drawing.Size(538, 82)
        Me.gbxProfiles.TabIndex = 0
        Me.gbxProfiles.TabStop = False
        Me.gbxProfiles.Text = "Profiles"
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Enabled = False
        Me.btnEdit.Location = New System.Drawing.Point(453, 52)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnEdit.TabIndex = 4
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Enabled = False
        Me.btnRemove.Location = New System.Drawing.Point(362, 52)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnRemove.TabIndex = 3
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(271, 52)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'cbxProfiles
        '
        Me.cbxProfiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxProfiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxProfiles.FormattingEnabled = True
        Me.cbxProfiles.Location = New System.Drawing.Point(51, 25)
        Me.cbxProfiles.Name = "cbxProfiles"
        Me.cbxProfiles.Size = New System.Drawing.Size(477, 21)
        Me.cbxProfiles.TabIndex = 1
        '
        'lblNAme
        '
        Me.lblNAme.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNAme.AutoSize = True
        Me.lblNAme.BackColor = System.Drawing.Color.Transparent
        Me.lblNAme.Location = New System.Drawing.Point(7, 28)
        Me.lblNAme.Name = "lblNAme"
        Me.lblNAme.Size = New System.Drawing.Size(38, 13)
        Me.lblNAme.TabIndex = 0
        Me.lblNAme.Text = "Name:"
        '
        'FormProfilesManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(548, 463)
        Me.Controls.Add(Me.btnActivateProfile)
        Me.Controls.Add(Me.gbxLastActivatedProfile)
        Me.Controls.Add(Me.gbxProfiles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormProfilesManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.notifyMenu.ResumeLayout(False)
        Me.gbxLastActivatedProfile.ResumeLayout(False)
        Me.gbxNIC2.ResumeLayout(False)
        Me.gbxNIC2.PerformLayout()
        CType(Me.picEnabledN2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDHCPN2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxAboutPlugin.ResumeLayout(False)
        Me.gbxAboutPlugin.PerformLayout()
        Me.gbxAssignedPlugins.ResumeLayout(False)
        Me.gbxNIC1.ResumeLayout(False)
        Me.gbxNIC1.PerformLayout()
        CType(Me.picEnabledN1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDHCPN1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxProfiles.ResumeLayout(False)
        Me.gbxProfiles.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnActivateProfile As System.Windows.Forms.Button
    Friend WithEvents notifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents notifyMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHeader As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuManageProfiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbxLastActivatedProfile As System.Windows.Forms.GroupBox
    Friend WithEvents gbxNIC2 As System.Windows.Forms.GroupBox
    Friend WithEvents picEnabledN2 As System.Windows.Forms.PictureBox
    Friend WithEvents elblIPN2 As System.Windows.Forms.Label
    Friend WithEvents elblSubnetN2 As System.Windows.Forms.Label
    Friend WithEvents elblGatewayN2 As System.Windows.Forms.Label
    Friend WithEvents elblDNS2N2 As System.Windows.Forms.Label
    Friend WithEvents elblDNS1N2 As System.Windows.Forms.Label
    Friend WithEvents lblDNS1N2 As System.Windows.Forms.Label
    Friend WithEvents lblDNS2N2 As System.Windows.Forms.Label
    Friend WithEvents lblGatewayN2 As System.Windows.Forms.Label
    Friend WithEvents lblSubnetN2 As System.Windows.Forms.Label
    Friend WithEvents lblIPN2 As System.Windows.Forms.Label
    Friend WithEvents lblEnabledN2 As System.Windows.Forms.Label
    Friend WithEvents picDHCPN2 As System.Windows.Forms.PictureBox
    Friend WithEvents gbxAboutPlugin As System.Windows.Forms.GroupBox
    Friend WithEvents lblPluginVersion As System.Windows.Forms.Label
    Friend WithEvents lblPluginAuthor As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblAuthor As System.Windows.Forms.Label
    Friend WithEvents lblPluginDescription As System.Windows.Forms.Label
    Friend WithEvents gbxAssignedPlugins As System.Windows.Forms.GroupBox
    Friend WithEvents lstAssignedPlugins As System.Windows.Forms.ListBox
    Friend WithEvents gbxNIC1 As System.Windows.Forms.GroupBox
    Friend WithEvents elblIPN1 As System.Windows.Forms.Label
    Friend WithEvents elblSubnetN1 As System.Windows.Forms.Label
    Friend WithEvents picEnabledN1 As System.Windows.Forms.PictureBox
    Friend WithEvents elblGatewayN1 As System.Windows.Forms.Label
    Friend WithEvents elblDNS2N1 As System.Windows.Forms.Label
    Friend WithEvents elblDNS1N1 As System.Windows.Forms.Label
    Friend WithEvents lblDNS1N1 As System.Windows.Forms.Label
    Friend WithEvents lblDNS2N1 As System.Windows.Forms.Label
    Friend WithEvents lblGatewayN1 As System.Windows.Forms.Label
    Friend WithEvents lblSubnetN1 As System.Windows.Forms.Label
    Friend WithEvents lblIPN1 As System.Windows.Forms.Label
    Friend WithEvents lblEnabledN1 As System.Windows.Forms.Label
    Friend WithEvents picDHCPN1 As System.Windows.Forms.PictureBox
    Friend WithEvents gbxProfiles As System.Windows.Forms.GroupBox
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents cbxProfiles As System.Windows.Forms.ComboBox
    Friend WithEvents lblNAme As System.Windows.Forms.Label
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
End Class
