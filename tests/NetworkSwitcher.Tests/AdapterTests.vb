Imports Microsoft.Win32

''' <summary>
''' Each test calls Reset, stores profiles, then drives the profiles window through a Script. It
''' checks the adapter's registry values, the labels that show them, and the messages.
''' </summary>
Public Class AdapterTests

    <Fact>
    Public Sub AStaticProfileLeavesItsAddressesOnTheAdapterAndTheWindowShowsThem()
        Reset()
        SaveProfile("Office", True, "192.168.50.10")
        Dim script As New Script
        script.On(Of FormProfilesManager)(
            Sub(window)
                Activate(window, "Office")
                ' EnableStatic writes EnableDHCP 0 and the address list joined by commas. With one
                ' address, that list is just 192.168.50.10.
                Assert.Equal(0, Adapter(Lan, "EnableDHCP"))
                Assert.Equal("192.168.50.10", Adapter(Lan, "IPAddress"))
                Assert.Equal("255.255.255.0", Adapter(Lan, "SubnetMask"))
                Assert.Equal("192.168.50.1", Adapter(Lan, "DefaultGateway"))
                Assert.Equal("192.168.50.2", Adapter(Lan, "NameServer"))
                Assert.Equal("192 . 168 . 50 . 10", window.elblIPN1.Text)
                Assert.Equal("192 . 168 . 50 . 1", window.elblGatewayN1.Text)
                Assert.Equal("192 . 168 . 50 . 2", window.elblDNS1N1.Text)
                ' A static connection gets no DHCP picture: the box is both empty and hidden.
                Assert.Null(window.picDHCPN1.Image)
                Assert.False(window.picDHCPN1.Visible)
            End Sub).RunMain()
    End Sub

    <Fact>
    Public Sub ADhcpProfileTurnsDhcpOnAndClearsTheStaticAddress()
        Reset()
        ' Activating Office first leaves static values on the adapter, so Home has something to
        ' clear.
        SaveProfile("Office", True, "192.168.50.10")
        SaveProfile("Home", True)
        Dim script As New Script
        script.On(Of FormProfilesManager)(
            Sub(window)
                Activate(window, "Office")
                Activate(window, "Home")
                Assert.Equal(1, Adapter(Lan, "EnableDHCP"))
                ' EnableDHCP writes IPAddress and SubnetMask as empty strings instead of removing
                ' them, so the value reads back as "".
                Assert.Equal("", Adapter(Lan, "IPAddress"))
                Assert.Equal("", window.elblIPN1.Text)
                Assert.NotNull(window.picDHCPN1.Image)
                Assert.True(window.picDHCPN1.Visible)
            End Sub).RunMain()
    End Sub

    <Fact>
    Public Sub ADhcpProfileForAnAdapterThatIsGoneReportsTheFailuresAndWritesNoRegistryValues()
        Reset()
        ' No adapter carries the Name "Removed Connection", so the adapter search finds nothing
        ' for this connection.
        SaveKeys("profiles", "Gone", "NIC1Enable", "True", "NIC1Name", "Removed Connection", "NIC1DHCP", "True")
        Dim script As New Script
        script.On(Of FormProfilesManager)(Sub(window) Activate(window, "Gone")).RunMain()
        ' This compares each message's title, the text before its first colon, in order: the
        ' toggle failure comes before the DHCP failure.
        Assert.Equal({"Toggle Network Adapter Error", "Enabling DHCP Error (Registry)"}, script.Messages.Select(Function(m) m.Split(":"c)(0)))
        ' An empty SettingID would make OpenAdapter open the Interfaces key itself. That key
        ' having no values shows no write landed there.
        Using interfaces As RegistryKey = Registry.LocalMachine.OpenSubKey(InterfacesKey)
            Assert.Empty(interfaces.GetValueNames())
        End Using
    End Sub

    <Fact>
    Public Sub ADisabledConnectionSwitchesItsAdapterOffAndAnEnabledOneOnAgain()
        Reset()
        SaveProfile("Office", True, "192.168.50.10")
        ' Off stores Lan as disabled.
        SaveProfile("Off", False)
        Dim script As New Script
        script.On(Of FormProfilesManager)(
            Sub(window)
                Activate(window, "Off")
                ' Only the profile's adapter is switched; Wlan keeps Enabled 1.
                Assert.Equal(0, Adapter(Lan, "Enabled"))
                Assert.Equal(1, Adapter(Wlan, "Enabled"))
                ' An adapter already in the asked state is left alone.
                Activate(window, "Off")
                Assert.Equal(0, Adapter(Lan, "Enabled"))
                Activate(window, "Office")
                Assert.Equal(1, Adapter(Lan, "Enabled"))
                Activate(window, "Office")
                Assert.Equal(1, Adapter(Lan, "Enabled"))
            End Sub).RunMain()
        ' Switching an adapter off and on again reports nothing.
        Assert.Empty(script.Messages)
    End Sub

    <Fact>
    Public Sub TheProfileDialogListsTheAdaptersAndRefusesAProfileWithoutConnectionOrAddress()
        Reset()
        Dim script As New Script
        script.On(Of FormProfilesManager)(Sub(window) window.btnAdd.PerformClick()) _
            .On(Of FormProfileName)(
            Sub(nameDialog)
                nameDialog.txtNewProfileName.Text = "Office"
                nameDialog.btnOK.PerformClick()
            End Sub) _
            .On(Of FormNewProfile)(
            Sub(dialog)
                ' The adapter keys are named by new GUIDs, so their order varies. Sorting keeps
                ' the check stable.
                Assert.Equal({Lan, Wlan}, dialog.cbxNIC1.Items.Cast(Of String).OrderBy(Function(n) n))
                ' Saving with no connection chosen gives the first message below and keeps the
                ' dialog open.
                dialog.btnSaveProfle.PerformClick()
                dialog.cbxNIC1.SelectedItem = Lan
                ' The adapter picked for NIC1 is no longer offered for NIC2.
                Assert.Equal({Wlan}, dialog.cbxNIC2.Items.Cast(Of String))
                dialog.chkEnableN1.Checked = True
                ' With only three octets the address is refused, which gives the second message.
                dialog.txtIPN1.Text = "192.168.50"
                dialog.txtSubnetN1.Text = "255.255.255.0"
                dialog.btnSaveProfle.PerformClick()
                Assert.True(dialog.Visible)
                dialog.txtIPN1.Text = "192.168.50.10"
                ' A full address now saves. No gateway was typed, so NIC1Gateway is not written.
                dialog.btnSaveProfle.PerformClick()
            End Sub).RunMain()
        Assert.Equal({"The profile can't be saved, at least one connection must be configured.",
                      "The profile can't be saved, IP Address and/or Subnet Mask fields not filled."}, script.Messages)
        Assert.Equal("192.168.50.10", ReadKey("profiles", "Office", "NIC1IP"))
        Assert.Equal("255.255.255.0", ReadKey("profiles", "Office", "NIC1Subnet"))
        Assert.Null(ReadKey("profiles", "Office", "NIC1Gateway"))
    End Sub

End Class
