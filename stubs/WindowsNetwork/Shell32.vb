' Stand-in for the Windows shell's COM interop (Shell32), only for the Network Connections folder:
' NameSpace(3) is the Control Panel, whose item "Network Connections" lists the adapters that
' NetworkAdapters keeps. An adapter offers "Disable" while it is enabled and "Enable" while it is
' disabled, and DoIt switches it.

Namespace Shell32

    Public Interface Shell
        Function [NameSpace](ByVal vDir As Object) As Folder
    End Interface

    Public Class ShellClass
        Implements Shell

        ''' <summary>
        ''' The Control Panel (3); no other folder is known.
        ''' </summary>
        Public Function [NameSpace](ByVal vDir As Object) As Folder Implements Shell.NameSpace
            If CInt(vDir) <> 3 Then Return Nothing
            Dim networkConnections As New Folder(Function() SettingIDs().Select(Function(id) New FolderItem2(id)))
            Return New Folder(Function() {New FolderItem("Network Connections", networkConnections)})
        End Function
    End Class

    Public Class Folder
        Private ReadOnly listItems As Func(Of IEnumerable(Of FolderItem))

        Friend Sub New(ByVal listItems As Func(Of IEnumerable(Of FolderItem)))
            Me.listItems = listItems
        End Sub

        ''' <summary>
        ''' The folder's items as they are now.
        ''' </summary>
        Public Function Items() As FolderItems
            Dim result As New FolderItems
            result.AddRange(listItems())
            Return result
        End Function
    End Class

    Public Class FolderItems
        Inherits List(Of FolderItem)
    End Class

    Public Class FolderItem
        Private ReadOnly itemName As String
        Private ReadOnly itemFolder As Folder

        Friend Sub New(ByVal name As String, ByVal folder As Folder)
            itemName = name
            itemFolder = folder
        End Sub

        Public Overridable ReadOnly Property Name() As String
            Get
                Return itemName
            End Get
        End Property

        Public Function GetFolder() As Object
            Return itemFolder
        End Function
    End Class

    ''' <summary>
    ''' One network adapter of the Network Connections folder.
    ''' </summary>
    Public Class FolderItem2
        Inherits FolderItem
        Private ReadOnly settingID As String

        Friend Sub New(ByVal settingID As String)
            MyBase.New(Nothing, Nothing)
            Me.settingID = settingID
        End Sub

        Public Overrides ReadOnly Property Name() As String
            Get
                Return CStr(ReadValue(settingID, "Name"))
            End Get
        End Property

        Public Function Verbs() As List(Of FolderItemVerb)
            Dim enabled As Boolean = CInt(ReadValue(settingID, "Enabled")) = 1
            Return New List(Of FolderItemVerb) From {New FolderItemVerb(settingID, Not enabled)}
        End Function
    End Class

    Public Class FolderItemVerb
        Private ReadOnly settingID As String
        Private ReadOnly enable As Boolean

        Friend Sub New(ByVal settingID As String, ByVal enable As Boolean)
            Me.settingID = settingID
            Me.enable = enable
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return If(enable, "Enable", "Disable")
            End Get
        End Property

        Public Sub DoIt()
            WriteValues(settingID, "Enabled", If(enable, 1, 0))
        End Sub
    End Class

End Namespace
