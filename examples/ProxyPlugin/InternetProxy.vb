Imports NetworkSwitcher.Interfaces

''' <summary>
''' Example plugin: sets the current user's Internet proxy from the proxy settings that the host
''' hands in.
''' </summary>
Public Class InternetProxy
    Implements IPlugin

    ''' <summary>
    ''' The per-user key that both actions write. The tests read ProxyEnable, ProxyServer and
    ''' ProxyOverride back from this same path.
    ''' </summary>
    Private Const InternetSettingsKey As String = "Software\Microsoft\Windows\CurrentVersion\Internet Settings"
    ''' <summary>
    ''' Initialize sets this. UseProxySettings reads the proxy values through it, so Initialize must
    ''' run before that action.
    ''' </summary>
    Private host As IHost

    Public Sub Initialize(ByVal Host As IHost) Implements IPlugin.Initialize
        Me.host = Host
    End Sub

    Public ReadOnly Property PluginName() As String Implements IPlugin.PluginName
        Get
            Return "Internet Proxy"
        End Get
    End Property

    Public ReadOnly Property PluginVersion() As String Implements IPlugin.PluginVersion
        Get
            Return "1.0"
        End Get
    End Property

    Public ReadOnly Property PluginAuthor() As String Implements IPlugin.PluginAuthor
        Get
            Return "Network Switcher example"
        End Get
    End Property

    Public ReadOnly Property PluginDescription() As String Implements IPlugin.PluginDescription
        Get
            Return "Sets the Internet proxy of the current user from the program's proxy settings, or turns it off."
        End Get
    End Property

    ''' <summary>
    ''' The order of this array is the order in which the profile dialog lists the actions, so
    ''' UseProxySettings comes before TurnProxyOff.
    ''' </summary>
    Public Function GetMethods() As PluginDelegate() Implements IPlugin.GetMethods
        Return New PluginDelegate() {AddressOf UseProxySettings, AddressOf TurnProxyOff}
    End Function

    ''' <summary>
    ''' Writes the host's proxy settings: ProxyEnable 0 for a direct connection, else ProxyEnable 1,
    ''' ProxyServer "address:port" and ProxyOverride "&lt;local&gt;" when local addresses bypass it.
    ''' </summary>
    Public Sub UseProxySettings()
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(InternetSettingsKey)
            ' A direct connection only clears ProxyEnable. Any earlier ProxyServer and
            ' ProxyOverride values stay in place.
            If host.DirectConnection Then
                key.SetValue("ProxyEnable", 0)
            Else
                key.SetValue("ProxyEnable", 1)
                ' The port follows the address after a colon, so address proxy.local with port
                ' 8080 is stored as proxy.local:8080.
                key.SetValue("ProxyServer", host.ProxyAddress & ":" & host.ProxyPort)
                ' DeleteValue with False does not throw when ProxyOverride is already absent, so
                ' turning the bypass off works on a fresh key.
                If host.BypassLocal Then key.SetValue("ProxyOverride", "<local>") Else key.DeleteValue("ProxyOverride", False)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Only ProxyEnable changes here. The server and override values are left as they were.
    ''' </summary>
    Public Sub TurnProxyOff()
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(InternetSettingsKey)
            key.SetValue("ProxyEnable", 0)
        End Using
    End Sub

End Class
