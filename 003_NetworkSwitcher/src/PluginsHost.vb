' Implements IHost with plain auto-implemented proxy settings: values are stored as set, with no
' checks or side effects.
Imports NetworkSwitcher.Interfaces

Public Class PluginsHost
    Implements IHost

    Public Property DirectConnection() As Boolean Implements Interfaces.IHost.DirectConnection
    Public Property ProxyAddress() As String Implements Interfaces.IHost.ProxyAddress
    Public Property ProxyPort() As Integer Implements Interfaces.IHost.ProxyPort
    Public Property BypassLocal() As Boolean Implements Interfaces.IHost.BypassLocal

End Class
