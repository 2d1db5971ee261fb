Imports NetworkSwitcher.Interfaces

''' <summary>
''' A plugin whose full name, NetworkSwitcher.Tests.DeepPlugin, has two namespaces: PluginTests puts
''' a copy of this assembly into the plugins folder. Its action Run notes in the application domain
''' that it ran, which any copy of the assembly shares.
''' </summary>
Public Class DeepPlugin
    Implements IPlugin

    Public Sub Initialize(ByVal Host As IHost) Implements IPlugin.Initialize
    End Sub

    Public ReadOnly Property PluginName() As String Implements IPlugin.PluginName
        Get
            Return "Deep Plugin"
        End Get
    End Property

    Public ReadOnly Property PluginVersion() As String Implements IPlugin.PluginVersion
        Get
            Return "1.0"
        End Get
    End Property

    Public ReadOnly Property PluginAuthor() As String Implements IPlugin.PluginAuthor
        Get
            Return "Network Switcher tests"
        End Get
    End Property

    Public ReadOnly Property PluginDescription() As String Implements IPlugin.PluginDescription
        Get
            Return "Notes that its action ran."
        End Get
    End Property

    Public Function GetMethods() As PluginDelegate() Implements IPlugin.GetMethods
        Return New PluginDelegate() {AddressOf Run}
    End Function

    Public Sub Run()
        AppDomain.CurrentDomain.SetData("DeepPlugin.Run", True)
    End Sub

End Class
