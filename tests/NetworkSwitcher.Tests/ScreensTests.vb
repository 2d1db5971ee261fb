Imports System.IO
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' These tests cover the settings dialog, adding, editing and removing profiles, the tray menu,
''' help and About. Each is driven through a Script and checked against messages, saved keys and
''' registry values.
''' </summary>
Public Class ScreensTests
    ''' <summary>
    ''' FormSettings writes this per-user key when Windows startup is on.
    ''' </summary>
    Private Const RunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    ''' <summary>
    ''' The entry is named by Application.ProductName. GetValue gives Nothing once btnOK_Click has
    ''' deleted it.
    ''' </summary>
    Private Shared Function RunEntry() As Object
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(RunKey)
            Return key.GetValue(Application.ProductName)
        End Using
    End Function

    <Fact>
    Public Sub SettingsAreSavedReadBackAtTheNextStartAndSetTheRunKey()
        ' The test starts with no settings file, so the first Add opens the settings dialog
        ' instead, with the message asserted below.
        Reset(withSettings:=False)
        Dim first As New Script
        first.On(Of FormProfilesManager)(Sub(window) window.btnAdd.PerformClick()) _
            .On(Of FormSettings)(
            Sub(dialog)
                ' These match the shell folder's item name and the verb names its adapters offer.
                dialog.txtNicFolder.Text = "Network Connections"
                dialog.txtEnableVerb.Text = "Enable"
                dialog.txtDisableVerb.Text = "Disable"
                dialog.chkWindowsStartup.Checked = True
                dialog.chkDirectConnection.Checked = False
                dialog.txtProxyAddress.Text = "proxy.local"
                dialog.nudProxyPort.Value = 8080
                ' OK saves, reloads the settings, passes the proxy to the host and lists the
                ' adapters again. The next window step checks the host and the adapter list.
                dialog.btnOK.PerformClick()
            End Sub) _
            .On(Of FormProfilesManager)(
            Sub(window)
                Assert.Equal("proxy.local", objHost.ProxyAddress)
                Assert.Equal({Lan, Wlan}, ShellItems.NicItems.OrderBy(Function(n) n))
                ' With settings present, Add now reaches the name dialog, which is cancelled.
                window.btnAdd.PerformClick()
            End Sub) _
            .On(Of FormProfileName)(Sub(nameDialog) nameDialog.btnCancel.PerformClick()) _
            .RunMain()
        Assert.Contains(first.Messages, Function(m) m.StartsWith("No profile can be added before configuring some important settings."))
        Assert.Equal("Network Connections", ReadKey("settings", "Global", "NICFolder"))
        ' Port is saved through SaveSettingInt and read back here as the text 8080.
        Assert.Equal("8080", ReadKey("settings", "Proxy", "Port"))
        Assert.Equal("True", ReadKey("settings", "Global", "WindowsStartup"))
        ' WindowsStartup True made btnOK_Click write the Run entry with the quoted executable
        ' path.
        Assert.NotNull(RunEntry())

        ' The second script starts after the lists are cleared, so the dialog must show values
        ' read back from the settings file.
        ClearLists()
        Dim second As New Script
        second.OnManager(Sub(window) window.mnuSettings.PerformClick()) _
            .On(Of FormSettings)(
            Sub(dialog)
                Assert.Equal("Disable", dialog.txtDisableVerb.Text)
                Assert.Equal("proxy.local", dialog.txtProxyAddress.Text)
                Assert.True(dialog.chkWindowsStartup.Checked)
                ' Turning startup off removes the Run entry, and the enable verb is saved empty.
                dialog.chkWindowsStartup.Checked = False
                dialog.txtEnableVerb.Text = ""
                dialog.btnOK.PerformClick()
            End Sub).RunMain()
        Assert.Null(RunEntry())
        ' After the reload, the emptied verb reads back as Nothing, not "".
        Assert.Null(Settings.EnableVerb)
    End Sub

    <Fact>
    Public Sub ASettingsFileThatCannotBeReadIsReportedAndKept()
        Reset(withSettings:=False)
        Dim file As String = Path.Combine(Application.StartupPath, "settings.xml")
        ' An unclosed XML fragment, so the settings file cannot be read.
        IO.File.WriteAllText(file, "<Settings><Section Name=""Global"">")
        Dim script As New Script
        script.OnManager(Sub(window) window.mnuSettings.PerformClick()) _
            .On(Of FormSettings)(
            Sub(dialog)
                ' The save fails, the error is shown and the dialog stays open; Cancel then closes
                ' it.
                dialog.btnOK.PerformClick()
                Assert.True(dialog.Visible)
                dialog.btnCancel.PerformClick()
            End Sub).RunMain()
        Assert.Contains(script.Messages, Function(m) m.StartsWith("Saving Settings Error: " & vbCrLf & "Could not read"))
        ' The unreadable file is left byte for byte as it was.
        Assert.Equal("<Settings><Section Name=""Global"">", IO.File.ReadAllText(file))
    End Sub

    <Fact>
    Public Sub AddedProfilesAreSavedAndListedSortedAndEmptyOrExistingNamesAreRefused()
        Reset()
        Dim script As New Script
        script.On(Of FormProfilesManager)(Sub(window) window.btnAdd.PerformClick()) _
            .On(Of FormProfileName)(
            Sub(nameDialog)
                ' OK with an empty name gives the first message; a name already in use later gives
                ' the second.
                nameDialog.btnOK.PerformClick()
                nameDialog.txtNewProfileName.Text = "Office"
                nameDialog.btnOK.PerformClick()
            End Sub) _
            .On(Of FormNewProfile)(
            Sub(dialog)
                dialog.cbxNIC1.SelectedItem = Lan
                dialog.chkEnableN1.Checked = True
                ' A DHCP connection saves without address fields.
                dialog.chkDHCPN1.Checked = True
                dialog.btnSaveProfle.PerformClick()
            End Sub) _
            .On(Of FormProfilesManager)(Sub(window) window.btnAdd.PerformClick()) _
            .On(Of FormProfileName)(
            Sub(nameDialog)
                nameDialog.txtNewProfileName.Text = "Office"
                nameDialog.btnOK.PerformClick()
                nameDialog.txtNewProfileName.Text = "Home"
                nameDialog.btnOK.PerformClick()
            End Sub) _
            .On(Of FormNewProfile)(
            Sub(dialog)
                dialog.cbxNIC1.SelectedItem = Wlan
                ' Home is saved with NIC1 chosen but not enabled, which is stored as NIC1Enable
                ' False.
                dialog.btnSaveProfle.PerformClick()
            End Sub) _
            .On(Of FormProfilesManager)(
            Sub(window)
                ' Profiles are listed sorted, and the newly added one is selected.
                Assert.Equal({"Home", "Office"}, window.cbxProfiles.Items.Cast(Of String))
                Assert.Equal("Home", window.cbxProfiles.SelectedItem)
                Assert.True(window.btnEdit.Enabled)
            End Sub).RunMain()
        Assert.Equal({"The profile name is empty, please fill in a name for the new profile.",
                      "The profile name already exists, please fill in a different name for the new profile."}, script.Messages)
        Assert.Equal("True", ReadKey("profiles", "Office", "NIC1DHCP"))
        Assert.Equal(Wlan, ReadKey("profiles", "Home", "NIC1Name"))
        Assert.Equal("False", ReadKey("profiles", "Home", "NIC1Enable"))
    End Sub

    <Fact>
    Public Sub EditingAProfileShowsWhatWasSavedAndSavesTheChange()
        Reset()
        ' The editor shows the values stored with this profile, including DNS 192.168.50.2.
        SaveProfile("Office", True, "192.168.50.10")
        Dim script As New Script
        script.On(Of FormProfilesManager)(
            Sub(window)
                window.cbxProfiles.SelectedItem = "Office"
                window.btnEdit.PerformClick()
            End Sub) _
            .On(Of FormNewProfile)(
            Sub(dialog)
                Assert.Equal("Edit Profile", dialog.Text)
                Assert.Equal(Lan, dialog.cbxNIC1.SelectedItem)
                Assert.True(dialog.chkEnableN1.Checked)
                Assert.Equal("192.168.50.10", dialog.txtIPN1.Text)
                Assert.Equal("192.168.50.2", dialog.txtDNS1N1.Text)
                dialog.txtIPN1.Text = "192.168.50.20"
                ' The name is kept, so the list still holds exactly one profile.
                dialog.btnSaveProfle.PerformClick()
            End Sub) _
            .On(Of FormProfilesManager)(Sub(window) Assert.Equal({"Office"}, window.cbxProfiles.Items.Cast(Of String))).RunMain()
        Assert.Equal("192.168.50.20", ReadKey("profiles", "Office", "NIC1IP"))
    End Sub

    <Fact>
    Public Sub RemovingAProfileSelectsANeighbourAndRemovingTheLastDisablesTheButtons()
        Reset()
        SaveProfile("Home", True)
        SaveProfile("Office", True)
        ' Answer Yes confirms each removal question. The two removals give the two messages
        ' counted below.
        Dim script As New Script With {.Answer = DialogResult.Yes}
        script.On(Of FormProfilesManager)(
            Sub(window)
                window.cbxProfiles.SelectedItem = "Home"
                window.btnRemove.PerformClick()
            End Sub) _
            .On(Of FormProfilesManager)(
            Sub(window)
                Assert.Equal({"Office"}, window.cbxProfiles.Items.Cast(Of String))
                ' Removing the selected profile selects a neighbour, here the only one left.
                Assert.Equal("Office", window.cbxProfiles.SelectedItem)
                window.btnRemove.PerformClick()
            End Sub) _
            .On(Of FormProfilesManager)(
            Sub(window)
                Assert.Empty(window.cbxProfiles.Items)
                ' With no profiles left, the buttons that need a selected profile are disabled.
                Assert.False(window.btnRemove.Enabled)
                Assert.False(window.btnEdit.Enabled)
                Assert.False(window.btnActivateProfile.Enabled)
            End Sub).RunMain()
        Assert.Equal(2, script.Messages.Count)
        ' Both profiles' keys are gone from the profiles file.
        Assert.Null(ReadKey("profiles", "Home", "NIC1Name"))
        Assert.Null(ReadKey("profiles", "Office", "NIC1Name"))
    End Sub

    <Fact>
    Public Sub TheTrayMenuListsTheProfilesBetweenItsSeparatorsAndActivatesTheClickedOne()
        Reset()
        SaveProfile("Office", True, "192.168.50.10")
        SaveProfile("Home", True)
        Dim script As New Script
        script.On(Of FormProfilesManager)(
            Sub(window)
                Dim items As ToolStripItemCollection = window.notifyMenu.Items
                Dim first As Integer = items.IndexOf(window.mnuSeparator1) + 1
                ' The profile items lie between the two separators. For example, separators at 2
                ' and 5 make first 3 and a count of 2, taking items 3 and 4.
                Dim profileItems As List(Of ToolStripItem) = Enumerable.Range(first, items.IndexOf(window.mnuSeparator2) - first).Select(Function(i) items(i)).ToList()
                Assert.Equal({"Home", "Office"}, profileItems.Select(Function(item) item.Text))
                ' Clicking the second item, Office, selects and activates it just like the
                ' window's own activation.
                profileItems(1).PerformClick()
                Assert.Equal("Office", window.cbxProfiles.SelectedItem)
                Assert.Equal("192.168.50.10", Adapter(Lan, "IPAddress"))
                Assert.Equal("192 . 168 . 50 . 10", window.elblIPN1.Text)
            End Sub).RunMain()
    End Sub

    <Fact>
    Public Sub HelpHandsTheDocumentationPageToTheBrowser()
        Reset()
        ' A script that appends its first argument to a file is set as BROWSER, so the address
        ' handed over can be read back.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim browser As String = Path.Combine(folder, "browser.sh")
        Dim opened As String = Path.Combine(folder, "opened.txt")
        File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & opened & """" & vbLf)
        Process.Start("chmod", "+x """ & browser & """").WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", browser)
        Dim script As New Script
        script.On(Of FormProfilesManager)(Sub(window) window.mnuHelp.PerformClick()).RunMain()
        ' The browser runs as another process, so the test waits up to 5000 ms for its file.
        Assert.True(SpinWait.SpinUntil(Function() File.Exists(opened), 5000))
        Assert.Equal("http://docs.example/documentation:network_switcher", File.ReadAllText(opened).Trim())
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersion()
        Reset()
        Dim script As New Script
        script.OnManager(Sub(window) window.mnuAbout.PerformClick()) _
            .On(Of FormAbout)(
            Sub(about)
                Assert.Equal("version " & Application.ProductVersion, about.lblVersion.Text)
                Assert.NotNull(about.picAbout.Image)
                about.btnClose.PerformClick()
            End Sub).RunMain()
    End Sub

End Class
