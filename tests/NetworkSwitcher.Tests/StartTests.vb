''' <summary>
''' Starts the program through Main on files prepared by Reset, SaveKeys and SaveProfile, then
''' checks what a Script step finds in the window and module state. Each test resets first, because
''' Main fills module lists that must be empty when it starts.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainReadsSettingsAndProfilesBesideTheProgramAndListsTheProfiles()
        Reset()
        SaveKeys("settings", "Proxy", "DirectConnection", "False", "Address", "proxy.local", "Port", "8080", "BypassLocal", "True")
        SaveProfile("Office", True, "192.168.50.10")
        SaveProfile("Home", True)
        Dim script As New Script
        script.On(Of FormProfilesManager)(
            Sub(window)
                ' Office was saved before Home, yet Home is listed first, so the profiles appear
                ' sorted by name.
                Assert.Equal({"Home", "Office"}, window.cbxProfiles.Items.Cast(Of String))
                Assert.Equal("Network Connections", Settings.NicFolder)
                Assert.Equal({Lan, Wlan}, ShellItems.NicItems.OrderBy(Function(n) n))
                Assert.Equal("proxy.local", objHost.ProxyAddress)
                Assert.Equal(8080, objHost.ProxyPort)
                Assert.True(objHost.BypassLocal)
                Assert.False(objHost.DirectConnection)
            End Sub).RunMain()
    End Sub

    <Fact>
    Public Sub StartHiddenShowsNoWindowButFillsIt()
        Reset()
        SaveKeys("settings", "Global", "StartHidden", "True")
        SaveProfile("Home", True)
        Dim script As New Script
        ' OnManager is used instead of On because a hidden window is never the topmost visible
        ' form that On waits for.
        script.OnManager(
            Sub(window)
                Assert.False(window.Visible)
                Assert.Equal({"Home"}, window.cbxProfiles.Items.Cast(Of String))
            End Sub).RunMain()
    End Sub

    <Fact>
    Public Sub ClosingTheWindowHidesItOrEndsTheProgramWhenExitOnClosingIsSet()
        Reset()
        Dim hides As New Script
        hides.On(Of FormProfilesManager)(
            Sub(window)
                window.Close()
                Assert.False(window.Visible)
            End Sub).RunMain()

        Reset()
        SaveKeys("settings", "Global", "ExitOnClosing", "True")
        Dim ends As New Script
        ' Run is used instead of RunMain because Main ends on Close here, so an added Exit step
        ' would stay queued and fail the test.
        ends.On(Of FormProfilesManager)(Sub(window) window.Close()).Run(AddressOf ModuleMain.Main)
    End Sub

End Class
