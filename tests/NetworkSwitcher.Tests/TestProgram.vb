Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32
Imports XmlReaderWriter

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Sets the program up as its user finds it: settings.xml and profiles.xml beside it, two network
''' adapters in the registry that the stand-ins read, and the module's lists empty as at a start.
''' </summary>
Friend Module TestProgram

    Friend Const Lan As String = "Local Area Connection"
    Friend Const Wlan As String = "Wireless Network Connection"
    Friend Const InterfacesKey As String = "SYSTEM\CurrentControlSet\Services\Tcpip\Parameters\Interfaces"

    ''' <summary>
    ''' No profiles, the folder and verb settings unless told otherwise, both adapters enabled with
    ''' DHCP.
    ''' </summary>
    Friend Sub Reset(Optional ByVal withSettings As Boolean = True)
        File.Delete(Path.Combine(Application.StartupPath, "settings.xml"))
        File.Delete(Path.Combine(Application.StartupPath, "profiles.xml"))
        Registry.LocalMachine.DeleteSubKeyTree(InterfacesKey, False)
        For Each name As String In {Lan, Wlan}
            Using adapter As RegistryKey = Registry.LocalMachine.CreateSubKey(InterfacesKey & "\{" & name & "}")
                adapter.SetValue("Name", name)
                adapter.SetValue("Enabled", 1)
                adapter.SetValue("EnableDHCP", 1)
            End Using
        Next
        If withSettings Then SaveKeys("settings", "Global", "NICFolder", "Network Connections", "EnableVerb", "Enable", "DisableVerb", "Disable")
        ClearLists()
    End Sub

    ''' <summary>
    ''' Empties what Main fills, so that it can start again in this process.
    ''' </summary>
    Friend Sub ClearLists()
        listProfiles.Clear()
        Plugins.Clear()
        dicMethods.Clear()
    End Sub

    Private Function OpenFile(ByVal file As String) As XMLParser
        Return New XMLParser(Application.StartupPath, file, If(file = "settings", "Settings", "Profiles"))
    End Function

    ''' <summary>
    ''' Writes keys, given as name and value pairs, into a section of settings.xml or profiles.xml.
    ''' </summary>
    Friend Sub SaveKeys(ByVal file As String, ByVal section As String, ByVal ParamArray namesAndValues() As String)
        Dim xml As XMLParser = OpenFile(file)
        For i As Integer = 0 To namesAndValues.Length - 1 Step 2
            xml.SaveSettingStr(section, namesAndValues(i), namesAndValues(i + 1))
        Next
    End Sub

    Friend Function ReadKey(ByVal file As String, ByVal section As String, ByVal key As String) As String
        Return OpenFile(file).GetSettingStr(section, key)
    End Function

    ''' <summary>
    ''' A profile whose first connection is the LAN adapter: disabled, with DHCP, or with the given
    ''' static address in 192.168.50.0/24.
    ''' </summary>
    Friend Sub SaveProfile(ByVal name As String, ByVal enable As Boolean, Optional ByVal ip As String = Nothing)
        SaveKeys("profiles", name, "NIC1Enable", enable.ToString, "NIC1Name", Lan, "NIC1DHCP", (enable And ip Is Nothing).ToString)
        If ip IsNot Nothing Then SaveKeys("profiles", name, "NIC1IP", ip, "NIC1Subnet", "255.255.255.0", "NIC1Gateway", "192.168.50.1", "NIC1DNS1", "192.168.50.2")
    End Sub

    ''' <summary>
    ''' A value of an adapter's registry key.
    ''' </summary>
    Friend Function Adapter(ByVal name As String, ByVal value As String) As Object
        Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(InterfacesKey & "\{" & name & "}")
            Return key.GetValue(value)
        End Using
    End Function

    ''' <summary>
    ''' The program's window, as Main made it.
    ''' </summary>
    Friend Function Manager() As FormProfilesManager
        Dim field As FieldInfo = GetType(FormProfilesManager).Assembly.GetType("NetworkSwitcher.ModuleMain").GetField("frmMain", BindingFlags.NonPublic Or BindingFlags.Static)
        Return CType(field.GetValue(Nothing), FormProfilesManager)
    End Function

    ''' <summary>
    ''' Picks a profile in the window and activates it.
    ''' </summary>
    Friend Sub Activate(ByVal window As FormProfilesManager, ByVal profile As String)
        window.cbxProfiles.SelectedItem = profile
        window.btnActivateProfile.PerformClick()
    End Sub

End Module

''' <summary>
''' Works the program's windows from timers while code that shows them runs, as a user would: each
''' step waits until a window of its type is the topmost. Message boxes are answered with Answer and
''' their texts kept in Messages. A timer does not tick again while its own Tick runs, so each tick
''' starts the next timer before it acts, and modal dialogs that a step opens are worked too.
''' </summary>
Friend Class Script
    Private ReadOnly steps As New Queue(Of Tuple(Of Type, Action(Of Form)))
    Private current As Timer
    Private ticks As Integer
    Private failure As Exception
    Friend ReadOnly Messages As New List(Of String)
    Friend Answer As DialogResult = DialogResult.OK

    ''' <summary>
    ''' A step on the topmost window, once it is of type T.
    ''' </summary>
    Friend Function [On](Of T As Form)(ByVal act As Action(Of T)) As Script
        steps.Enqueue(Tuple.Create(GetType(T), New Action(Of Form)(Sub(f) act(CType(f, T)))))
        Return Me
    End Function

    ''' <summary>
    ''' A step on the program's window, shown or hidden, once no dialog is open.
    ''' </summary>
    Friend Function OnManager(ByVal act As Action(Of FormProfilesManager)) As Script
        steps.Enqueue(Tuple.Create(Of Type, Action(Of Form))(Nothing, Sub(f) act(Manager())))
        Return Me
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        CType(sender, Timer).Stop()
        StartTimer()
        ticks += 1
        Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        For Each box As Form In open.Where(Function(f) f.GetType.Name = "MessageBoxForm" AndAlso f.DialogResult = DialogResult.None)
            Messages.Add(CStr(box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
            box.DialogResult = Answer
        Next
        If ticks > 400 AndAlso failure Is Nothing Then Fail(New TimeoutException(steps.Count & " steps not done"))
        ' A step acts on the topmost window only; one on the program's window waits until no
        ' dialog is open over it.
        Dim topmost As Form = open.LastOrDefault(Function(f) f.Visible)
        If steps.Count = 0 OrElse (topmost IsNot Nothing AndAlso topmost.GetType.Name = "MessageBoxForm") Then Return
        Dim wanted As Type = steps.Peek.Item1
        If wanted Is Nothing Then
            If open.Any(Function(f) f.Visible AndAlso TypeOf f IsNot FormProfilesManager) Then Return
        ElseIf Not wanted.IsInstanceOfType(topmost) Then
            Return
        End If
        Dim form As Form = topmost
        Try
            steps.Dequeue().Item2.Invoke(form)
        Catch ex As Exception
            Fail(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the first failure and ends the program, so that the test does not wait for ever.
    ''' </summary>
    Private Sub Fail(ByVal ex As Exception)
        If failure Is Nothing Then failure = ex
        steps.Clear()
        If Manager() IsNot Nothing Then Manager().mnuExit.PerformClick() Else Application.Exit()
    End Sub

    Private Sub StartTimer()
        current = New Timer With {.Interval = 50}
        AddHandler current.Tick, AddressOf Tick
        current.Start()
    End Sub

    ''' <summary>
    ''' Runs code that shows windows, with the steps working them; fails unless all steps are done.
    ''' </summary>
    Friend Sub Run(ByVal code As Action)
        StartTimer()
        Try
            code()
        Finally
            current.Stop()
        End Try
        If failure IsNot Nothing Then Throw New Exception("A step failed: " & failure.Message, failure)
        Assert.Empty(steps)
    End Sub

    ''' <summary>
    ''' Starts the program with Main; after the steps, it is left through the tray menu's Exit.
    ''' </summary>
    Friend Sub RunMain()
        OnManager(Sub(m) m.mnuExit.PerformClick())
        Run(AddressOf ModuleMain.Main)
    End Sub
End Class
