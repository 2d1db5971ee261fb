Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' These tests drive the example Internet Proxy plugin and DeepPlugin through the profile dialog
''' and activation. They check saved profile keys, listed plugins and the per-user Internet Settings
''' values.
''' </summary>
Public Class PluginTests
    ''' <summary>
    ''' This is the same key the example plugin writes.
    ''' </summary>
    Private Const InternetSettingsKey As String = "Software\Microsoft\Windows\CurrentVersion\Internet Settings"

    Private Shared Function InternetSetting(ByVal name As String) As Object
        ' CreateSubKey lets the read work before any value exists. GetValue then gives Nothing for
        ' a missing name.
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(InternetSettingsKey)
            Return key.GetValue(name)
        End Using
    End Function

    ''' <summary>
    ''' The action names come back in the dialog's list order, which is also the order in which they
    ''' are saved.
    ''' </summary>
    Private Shared Function Actions(ByVal dialog As FormNewProfile) As IEnumerable(Of String)
        Return dialog.clbPluginActions.Items.Cast(Of String)
    End Function

    ''' <summary>
    ''' Opens the profile dialog for a new profile and picks the example plugin in it.
    ''' </summary>
    Private Shared Function AddProfileWithPlugin(ByVal name As String, ByVal work As Action(Of FormNewProfile)) As Script
        Dim script As New Script
        ' The script is returned unrun, so callers can chain more windows before calling RunMain.
        Return script.On(Of FormProfilesManager)(Sub(window) window.btnAdd.PerformClick()) _
            .On(Of FormProfileName)(
            Sub(nameDialog)
                nameDialog.txtNewProfileName.Text = name
                nameDialog.btnOK.PerformClick()
            End Sub) _
            .On(Of FormNewProfile)(
            Sub(dialog)
                ' The plugins folder offers only the example plugin here, so it is item 0.
                Assert.Equal({"Internet Proxy"}, dialog.clbPluginsList.Items.Cast(Of String))
                dialog.clbPluginsList.SetItemChecked(0, True)
                ' Selecting the plugin fills the actions list with its methods and enables their
                ' group.
                dialog.clbPluginsList.SelectedIndex = 0
                work(dialog)
            End Sub)
    End Function

    <Fact>
    Public Sub TheProfileDialogListsThePluginsActionsAndTheButtonsReorderThem()
        Reset()
        AddProfileWithPlugin("Proxy",
            Sub(dialog)
                Assert.True(dialog.gbxPluginActions.Enabled)
                ' The actions appear in the order that GetMethods returns them.
                Assert.Equal({"UseProxySettings", "TurnProxyOff"}, Actions(dialog))
                dialog.clbPluginActions.SelectedIndex = 0
                ' Moving down swaps the action with the next one, and the selection follows it to
                ' index 1.
                dialog.btnMoveActionDown.PerformClick()
                Assert.Equal({"TurnProxyOff", "UseProxySettings"}, Actions(dialog))
                Assert.Equal(1, dialog.clbPluginActions.SelectedIndex)
                dialog.btnMoveActionUp.PerformClick()
                Assert.Equal({"UseProxySettings", "TurnProxyOff"}, Actions(dialog))
                ' TurnProxyOff is first again before the actions are ticked.
                dialog.btnMoveActionDown.PerformClick()
                dialog.cbxNIC1.SelectedItem = Lan
                ' Index 1 (UseProxySettings) is ticked before index 0, yet the saved value below
                ' follows list order, not ticking order.
                dialog.clbPluginActions.SetItemChecked(1, True)
                dialog.clbPluginActions.SelectedIndex = 0
                dialog.clbPluginActions.SetItemChecked(0, True)
                dialog.btnSaveProfle.PerformClick()
            End Sub).RunMain()
        ' Checked actions are joined by ";" in list order under the first assigned plugin's index.
        Assert.Equal("TurnProxyOff;UseProxySettings", ReadKey("profiles", "Proxy", "PluginMethods(0)"))
    End Sub

    <Fact>
    Public Sub AnActivatedProfileRunsTheCheckedActionWithTheProxySettingsAndShowsThePlugin()
        Reset()
        ' These proxy values in settings.xml are what the host hands to the plugin on activation.
        SaveKeys("settings", "Proxy", "DirectConnection", "False", "Address", "proxy.local", "Port", "8080", "BypassLocal", "True")
        AddProfileWithPlugin("Proxy",
            Sub(dialog)
                dialog.cbxNIC1.SelectedItem = Lan
                dialog.clbPluginActions.SelectedIndex = 0
                ' Only UseProxySettings is ticked, so only it is saved and run.
                dialog.clbPluginActions.SetItemChecked(0, True)
                dialog.btnSaveProfle.PerformClick()
            End Sub) _
            .On(Of FormProfilesManager)(
            Sub(window)
                Activate(window, "Proxy")
                ' DirectConnection False gives ProxyEnable 1. Port 8080 joins the address after a
                ' colon, and BypassLocal True gives "<local>".
                Assert.Equal(1, InternetSetting("ProxyEnable"))
                Assert.Equal("proxy.local:8080", InternetSetting("ProxyServer"))
                Assert.Equal("<local>", InternetSetting("ProxyOverride"))
                Assert.Equal({"Internet Proxy"}, window.lstAssignedPlugins.Items.Cast(Of String))
                ' Selecting the assigned plugin fills the author, version and description labels
                ' from its properties.
                window.lstAssignedPlugins.SelectedIndex = 0
                Assert.Equal("Network Switcher example", window.lblPluginAuthor.Text)
                Assert.Equal("1.0", window.lblPluginVersion.Text)
                Assert.StartsWith("Sets the Internet proxy", window.lblPluginDescription.Text)
            End Sub).RunMain()
        Assert.Equal("UseProxySettings", ReadKey("profiles", "Proxy", "PluginMethods(0)"))
    End Sub

    <Fact>
    Public Sub AnEditedProfileKeepsOnlyTheTickedPluginsThatHaveCheckedActions()
        Reset()
        SaveProfile("Proxy", False)
        ' The stored profile already assigns Internet Proxy with one action.
        SaveKeys("profiles", "Proxy", "PluginsCount", "1", "PluginName(0)", "Internet Proxy", "PluginMethods(0)", "UseProxySettings")
        Dim editProxy As Action(Of FormProfilesManager) =
            Sub(window)
                window.cbxProfiles.SelectedItem = "Proxy"
                window.btnEdit.PerformClick()
            End Sub
        Dim script As New Script
        script.On(Of FormProfilesManager)(editProxy) _
            .On(Of FormNewProfile)(
            Sub(dialog)
                ' The editor ticks the plugin saved in the profile.
                Assert.True(dialog.clbPluginsList.GetItemChecked(0))
                ' Unticking the plugin drops it on save, together with its actions.
                dialog.clbPluginsList.SetItemChecked(0, False)
                dialog.btnSaveProfle.PerformClick()
            End Sub) _
            .On(Of FormProfilesManager)(editProxy) _
            .On(Of FormNewProfile)(
            Sub(dialog)
                ' The plugin is ticked again but no action is checked. Such a plugin is not kept
                ' either, so PluginsCount ends at 0.
                dialog.clbPluginsList.SetItemChecked(0, True)
                dialog.btnSaveProfle.PerformClick()
            End Sub) _
            .On(Of FormProfilesManager)(
            Sub(window)
                Activate(window, "Proxy")
                Assert.Empty(window.lstAssignedPlugins.Items)
            End Sub).RunMain()
        Assert.Equal("0", ReadKey("profiles", "Proxy", "PluginsCount"))
    End Sub

    <Fact>
    Public Sub APluginWhoseFullNameHasTwoNamespacesRunsItsAction()
        Reset()
        ' The test assembly is copied into the plugins folder so the host finds DeepPlugin there.
        ' Finally removes the copy even when an assertion fails.
        Dim copy As String = Path.Combine(Application.StartupPath, "plugins", "NetworkSwitcher.Tests.dll")
        File.Copy(GetType(DeepPlugin).Assembly.Location, copy, True)
        Try
            SaveProfile("Deep", False)
            SaveKeys("profiles", "Deep", "PluginsCount", "1", "PluginName(0)", "Deep Plugin", "PluginMethods(0)", "Run")
            ' The flag is cleared first, so only this activation can set it to True.
            AppDomain.CurrentDomain.SetData("DeepPlugin.Run", False)
            Dim script As New Script
            script.On(Of FormProfilesManager)(Sub(window) Activate(window, "Deep")).RunMain()
            Assert.True(CBool(AppDomain.CurrentDomain.GetData("DeepPlugin.Run")))
        Finally
            File.Delete(copy)
        End Try
    End Sub

    <Fact>
    Public Sub UnknownActionsAndPluginsMissingFromTheFolderAreSkipped()
        Reset()
        SaveProfile("Off", False)
        ' "Gone" is not in the plugins folder, and "Missing" is no method of Internet Proxy. Both
        ' are skipped while TurnProxyOff still runs.
        SaveKeys("profiles", "Off", "PluginsCount", "2", "PluginName(0)", "Gone", "PluginMethods(0)", "Run",
                 "PluginName(1)", "Internet Proxy", "PluginMethods(1)", "Missing;TurnProxyOff")
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(InternetSettingsKey)
            ' ProxyEnable starts at 1, so the 0 that TurnProxyOff writes can be seen.
            key.SetValue("ProxyEnable", 1)
        End Using
        Dim script As New Script
        script.On(Of FormProfilesManager)(
            Sub(window)
                Activate(window, "Off")
                Assert.Equal(0, InternetSetting("ProxyEnable"))
                ' Only plugins found in the folder are listed as assigned.
                Assert.Equal({"Internet Proxy"}, window.lstAssignedPlugins.Items.Cast(Of String))
            End Sub).RunMain()
        ' The skipped entries produce no message.
        Assert.Empty(script.Messages)
    End Sub

End Class
