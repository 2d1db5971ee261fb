' Startup module for a tool that switches network profiles. Main lets only one process of its name
' run, then loads settings, profiles and plugins, resolves the network adapters, and pushes the
' proxy settings to the plugin host before running the message loop. ApplyProfile reads a named
' profile from the profiles XML file and enables or disables up to two adapters with DHCP or
' static addressing. It then invokes the plugin methods the profile selects through dicMethods and
' refreshes the form's labels and lists. The XML field is reopened by each loader and by
' ApplyProfile, so whichever ran last decides which file later reads see.
Imports XmlReaderWriter

Partial Module Main


#Region " Startup "


    Private frmMain As FormProfilesManager

    '*-------------------------
    '* Important declarations
    '*-------------------------
    Friend saveProfile As Boolean = True
    ''' <summary>
    ''' Filled by LoadSettings from the "Global" and "Proxy" sections; read at startup for the
    ''' adapter folder, hidden start and proxy values.
    ''' </summary>
    Friend Settings As StructAppSettings
    ''' <summary>
    ''' Shared parser, reassigned to the settings file, then the profiles file, and again on each
    ''' ApplyProfile; GetAssignedPlugins reads through whatever it points to.
    ''' </summary>
    Friend XML As XMLParser
    Friend ShellItems As StructShellItems
    ''' <summary>
    ''' Profile names, one per section of the profiles file, sorted once at load.
    ''' </summary>
    Friend listProfiles As New ArrayList
    Friend newProfile, editProfile As Boolean
    Friend profileName As String
    Friend realVersion As String
    ''' <summary>
    ''' Stays Nothing when FindPlugins returns nothing; LoadPlugins and ApplyProfile both test for
    ''' that before looping.
    ''' </summary>
    Friend AvailablePlugins() As PluginServices.AvailablePlugin

    '* Plugin system
    Friend objHost As Interfaces.IHost
    ''' <summary>
    ''' Maps "TypeName.MethodName" to the delegate from the plugin instance created in LoadPlugins;
    ''' CallPluginMethod looks calls up here.
    ''' </summary>
    Friend dicMethods As New Dictionary(Of String, Interfaces.PluginDelegate)
    ''' <summary>
    ''' Holds one boxed StructAvailablePlugins per loaded plugin, in discovery order.
    ''' </summary>
    Friend Plugins As New ArrayList

    ''' <summary>
    ''' Single-threaded apartment, as Windows Forms and the Shell32 COM folder objects require.
    ''' </summary>
    <STAThread()> _
    Sub Main()
        '*---------------------------------------------------------------------
        '* Verify that there not exist another instance of the application
        '*---------------------------------------------------------------------
        Dim moduleName As String = Process.GetCurrentProcess.MainModule.ModuleName
        ' The module file name without extension is the name Windows reports for the process, so
        ' counting processes by it finds other copies of this executable, including this one.
        Dim processName As String = System.IO.Path.GetFileNameWithoutExtension(moduleName)
        Application.EnableVisualStyles()
        ' More than one match means another copy already runs; this one shows a notice and returns
        ' without starting a message loop.
        If Process.GetProcessesByName(processName).Length > 1 Then
            MessageBox.Show("Network Switcher is already running." & vbCrLf _
                          & "Only one instance of the application is allowed to be running.", _
                          "Application already running!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Application.Exit()
        Else
            '*---------------
            '* Setup startup
            '*---------------
            frmMain = New FormProfilesManager()
            ' Kept separately so other code can show the full product version string.
            realVersion = Application.ProductVersion
            frmMain.Text = Application.ProductName & " v" & realVersion

            '*---------------------------
            '* Host declaration & config
            '*---------------------------
            objHost = New PluginsHost

            '*----------------------------------
            '* Load settings, profiles, plugins
            '*----------------------------------
            LoadSettings()
            ' Settings are read first because the adapter folder and proxy values below depend on
            ' them; the host must exist before LoadPlugins, which passes it to each plugin's
            ' Initialize.
            LoadProfiles()
            LoadPlugins()

            '*-----------------------------------------------------------------
            '* Set root "Network Connections" folder and adapters short-names
            '*-----------------------------------------------------------------
            If Settings.NicFolder IsNot Nothing Then
                ' With no folder name configured, ShellItems.NicFolder stays Nothing.
                ShellItems.NicFolder = NICMethods.GetNicFolder(Settings.NicFolder)
            End If
            ShellItems.NicItems = NICMethods.GetAllNics

            '*-----------------------------------------
            '* Apply proxy settings to current process
            '*-----------------------------------------
            SetProxySettingsToInterface()

            '*---------------
            '* Run the form
            '*---------------
            If Settings.StartHidden = True Then
                ' Runs the message loop with no form shown, so the main form exists but stays
                ' hidden.
                Application.Run()
            Else
                Application.Run(frmMain)
            End If
        End If
    End Sub


#End Region


#Region " Initial & config methods "


    '*--------------------------------------------------------
    '* Main program settings structure and other declarations
    '*--------------------------------------------------------
    Friend Structure StructAppSettings
        ''' <summary>
        ''' Filled only by LoadSettings; Boolean fields there go through Boolean.Parse, which
        ''' accepts "True" or "False" in any case and throws FormatException on other text.
        ''' </summary>
        Public WindowsStartup As Boolean
        Public StartHidden As Boolean
        Public ExitOnClosing As Boolean
        Public NicFolder As String
        Public EnableVerb As String
        Public DisableVerb As String
        ''' <summary>
        ''' Together with the three proxy fields below, copied to the plugin host by
        ''' SetProxySettingsToInterface.
        ''' </summary>
        Public DirectConnection As Boolean
        Public ProxyAddress As String
        Public ProxyPort As Integer
        Public BypassLocal As Boolean
    End Structure

    Friend Structure StructShellItems
        ''' <summary>
        ''' Shell32 COM folder for the adapter folder named in Settings.NicFolder.
        ''' </summary>
        Public NicFolder As Shell32.Folder
        Public NicItems As String()
    End Structure

    Private Sub LoadSettings()
        ' Opens the "settings" file in the program folder; the XML field keeps this parser until
        ' LoadProfiles replaces it.
        XML = New XMLParser(Application.StartupPath, "settings", "Settings")
        Settings.WindowsStartup = Boolean.Parse(XML.GetSettingStr("Global", "WindowsStartup", False))
        Settings.StartHidden = Boolean.Parse(XML.GetSettingStr("Global", "StartHidden", False))
        Settings.ExitOnClosing = Boolean.Parse(XML.GetSettingStr("Global", "ExitOnClosing", False))
        Settings.NicFolder = XML.GetSettingStr("Global", "NICFolder", Nothing)
        Settings.EnableVerb = XML.GetSettingStr("Global", "EnableVerb", Nothing)
        Settings.DisableVerb = XML.GetSettingStr("Global", "DisableVerb", Nothing)
        Settings.DirectConnection = Boolean.Parse(XML.GetSettingStr("Proxy", "DirectConnection", True))
        Settings.ProxyAddress = XML.GetSettingStr("Proxy", "Address", Nothing)
        ' Nothing passed as an Integer default is 0, so a missing port reads as 0.
        Settings.ProxyPort = XML.GetSettingInt("Proxy", "Port", Nothing)
        Settings.BypassLocal = Boolean.Parse(XML.GetSettingStr("Proxy", "BypassLocal", False))
    End Sub

    Private Sub LoadProfiles()
        ' Reassigns the shared parser to the profiles file; each section name is one profile.
        XML = New XMLParser(Application.StartupPath, "profiles", "Profiles")

        Dim sections As String() = XML.GetSectionNames

        For Each section As String In sections
            listProfiles.Add(section)
        Next

        ' ArrayList.Sort with no comparer orders the strings by the current culture's comparison.
        listProfiles.Sort()

        RefreshProfiles(Nothing)
    End Sub

    Private Sub LoadPlugins()
        ' Searches the "plugins" subfolder of the program folder for types implementing the named
        ' interface.
        AvailablePlugins = PluginServices.FindPlugins(Application.StartupPath & "\plugins", "NetworkSwitcher.Interfaces.IPlugin")

        If Not AvailablePlugins Is Nothing Then
            ' Declared once outside the loop; Plugins.Add boxes a copy of the structure, and
            ' Methods and Checked get new lists on every pass, so entries share no lists.
            Dim Assign As StructAvailablePlugins
            For Each plugin As PluginServices.AvailablePlugin In AvailablePlugins
                Dim objPlugin As Interfaces.IPlugin
                objPlugin = CType(PluginServices.CreateInstance(plugin), Interfaces.IPlugin)
                ' Each plugin receives the shared host, which is how it later reads the proxy
                ' values.
                objPlugin.Initialize(objHost)
                Assign.Name = objPlugin.PluginName
                Assign.Methods = GetPluginMethods(objPlugin)
                Dim arList As New ArrayList
                ' Builds one Unchecked state per method, so Checked(i) pairs with Methods(i); a
                ' plugin with no methods gets two empty lists.
                For i As Integer = 0 To Assign.Methods.Count - 1
                    arList.Add(CheckState.Unchecked)
                Next
                Assign.Checked = arList
                Plugins.Add(Assign)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Registers every delegate the plugin exposes in dicMethods and returns the method names in
    ''' the order GetMethods gave them.
    ''' </summary>
    Private Function GetPluginMethods(ByVal plugin As Interfaces.IPlugin) As ArrayList
        Dim ListobjMethods As New ArrayList
        Dim objType As Type = plugin.GetType()
        Dim objMethods() As Interfaces.PluginDelegate = plugin.GetMethods()

        For Each method As Interfaces.PluginDelegate In objMethods
            ' The key is the plugin's simple type name, a dot and the method name. It must match
            ' the name built in ApplyProfile from ClassName with everything up to the last dot
            ' removed. For example, "Plugins.Ping" with method "Run" gives "Ping.Run".
            ' Dictionary.Add throws ArgumentException on a duplicate key.
            dicMethods.Add(objType.Name & "." & method.Method.Name(), method)
            ' Only the bare method name is kept for the list; the type prefix exists only in the
            ' dictionary key.
            ListobjMethods.Add(method.Method.Name())
        Next

        Return ListobjMethods
    End Function


#End Region


#Region " Profile apply methods "


    '*--------------------------------------------------------------
    '* Profile connection settings structures and other declarations
    '*--------------------------------------------------------------
    Friend Enum ToggleMode
        ''' <summary>
        ''' Passed to NICMethods.ToggleNic; ApplyProfile uses only Enable and Disable.
        ''' </summary>
        Toggle
        Enable
        Disable
    End Enum

    ''' <summary>
    ''' One adapter's profile entry, read by GetStructConnSettings; ApplyProfile later overwrites
    ''' the address fields with display text.
    ''' </summary>
    Friend Structure StructConnSettings
        Public Enable As Boolean
        Public Name As String
        Public DHCP As Boolean
        Public IP As String
        Public Subnet As String
        Public Gateway As String
        Public DNS1 As String
        Public DNS2 As String
    End Structure

    ''' <summary>
    ''' Name comes from the plugin's PluginName, Methods from GetPluginMethods, and Checked holds
    ''' one CheckState per method at the same index.
    ''' </summary>
    Friend Structure StructAvailablePlugins
        Dim Name As String
        Dim Methods As ArrayList
        Dim Checked As ArrayList
    End Structure


    Private Function ParseIP4Label(ByVal ip As String) As String
        If ip = "0.0.0.0" Or ip = Nothing Then
            Return Nothing
        Else
            Return ip.Replace(".", " . ")
        End If
    End Function

    Private Function GetAssignedPlugins(ByVal profile As String) As String()
        ' Reads through the shared XML field, so the caller must have pointed it at the profiles
        ' file, as ApplyProfile does first.
        Dim cnt As Integer = XML.GetSettingInt(profile, "PluginsCount", 0)
        ' With cnt 0 the bound is -1 and the array is empty; with cnt 3 it has slots 0 to 2,
        ' filled from "PluginName(0)" to "PluginName(2)".
        Dim arPlugins(cnt - 1) As String
        For i As Integer = 0 To cnt - 1
            arPlugins(i) = XML.GetSettingStr(profile, "PluginName(" & i & ")", Nothing)
        Next
        Return arPlugins
    End Function

    Private Sub CallPluginMethod(ByVal typeMethod As String)
        ' The key must have been registered by GetPluginMethods; the Dictionary indexer throws
        ' KeyNotFoundException for an unknown key rather than returning Nothing.
        Dim objPluginMethod As Interfaces.PluginDelegate = dicMethods(typeMethod)
        If Not objPluginMethod Is Nothing Then
            objPluginMethod.Invoke()
        End If
    End Sub

    ''' <summary>
    ''' Every key is the prefix plus the field name, e.g. prefix "NIC1" reads "NIC1Enable", "NIC1IP"
    ''' and "NIC1DNS2" from the profile's section. The parameter hides the module's XML field.
    ''' </summary>
    Friend Function GetStructConnSettings(ByVal XML As XMLParser, ByVal profile As String, ByVal key As String) As StructConnSettings
        Dim settings As StructConnSettings
        settings.Enable = Boolean.Parse(XML.GetSettingStr(profile, key & "Enable", False))
        settings.Name = XML.GetSettingStr(profile, key & "Name", Nothing)
        settings.DHCP = Boolean.Parse(XML.GetSettingStr(profile, key & "DHCP", False))
        settings.IP = XML.GetSettingStr(profile, key & "IP", Nothing)
        settings.Subnet = XML.GetSettingStr(profile, key & "Subnet", Nothing)
        settings.Gateway = XML.GetSettingStr(profile, key & "Gateway", Nothing)
        settings.DNS1 = XML.GetSettingStr(profile, key & "DNS1", Nothing)
        settings.DNS2 = XML.GetSettingStr(profile, key & "DNS2", Nothing)
        Return settings
    End Function

    '*-------------------------
    '* Aplly selected profile
    '*-------------------------
    Friend Sub ApplyProfile(ByVal profile As String)
        ' Reopens the profiles file so the reads below, including those in GetAssignedPlugins, see
        ' the current saved profile.
        XML = New XMLParser(Application.StartupPath, "profiles", "Profiles")

        '* Get profile Hardware/Local Area Network Connections (LAN - NIC1D/NIC2D) data
        Dim connNIC1 As StructConnSettings = GetStructConnSettings(XML, profile, "NIC1")
        Dim connNIC2 As StructConnSettings = GetStructConnSettings(XML, profile, "NIC2")

        Dim arAssignedPlugins() As String = GetAssignedPlugins(profile)

        '*----------------------------------
        '* NIC1 (Hardware Ethernet Adapter)
        '*----------------------------------
        If connNIC1.Name IsNot Nothing Then
            ' The adapter is enabled before addressing is set, since the address calls target the
            ' adapter by name.
            If connNIC1.Enable = True Then
                NICMethods.ToggleNic(connNIC1.Name, ToggleMode.Enable)
                ' This polls once a second for at most 30 seconds, blocking its thread until the
                ' adapter reports active or the time is up. Addressing is set after that.
                Dim waited As Integer
                While NICMethods.IsNICActive(connNIC1.Name) = False And waited < 30
                    System.Threading.Thread.Sleep(1000)
                    waited += 1
                End While
                If connNIC1.DHCP = True Then
                    ' When the WMI call reports failure, DHCP is set through the registry instead.
                    Dim success As Boolean = NICMethods.WMIEnableDHCP(connNIC1.Name)
                    If success = False Then
                        NICMethods.RegistryEnableDHCP(connNIC1.Name)
                    End If
                Else
                    NICMethods.WMIEnableStatic(connNIC1.Name, connNIC1.IP, connNIC1.Subnet, connNIC1.Gateway, connNIC1.DNS1 & "," & connNIC1.DNS2)
                End If
            Else
                NICMethods.ToggleNic(connNIC1.Name, ToggleMode.Disable)
            End If
        End If

        '*--------------------------------------
        '* NIC2 (Virtual (Dial-Up) PPP Adapter)
        '*--------------------------------------
        If connNIC2.Name IsNot Nothing Then
            ' Same sequence as NIC1: enable, wait up to 30 seconds for the adapter to be active,
            ' then DHCP or static addressing.
            If connNIC2.Enable = True Then
                NICMethods.ToggleNic(connNIC2.Name, ToggleMode.Enable)
                Dim waited As Integer
                While NICMethods.IsNICActive(connNIC2.Name) = False And waited < 30
                    System.Threading.Thread.Sleep(1000)
                    waited += 1
                End While
                If connNIC2.DHCP = True Then
                    Dim success As Boolean = NICMethods.WMIEnableDHCP(connNIC2.Name)
                    If success = False Then
                        NICMethods.RegistryEnableDHCP(connNIC2.Name)
                    End If
                Else
                    NICMethods.WMIEnableStatic(connNIC2.Name, connNIC2.IP, connNIC2.Subnet, connNIC2.Gateway, connNIC2.DNS1 & "," & connNIC2.DNS2)
                End If
            Else
                NICMethods.ToggleNic(connNIC2.Name, ToggleMode.Disable)
            End If
        End If

        '*--------------------------------
        '* Execute plugins methods block
        '*--------------------------------
        If arAssignedPlugins.Length > 0 And AvailablePlugins IsNot Nothing Then
            ' The count is read again rather than taken from arAssignedPlugins; the array length
            ' only decides whether this block runs.
            Dim pluginsCount As Integer = XML.GetSettingInt(profile, "PluginsCount", Nothing)
            Dim pluginName As String, typeName As String, pluginMethods As String
            For Each discovered As PluginServices.AvailablePlugin In AvailablePlugins
                ' Keeps the text after the last dot, e.g. "Plugins.Ping" gives "Ping"; with no dot
                ' LastIndexOf returns -1, nothing is removed, and the whole name is used.
                typeName = discovered.ClassName.Remove(0, discovered.ClassName.LastIndexOf(".") + 1)
                ' This fresh instance is used only to read PluginName; the invoked delegates are
                ' those registered from the instances created in LoadPlugins.
                Dim instance As Interfaces.IPlugin = CType(PluginServices.CreateInstance(discovered), Interfaces.IPlugin)
                For i As Integer = 0 To pluginsCount - 1
                    pluginName = XML.GetSettingStr(profile, "PluginName(" & i & ")", Nothing)
                    If pluginName = instance.PluginName Then
                        pluginMethods = XML.GetSettingStr(profile, "PluginMethods(" & i & ")", Nothing)
                        ' Method names are stored separated by semicolons, e.g. "Run;Stop" for
                        ' Ping calls "Ping.Run" and then "Ping.Stop", in stored order.
                        For Each method As String In pluginMethods.Split(";"c)
                            CallPluginMethod(typeName & "." & method)
                        Next
                    End If
                Next
            Next
        End If

        '*----------------------------
        '* Update Selected Profile UI
        '*----------------------------
        connNIC1.IP = ParseIP4Label(connNIC1.IP)
        connNIC1.Subnet = ParseIP4Label(connNIC1.Subnet)
        connNIC1.Gateway = ParseIP4Label(connNIC1.Gateway)
        connNIC1.DNS1 = ParseIP4Label(connNIC1.DNS1)
        connNIC1.DNS2 = ParseIP4Label(connNIC1.DNS2)
        connNIC2.IP = ParseIP4Label(connNIC2.IP)
        connNIC2.Subnet = ParseIP4Label(connNIC2.Subnet)
        connNIC2.Gateway = ParseIP4Label(connNIC2.Gateway)
        connNIC2.DNS1 = ParseIP4Label(connNIC2.DNS1)
        connNIC2.DNS2 = ParseIP4Label(connNIC2.DNS2)

        '* Clear necessary items
        frmMain.lstAssignedPlugins.Items.Clear()
        ' Clears the details of any previously selected plugin so nothing stale stays on screen
        ' after switching profiles.
        frmMain.lblPluginAuthor.Text = Nothing
        frmMain.lblPluginVersion.Text = Nothing
        frmMain.lblPluginDescription.Text = Nothing

        '* Update NIC1 (Hardware Ethernet Adapter) settings on the form
        If connNIC1.Name <> Nothing Then
            If connNIC1.Enable = True Then
                frmMain.picEnabledN1.Image = My.Resources.Label_YES
            Else
                frmMain.picEnabledN1.Image = My.Resources.Label_NO
            End If
        Else
            frmMain.picEnabledN1.Image = My.Resources.Label_UNCONFIGURED
        End If
        ' In DHCP mode the static address labels are blanked; otherwise they show the spaced text
        ' from ParseIP4Label.
        If connNIC1.DHCP = True Then
            frmMain.picDHCPN1.Image = My.Resources.Label_DHCP
            frmMain.elblIPN1.Text = Nothing
            frmMain.elblSubnetN1.Text = Nothing
            frmMain.elblGatewayN1.Text = Nothing
            frmMain.elblDNS1N1.Text = Nothing
            frmMain.elblDNS2N1.Text = Nothing
        Else
            frmMain.picDHCPN1.Image = Nothing
            frmMain.elblIPN1.Text = connNIC1.IP
            frmMain.elblSubnetN1.Text = connNIC1.Subnet
            frmMain.elblGatewayN1.Text = connNIC1.Gateway
            frmMain.elblDNS1N1.Text = connNIC1.DNS1
            frmMain.elblDNS2N1.Text = connNIC1.DNS2
        End If

        '* Update NIC2 (Virtual (Dial-Up) PPP Adapter) settings on the form
        If connNIC2.Name <> Nothing Then
            If connNIC2.Enable = True Then
                frmMain.picEnabledN2.Image = My.Resources.Label_YES
            Else
                frmMain.picEnabledN2.Image = My.Resources.Label_NO
            End If
        Else
            frmMain.picEnabledN2.Image = My.Resources.Label_UNCONFIGURED
        End If
        If connNIC2.DHCP = True Then
            frmMain.picDHCPN2.Image = My.Resources.Label_DHCP
            frmMain.elblIPN2.Text = Nothing
            frmMain.elblSubnetN2.Text = Nothing
            frmMain.elblGatewayN2.Text = Nothing
            frmMain.elblDNS1N2.Text = Nothing
            frmMain.elblDNS2N2.Text = Nothing
        Else
            frmMain.picDHCPN2.Image = Nothing
            frmMain.elblIPN2.Text = connNIC2.IP
            frmMain.elblSubnetN2.Text = connNIC2.Subnet
            frmMain.elblGatewayN2.Text = connNIC2.Gateway
            frmMain.elblDNS1N2.Text = connNIC2.DNS1
            frmMain.elblDNS2N2.Text = connNIC2.DNS2
        End If

        '* Update profile assigned plugins
        If arAssignedPlugins.Length > 0 Then
            For Each actPlugin As String In arAssignedPlugins
                For Each struct_plugin As StructAvailablePlugins In Plugins
                    If actPlugin = struct_plugin.Name Then
                        frmMain.lstAssignedPlugins.Items.Add(actPlugin)
                        Exit For
                    End If
                Next
            Next
        End If

        '* Enables controls (first profile load)
        frmMain.gbxNIC1.Enabled = True
        frmMain.gbxNIC2.Enabled = True
        frmMain.gbxAssignedPlugins.Enabled = True
        frmMain.gbxAboutPlugin.Enabled = True

        '* Selects profile name into list of profiles
        For i As Integer = 0 To frmMain.cbxProfiles.Items.Count - 1
            If frmMain.cbxProfiles.Items(i) = profile Then
                frmMain.cbxProfiles.SelectedIndex = i
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies the proxy part of Settings to the shared host, where plugins read it; Main calls this
    ''' after LoadSettings and after LoadPlugins.
    ''' </summary>
    Friend Sub SetProxySettingsToInterface()
        objHost.DirectConnection = Settings.DirectConnection
        objHost.ProxyAddress = Settings.ProxyAddress
        objHost.ProxyPort = Settings.ProxyPort
        objHost.BypassLocal = Settings.BypassLocal
    End Sub

#End Region


End Module
