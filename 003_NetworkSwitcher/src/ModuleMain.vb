#Region " Imports "

Imports System.IO
Imports System.Windows.Forms
Imports XmlReaderWriter

Imports NetworkSwitcher.Interfaces


#End Region

Partial Module ModuleMain

#Region " Main application forms "

    Private frmMain As FormProfilesManager
    Friend saveProfile As Boolean = True

#End Region

#Region " Global strucutures "

    ''' <summary>
    ''' Application settings.
    ''' </summary>
	Friend Structure StructAppSettings
        Dim WindowsStartup As Boolean
        Dim StartHidden As Boolean
        Dim ExitOnClosing As Boolean
        Dim NicFolder As String
        Dim EnableVerb As String
        Dim DisableVerb As String
        Dim DirectConnection As Boolean
        Dim ProxyAddress As String
        Dim ProxyPort As Integer
        Dim BypassLocal As Boolean
    End Structure

    ''' <summary>
    ''' Available plugin with its methods and their check states.
    ''' </summary>
	Friend Structure StructAvailablePlugins
        Dim Name As String
        ''' <summary>
        ''' Methods and Checked are parallel lists. Index i of Checked is the check state of method
        ''' i.
        ''' </summary>
        Dim Methods As ArrayList
        Dim Checked As ArrayList
    End Structure

    ''' <summary>
    ''' Represents shell 32 NIC items.
    ''' </summary>
	Friend Structure StructShellItems
        Dim NicFolder As Shell32.Folder
        Dim NicItems() As String
    End Structure

    ''' <summary>
    ''' Network adapter properties.
    ''' </summary>
	Friend Structure StructConnSettings
        ''' <summary>
        ''' A Name of Nothing marks the adapter slot as unconfigured, and ApplyProfile then leaves
        ''' that adapter untouched.
        ''' </summary>
        Dim Enable As Boolean
        Dim Name As String
        Dim DHCP As Boolean
        Dim IP As String
        Dim Subnet As String
        Dim Gateway As String
        Dim DNS1 As String
        Dim DNS2 As String
    End Structure

#End Region

#Region " Global variables "

    ''' <summary>
    ''' Centered XML file containing program settings.
    ''' </summary>
	Friend XML As XMLParser
    ''' <summary>
    ''' Structure containing current application settings.
    ''' </summary>
	Friend Settings As StructAppSettings
    ''' <summary>
    ''' Shell items.
    ''' </summary>
	Friend ShellItems As StructShellItems
    ''' <summary>
    ''' List of profiles to be loaded.
    ''' </summary>
	Friend listProfiles As New ArrayList
    ''' <summary>
    ''' Available plugins.
    ''' </summary>
	Friend AvailablePlugins() As PluginServices.AvailablePlugin
    ''' <summary>
    ''' Available plugin methods.
    ''' </summary>
	Friend dicMethods As New Dictionary(Of String, PluginDelegate)
    ''' <summary>
    ''' List of plugins to be loaded.
    ''' </summary>
	Friend Plugins As New ArrayList
    ''' <summary>
    ''' Plugin host.
    ''' </summary>
	Friend objHost As IHost
    ''' <summary>
    ''' Flag that tells the manager that the profile is to be added (newProfile = True) or edited (newProfile = False).
    ''' </summary>
	Friend newProfile, editProfile As Boolean
    ''' <summary>
    ''' Profile name that is being edited.
    ''' </summary>
	Friend profileName As String
    ''' <summary>
    ''' Visible application version number (file version alters because of "File Version numbering" setting in project properties and "Automatic File/Assembly Versioning") and is unparsable.
    ''' </summary>
	Friend realVersion As String

    ''' <summary>
    ''' Enumerates possible NIC toggle states.
    ''' </summary>
	Friend Enum ToggleMode As Integer
        Toggle = 0
        Enable = 1
        Disable = 2
    End Enum

#End Region

    ''' <summary>
    ''' Startup order matters here. objHost is created before LoadPlugins because each plugin's
    ''' Initialize receives it. LoadSettings runs before SetProxySettingsToInterface, which copies
    ''' Settings into objHost. LoadProfiles replaces the shared XML parser with the profiles file,
    ''' so after startup XML no longer points at the settings file. STAThread is required for
    ''' Windows Forms and the Shell32 COM objects.
    ''' </summary>
    <STAThread()> _
    Sub Main()

        ' The single-instance check matches on the executable's file name without its extension,
        ' so a renamed copy of the program is not detected.
        Dim moduleName As String = Process.GetCurrentProcess().MainModule.ModuleName
        Dim processName As String = Path.GetFileNameWithoutExtension(moduleName)

        'Enable visual theme
        Application.EnableVisualStyles()

        'Run one instance
        Dim appIsRunning As Boolean = (Process.GetProcessesByName(processName).Length > 1)
        ' The returned processes include this one, so only a count above one means another copy is
        ' already running.
        If (appIsRunning = True) Then

            'Display message
            MessageBox.Show("Network Switcher is already running." & ControlChars.NewLine & _
                            "Only one instance of the application is allowed to be running.", _
                            "Application already running!", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)

            'Close application
            Application.Exit()

        Else 'Load application

            'Set main application form
            frmMain = New FormProfilesManager

            'Set application version number
            realVersion = Application.ProductVersion
            frmMain.Text = Application.ProductName & " v" & realVersion

            'Set host
            objHost = New PluginsHost

            'Load program settings
            LoadSettings()

            'Load profiles
            LoadProfiles()

            'Load plugins
            LoadPlugins()

            'Add network connections folder and adapters
            FindNetworkConnections()

            'Assign proxy settings to interface
            SetProxySettingsToInterface()

            'Hide instance
            If (Settings.StartHidden) Then

                'Start the application in stealth
                Application.Run()

            Else 'Show instance

                'Start the application with the main form
                Application.Run(frmMain)

            End If 'Hide instance?

        End If 'Load application?

    End Sub 'Main

    ''' <summary>
    ''' Loads program settings from XML file.
    ''' </summary>
	Friend Sub LoadSettings()

        'Initialize XML - settings
        XML = New XMLParser(Application.StartupPath, "settings", "Settings")

        'Retrieve settings
        Settings.WindowsStartup = Boolean.Parse(XML.GetSettingStr("Global", "WindowsStartup", False))
        ' Boolean.Parse accepts only "True" or "False" (any case). Any other stored text throws
        ' FormatException and stops startup.
        Settings.StartHidden = Boolean.Parse(XML.GetSettingStr("Global", "StartHidden", False))
        Settings.ExitOnClosing = Boolean.Parse(XML.GetSettingStr("Global", "ExitOnClosing", False))

        Settings.NicFolder = XML.GetSettingStr("Global", "NICFolder")

        Settings.EnableVerb = XML.GetSettingStr("Global", "EnableVerb")
        Settings.DisableVerb = XML.GetSettingStr("Global", "DisableVerb")

        Settings.DirectConnection = Boolean.Parse(XML.GetSettingStr("Proxy", "DirectConnection", True))
        Settings.ProxyAddress = XML.GetSettingStr("Proxy", "Address")
        Settings.ProxyPort = XML.GetSettingInt("Proxy", "Port")
        Settings.BypassLocal = Boolean.Parse(XML.GetSettingStr("Proxy", "BypassLocal", False))

    End Sub 'LoadSettings

    ''' <summary>
    ''' Finds the network connections folder named in Settings and its adapters; Main calls it at
    ''' start, and the Settings dialog again after the folder name may have changed.
    ''' </summary>
	Friend Sub FindNetworkConnections()

        'Add network connections folder path
        If (Settings.NicFolder IsNot Nothing) Then
            ' The network connections folder is resolved only when the setting exists.
            ' Otherwise ShellItems.NicFolder stays Nothing.
            ShellItems.NicFolder = NICMethods.GetNetworkConnectionsFolder(Settings.NicFolder)
        End If

        'Add network adapters
        ShellItems.NicItems = NICMethods.GetAllNetworkAdapters()

    End Sub 'FindNetworkConnections

    ''' <summary>
    ''' Loads profiles from XML file.
    ''' </summary>
	Private Sub LoadProfiles()

        'Initialize XML - profiles
        XML = New XMLParser(Application.StartupPath, "profiles", "Profiles")

        'Add profiles
        Dim arrayOfProfiles() As String = XML.GetSectionNames()
        Dim value As String
        ' Each section name in the profiles file is one profile. The list is sorted afterwards, so
        ' the combobox order does not depend on the order in the file.
        For Each value In arrayOfProfiles

            'Add profile
            listProfiles.Add(value)

        Next value

        'Sort profiles
        listProfiles.Sort()

        'Refresh combobox
        RefreshProfiles(Nothing)

    End Sub 'LoadProfiles

    ''' <summary>
    ''' Load all applicable plugins and retrieve their methods. Dictionary keys are declared as class name + "." + method name. So if the class name is "SubPlugin" and the method name is "Test", the key would be "SubPlugin.Test".
    ''' </summary>
	Private Sub LoadPlugins()

        'Find available plugins
        AvailablePlugins = PluginServices.FindPlugins(Application.StartupPath & "\plugins", "NetworkSwitcher.Interfaces.IPlugin")

        'Check for plugins
        If (AvailablePlugins IsNot Nothing) Then

            'Get each plugin, create an instance and create a list of plugins
            Dim value As PluginServices.AvailablePlugin
            For Each value In AvailablePlugins

                'Create an instance of the plugin
                Dim objPlugin As IPlugin = DirectCast(PluginServices.CreateInstance(value), IPlugin)

                'Initialize plugin
                objPlugin.Initialize(objHost)

                ' Every field is assigned before Plugins.Add, so values from the previous
                ' iteration never carry over. Add stores a boxed copy of the structure.
                Dim tmpPlugin As StructAvailablePlugins

                'Add plugin name
                tmpPlugin.Name = objPlugin.PluginName

                'Add plugins methods
                tmpPlugin.Methods = GetPluginMethods(objPlugin)

                'Add plugin properties
                Dim tmpChecked As New ArrayList
                ' One Unchecked entry is added per method, keeping Checked the same length as
                ' Methods.
                Dim countMethods As Integer
                For countMethods = 0 To (tmpPlugin.Methods.Count - 1)
                    tmpChecked.Add(System.Windows.Forms.CheckState.Unchecked)
                Next
                tmpPlugin.Checked = tmpChecked

                'Add plugin
                Plugins.Add(tmpPlugin)

            Next value 'For Each value In AvailablePlugins

        End If 'Check for plugins

    End Sub 'LoadPlugins

    ''' <summary>
    ''' Retrieve plugin methods.
    ''' </summary>
    ''' <param name="plugin">Plugin to be parsed.</param>
	Private Function GetPluginMethods(ByVal plugin As IPlugin) As ArrayList

        Dim listPluginMethods As New ArrayList

        ' Type.Name has no namespace, so keys look like "SubPlugin.Test". ApplyProfile must build
        ' the same form from ClassName.
        Dim objType As Type = plugin.GetType()

        'Load methods
        Dim arrayPluginMethods() As PluginDelegate = plugin.GetMethods()
        Dim value As PluginDelegate
        For Each value In arrayPluginMethods

            'Add key to dictionary (contains class name and method name)
            dicMethods.Add(objType.Name & "." & value.Method.Name, value)

            'Add method to list of plugin methods
            listPluginMethods.Add(value.Method.Name)

        Next value

        Return listPluginMethods
    End Function 'GetPluginMethods

    ''' <summary>
    ''' Parse IPv4 type label by replacing the . with " . ". Returns Nothing for an empty or 0.0.0.0 address.
    ''' </summary>
    ''' <param name="ip">IPv4 address to be parsed.</param>
	Private Function ParseIP4Label(ByVal ip As String) As String
        ' Comparing a String with = Nothing is also True for "", so an empty address returns
        ' Nothing as well.
        If ip = "0.0.0.0" Or ip = Nothing Then
			Return Nothing
		Else
			Return ip.Replace(".", " . ")
        End If
	End Function 'ParseIP4Label

    ''' <summary>
    ''' Returns an array of assigned plugins.
    ''' </summary>
    ''' <param name="profile">Profile to load plugins from.</param>
	Private Function GetAssignedPlugins(ByVal profile As String) As String()

        ' Entries are read from keys "PluginName(0)", "PluginName(1)" and so on. A count of 2
        ' reads indexes 0 and 1. A count of zero gives an empty array, so the Length > 0 checks in
        ' ApplyProfile skip all plugin work.
        Dim NicProfileAppliedPluginsCount As Integer = XML.GetSettingInt(profile, "PluginsCount")

        Dim NicProfileAppliedPlugins(NicProfileAppliedPluginsCount - 1) As String
        Dim counterNicProfileAppliedPlugins As Integer
        For counterNicProfileAppliedPlugins = 0 To (NicProfileAppliedPluginsCount - 1)
            NicProfileAppliedPlugins(counterNicProfileAppliedPlugins) = XML.GetSettingStr(profile, "PluginName(" & counterNicProfileAppliedPlugins & ")")
        Next counterNicProfileAppliedPlugins

        Return NicProfileAppliedPlugins

    End Function

    ''' <summary>
    ''' Dynamically invokes plugin method.
    ''' </summary>
    ''' <param name="typeMethod">Full method name with delegate type.</param>
	Private Sub CallPluginMethod(ByVal typeMethod As String)
        Dim MethodInfo As PluginDelegate = Nothing
        ' A name with no matching key, such as the empty entry left by splitting an empty method
        ' list, is skipped without error.
        If dicMethods.TryGetValue(typeMethod, MethodInfo) AndAlso (MethodInfo IsNot Nothing) Then
            MethodInfo()
        End If
    End Sub 'CallPluginMethod

    ''' <summary>
    ''' Get connection settings.
    ''' </summary>
    ''' <param name="XML">XML file.</param>
    ''' <param name="profile">Profile used.</param>
    ''' <param name="key">Connection index in XML file.</param>
	Friend Function GetStructConnSettings(ByVal XML As XMLParser, ByVal profile As String, ByVal key As String) As StructConnSettings

        Dim tmpStruct As StructConnSettings
        ' The key is used as a prefix, so "NIC1" reads "NIC1Enable", "NIC1Name", "NIC1DHCP" and so
        ' on from the profile section.
        tmpStruct.Enable = Boolean.Parse(XML.GetSettingStr(profile, key & "Enable", False))
        tmpStruct.Name = XML.GetSettingStr(profile, key & "Name")
        tmpStruct.DHCP = Boolean.Parse(XML.GetSettingStr(profile, key & "DHCP", False))
        tmpStruct.IP = XML.GetSettingStr(profile, key & "IP")
        tmpStruct.Subnet = XML.GetSettingStr(profile, key & "Subnet")
        tmpStruct.Gateway = XML.GetSettingStr(profile, key & "Gateway")
        tmpStruct.DNS1 = XML.GetSettingStr(profile, key & "DNS1")
        tmpStruct.DNS2 = XML.GetSettingStr(profile, key & "DNS2")
        Return tmpStruct

    End Function 'GetStructConnSettings

    ''' <summary>
    ''' Applies profile settings (IP address, gateway, etc.). Loads also associated profiles. Enables NIC. Disables NIC itself if connection setting is not set.
    ''' </summary>
    ''' <param name="profile">Profile to be applied.</param>
	Friend Sub ApplyProfile(ByVal profile As String)

        'Initialize XML - profiles
        XML = New XMLParser(Application.StartupPath, "profiles", "Profiles")

        'Connection settings for "NIC1"
        Dim NIC1 As StructConnSettings = GetStructConnSettings(XML, profile, "NIC1")

        'Connection settings for "NIC2"
        Dim NIC2 As StructConnSettings = GetStructConnSettings(XML, profile, "NIC2")

        'Load applied plugins
        Dim NicProfileAppliedPlugins() As String = GetAssignedPlugins(profile)

        'Connection NIC1 settings
        If (NIC1.Name IsNot Nothing) Then

			If (NIC1.Enable) Then

                'Enable connection
                NICMethods.ToggleNic(NIC1.Name, ToggleMode.Enable)

                'Is DHCP enabled in profile
                If (NIC1.DHCP) Then

                    'Try to set NIC settings using WMI method
                    If (NICMethods.WMIEnableDHCP(NIC1.Name) = False) Then
                        'Set NIC settings using the registry
                        NICMethods.RegistryEnableDHCP(NIC1.Name)
                    End If

                Else 'Set static IP settings

                    'Try to set NIC settings using WMI method
                    NICMethods.WMIEnableStatic(NIC1.Name, NIC1.IP, NIC1.Subnet, NIC1.Gateway, NIC1.DNS1 & "," & NIC1.DNS2)

                End If 'Is DHCP in profile?

            Else 'Disable connection

                'Disable connection and reset all settings
                NICMethods.ToggleNic(NIC1.Name, ToggleMode.Disable)

            End If 'Enable connection?

        End If 'Connection NIC1 settings

        'Connection NIC2 settings
        If (NIC2.Name IsNot Nothing) Then

			If (NIC2.Enable) Then

                'Enable connection
                NICMethods.ToggleNic(NIC2.Name, ToggleMode.Enable)

                'Is DHCP enabled in profile
                If (NIC2.DHCP) Then

                    'Try to set NIC settings using WMI method
                    If (NICMethods.WMIEnableDHCP(NIC2.Name) = False) Then
                        'Set NIC settings using the registry
                        NICMethods.RegistryEnableDHCP(NIC2.Name)
                    End If

                Else 'Set static IP settings

                    'Try to set NIC settings using WMI method
                    NICMethods.WMIEnableStatic(NIC2.Name, NIC2.IP, NIC2.Subnet, NIC2.Gateway, NIC2.DNS1 & "," & NIC2.DNS2)

                End If 'Is DHCP in profile?

            Else 'Disable connection

                'Disable connection and reset all settings
                NICMethods.ToggleNic(NIC2.Name, ToggleMode.Disable)

            End If 'Enable connection?

        End If 'Connection NIC2 settings

		'Load applied plugins
		If (NicProfileAppliedPlugins.Length > 0 And (AvailablePlugins IsNot Nothing)) Then

			' The outer loop runs over discovered plugins, not profile entries. Methods therefore
			' run grouped in discovery order: a profile listing B then A, with A found first, runs
			' A's methods first.
			Dim NicProfileAppliedPluginsCount As Integer = XML.GetSettingInt(profile, "PluginsCount")
			Dim value As PluginServices.AvailablePlugin
			For Each value In AvailablePlugins

				' This strips everything up to the last dot, so "Plugins.Sub.SubPlugin" becomes
				' "SubPlugin". The result must equal the Type.Name used for the dicMethods keys.
				Dim tmpPluginClassname As String = value.ClassName.Remove(0, value.ClassName.LastIndexOf(".") + 1)

				'Create an instance of the plugin
				Dim objPlugin As IPlugin = DirectCast(PluginServices.CreateInstance(value), IPlugin)

				'Execute plugins
				Dim counterNicProfileAppliedPlugins As Integer
				For counterNicProfileAppliedPlugins = 0 To (NicProfileAppliedPluginsCount - 1)

					'Load plugin name
					Dim appliedPluginName As String = XML.GetSettingStr(profile, "PluginName(" & counterNicProfileAppliedPlugins & ")")

					'Check if plugin is assigned in settings
					If (appliedPluginName = objPlugin.PluginName) Then

						'Load plugin methods
						Dim appliedPluginMethods As String = XML.GetSettingStr(profile, "PluginMethods(" & counterNicProfileAppliedPlugins & ")")

						'Extract each method
						Dim arrayNicProfileAppliedPluginMethods() As String = appliedPluginMethods.Split(New Char() {";"c})
						' Method names are stored separated by ";". "Test;Other" makes two calls,
						' in that order.
						Dim appliedPluginMethod As String
						For Each appliedPluginMethod In arrayNicProfileAppliedPluginMethods

							'Invoke plugin method
							CallPluginMethod(tmpPluginClassname & "." & appliedPluginMethod)

						Next appliedPluginMethod

					End If

				Next counterNicProfileAppliedPlugins

			Next value 'For Each value In AvailablePlugins

		End If 'Load applied plugin properties

		'Parse connection NIC1 settings
		NIC1.IP = ParseIP4Label(NIC1.IP)
        NIC1.Subnet = ParseIP4Label(NIC1.Subnet)
        NIC1.Gateway = ParseIP4Label(NIC1.Gateway)
        NIC1.DNS1 = ParseIP4Label(NIC1.DNS1)
        NIC1.DNS2 = ParseIP4Label(NIC1.DNS2)

        'Parse connection NIC2 settings
        NIC2.IP = ParseIP4Label(NIC2.IP)
        NIC2.Subnet = ParseIP4Label(NIC2.Subnet)
        NIC2.Gateway = ParseIP4Label(NIC2.Gateway)
        NIC2.DNS1 = ParseIP4Label(NIC2.DNS1)
        NIC2.DNS2 = ParseIP4Label(NIC2.DNS2)

        'Clear list of assigned plugins
        frmMain.lstAssignedPlugins.Items.Clear()

        'Clear info about plugin
        frmMain.lblPluginAuthor.Text = Nothing
        frmMain.lblPluginVersion.Text = Nothing
        frmMain.lblPluginDescription.Text = Nothing

        'Set connection NIC1 stats
        If (NIC1.Name <> Nothing) Then
            If (NIC1.Enable) Then
                frmMain.picEnabledN1.Image = My.Resources.Label_YES
            Else
                frmMain.picEnabledN1.Image = My.Resources.Label_NO
            End If
        Else
            frmMain.picEnabledN1.Image = My.Resources.Label_UNCONFIGURED
        End If
        ' The DHCP mark lies over the IP address; on Mono it hides the address even without an
        ' image, so it is shown only with DHCP.
        frmMain.picDHCPN1.Visible = NIC1.DHCP
        ' With DHCP the stored static values are not shown, so stale addresses from the profile
        ' are hidden.
        If (NIC1.DHCP) Then
            frmMain.picDHCPN1.Image = My.Resources.Label_DHCP
            frmMain.elblIPN1.Text = Nothing
            frmMain.elblSubnetN1.Text = Nothing
            frmMain.elblGatewayN1.Text = Nothing
            frmMain.elblDNS1N1.Text = Nothing
            frmMain.elblDNS2N1.Text = Nothing
        Else
            frmMain.picDHCPN1.Image = Nothing
            frmMain.elblIPN1.Text = NIC1.IP
            frmMain.elblSubnetN1.Text = NIC1.Subnet
            frmMain.elblGatewayN1.Text = NIC1.Gateway
            frmMain.elblDNS1N1.Text = NIC1.DNS1
            frmMain.elblDNS2N1.Text = NIC1.DNS2
        End If
        'Set connection NIC2 stats
        If (NIC2.Name <> Nothing) Then
            If (NIC2.Enable) Then
                frmMain.picEnabledN2.Image = My.Resources.Label_YES
            Else
                frmMain.picEnabledN2.Image = My.Resources.Label_NO
            End If
        Else
            frmMain.picEnabledN2.Image = My.Resources.Label_UNCONFIGURED
        End If
        frmMain.picDHCPN2.Visible = NIC2.DHCP
        If (NIC2.DHCP) Then
            frmMain.picDHCPN2.Image = My.Resources.Label_DHCP
            frmMain.elblIPN2.Text = Nothing
            frmMain.elblSubnetN2.Text = Nothing
            frmMain.elblGatewayN2.Text = Nothing
            frmMain.elblDNS1N2.Text = Nothing
            frmMain.elblDNS2N2.Text = Nothing
        Else
            frmMain.picDHCPN2.Image = Nothing
            frmMain.elblIPN2.Text = NIC2.IP
            frmMain.elblSubnetN2.Text = NIC2.Subnet
            frmMain.elblGatewayN2.Text = NIC2.Gateway
            frmMain.elblDNS1N2.Text = NIC2.DNS1
            frmMain.elblDNS2N2.Text = NIC2.DNS2
        End If

        ' Only assigned names that match a loaded plugin are listed. A profile entry for a plugin
        ' missing from the plugins folder is not shown.
        If (NicProfileAppliedPlugins.Length > 0) Then

            For Each appliedPlugin As String In NicProfileAppliedPlugins

                Dim tmpStructAvailablePlugins As StructAvailablePlugins

                For Each tmpStructAvailablePlugins In Plugins

                    'Check if plugin is assigned in settings
                    If (appliedPlugin = tmpStructAvailablePlugins.Name) Then

                        'Add plugin
                        frmMain.lstAssignedPlugins.Items.Add(appliedPlugin)

                        ' Stopping at the first match adds each assigned name at most once per
                        ' profile entry.
                        Exit For

                    End If

                Next tmpStructAvailablePlugins

            Next appliedPlugin

        End If

        'Enable controls in interface
        frmMain.gbxNIC1.Enabled = True
        frmMain.gbxNIC2.Enabled = True
        frmMain.gbxAssignedPlugins.Enabled = True
        frmMain.gbxAboutPlugin.Enabled = True

        'Set profile selected index
        Dim profileIndex As Integer
        ' The loop does not exit early, so if the same name appears twice the last index wins.
        ' With no match the current selection is left unchanged.
        For profileIndex = 0 To (frmMain.cbxProfiles.Items.Count - 1)
            If frmMain.cbxProfiles.Items.Item(profileIndex) = profile Then
                frmMain.cbxProfiles.SelectedIndex = profileIndex
            End If
        Next profileIndex

    End Sub 'ApplyProfile

	''' <summary>
	''' Fills the profiles combobox from listProfiles, in its order, and selects profile when one is
	''' given. Rebuilds the tray menu's profile items between mnuSeparator1 and mnuSeparator2; a
	''' click on one applies the profile named by its text.
	''' </summary>
	''' <param name="profile">Profile to be selected, or Nothing.</param>
	Friend Sub RefreshProfiles(ByVal profile As String)
		frmMain.cbxProfiles.Items.Clear()
		frmMain.cbxProfiles.Items.AddRange(listProfiles.ToArray())
		If (profile IsNot Nothing) Then frmMain.cbxProfiles.SelectedItem = profile

		Dim menuItems As ToolStripItemCollection = frmMain.notifyMenu.Items
		While (menuItems.IndexOf(frmMain.mnuSeparator1) + 1 < menuItems.IndexOf(frmMain.mnuSeparator2))
			menuItems.RemoveAt(menuItems.IndexOf(frmMain.mnuSeparator1) + 1)
		End While
		For Each value As String In listProfiles
			menuItems.Insert(menuItems.IndexOf(frmMain.mnuSeparator2), New ToolStripMenuItem(value, Nothing, AddressOf frmMain.mnuItem_Click))
		Next value
	End Sub 'RefreshProfiles

	''' <summary>
	''' Set proxy settings to the object property.
	''' </summary>
	Friend Sub SetProxySettingsToInterface()
		' These are copies of the values. Later changes to Settings reach plugins only when this
		' method is called again.
		objHost.DirectConnection = Settings.DirectConnection
		objHost.ProxyAddress = Settings.ProxyAddress
		objHost.ProxyPort = Settings.ProxyPort
		objHost.BypassLocal = Settings.BypassLocal
	End Sub

End Module
