Imports System
Imports System.Collections
Imports System.Management
Imports System.Windows.Forms
Imports Microsoft.Win32

Module NICMethods
#Region "Shared Methods"

    ''' <summary>
    '''     Gets the Shell32.Folder interface of the Network Connections folder
    ''' </summary>
    ''' <returns>
    '''     the Shell32.Folder interface of the Network Connections folder
    ''' </returns>
    Friend Function GetNetworkConnectionsFolder(ByVal nFolder As String) As Shell32.Folder
        ' Any shell failure shows a message box and then falls through to return Nothing, so
        ' callers get Nothing both on error and when no item has the given name.
        Try
            Dim shellApplication As Shell32.Shell = New Shell32.ShellClass
            Dim networkConnections As Shell32.Folder = _
                shellApplication.NameSpace(3)
            Dim networkconnectionsitems As Shell32.FolderItems = _
                networkConnections.Items
            For Each nFolderItem As Shell32.FolderItem In networkconnectionsitems
                ' The first item whose display name equals nFolder wins, so two items with the
                ' same name can't both be reached.
                If nFolderItem.Name = nFolder Then
                    Return CType(nFolderItem.GetFolder, Shell32.Folder)
                End If
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show( _
                "Getting Network Connections Folder Error: " & vbCrLf & ex.Message, _
                "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    '''     gets a single NIC's FolderItem2 interface
    ''' </summary>
    ''' <param name="nicName"></param>
    ''' <returns></returns>
    Friend Function GetNicFolderItem(ByVal nicName As String) As Shell32.FolderItem2
        Try
            Dim networkConnectionsItems As Shell32.FolderItems = _
                ShellItems.NicFolder.Items
            For Each nFolderItem As Shell32.FolderItem In networkConnectionsItems
                If nFolderItem.Name = nicName Then
                    Return CType(nFolderItem, Shell32.FolderItem2)
                End If
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show( _
                "Getting NIC Folder Error: " & vbCrLf & ex.Message, _
                "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets all network adapters names and puts them into a String array
    ''' </summary>
    ''' <returns>String Array</returns>
    Friend Function GetAllNetworkAdapters() As String()
        Try
            Dim networkConnectionsItems As Shell32.FolderItems = _
                ShellItems.NicFolder.Items
            Dim collection As ArrayList = New ArrayList
            For Each nFolderItem As Shell32.FolderItem In networkConnectionsItems
                collection.Add(nFolderItem.Name)
            Next
            ' With no adapters the bound is -1, which gives an empty array rather than Nothing.
            Dim returnArray(collection.Count - 1) As String
            Dim counter As Integer
            For Each adapter As String In collection
                returnArray(counter) = adapter
                counter += 1
            Next
            Return returnArray
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show( _
               "Getting All Network Adapters Error: " & vbCrLf & ex.Message, _
               "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Nothing here means an error, which callers can tell apart from the empty array returned
        ' for zero adapters.
        Return Nothing
    End Function

    ''' <summary>
    ''' Enables or Disables a Network Adapter (NIC)
    ''' </summary>
    ''' <param name="nicName">Name of the NIC</param>
    ''' <param name="nicMode">Mode of the Network Adapter (Enabled/Disabled)</param>
    ''' <remarks>Enables and Disables NICs</remarks>
    Friend Sub ToggleNic(ByVal nicName As String, ByVal nicMode As ToggleMode)
        Try
            Dim invokeMethod As Shell32.FolderItemVerb = Nothing
            Dim nicItem As Shell32.FolderItem2 = GetNicFolderItem(nicName)
            Dim isDisabled As Boolean
            ' An adapter offers the disable verb while it is enabled and the enable verb while it
            ' is disabled. isDisabled tells that the disable verb is offered; invokeMethod is the
            ' verb offered, which the branches below invoke when it is the one asked for.
            For Each verb As Shell32.FolderItemVerb In nicItem.Verbs
                If verb.Name = Settings.DisableVerb Then
                    isDisabled = True
                    invokeMethod = verb
                ElseIf verb.Name = Settings.EnableVerb Then
                    invokeMethod = verb
                End If
            Next
            If isDisabled Then
                If nicMode = ToggleMode.Disable Then
                    invokeMethod.DoIt()
                    ' This sleep blocks the calling thread, which is the UI thread when called
                    ' from a form.
                    System.Threading.Thread.Sleep(1000)
                End If
            Else
                If nicMode = ToggleMode.Enable Then
                    invokeMethod.DoIt()
                    System.Threading.Thread.Sleep(2000)
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show( _
               "Toggle Network Adapter Error: " & vbCrLf & ex.Message, _
               "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    '''     Escapes a value for use inside a quoted WQL string literal.
    ''' </summary>
    Private Function EscapeWql(ByVal value As String) As String
        ' Nothing passes through unchanged; concatenated into the query it matches an empty
        ' NetConnectionID.
        If value Is Nothing Then Return value
        ' Backslashes must be doubled before quotes are escaped, otherwise the backslash added for
        ' each quote would be doubled too. For example, a\b'c becomes a\\b\'c.
        Return value.Replace("\", "\\").Replace("'", "\'")
    End Function

    ''' <summary>
    '''     Enables DHCP using WMI.
    ''' </summary>
    Friend Function WMIEnableDHCP(ByVal nicName As String) As Boolean
        Try
            Dim searcher As New ManagementObjectSearcher( _
                    "SELECT * FROM Win32_NetworkAdapter WHERE NetConnectionID = '" _
                    & EscapeWql(nicName) & "'")
            For Each queryObject As ManagementObject In searcher.Get()
                ' Reassigning searcher does not disturb the outer loop, which is already
                ' enumerating the collection returned by the first Get().
                searcher = New ManagementObjectSearcher( _
                        "ASSOCIATORS OF {Win32_NetworkAdapter.DeviceID='" _
                        & queryObject.Item("DeviceID").ToString() & _
                        "'} WHERE AssocClass=Win32_NetworkAdapterSetting")
                For Each objMO As ManagementObject In searcher.Get
                    Dim dns As ManagementBaseObject = _
                        objMO.GetMethodParameters("SetDNSServerSearchOrder")
                    ' A Nothing search order clears the fixed DNS servers so that DNS again comes
                    ' from DHCP.
                    dns.Item("DNSServerSearchOrder") = Nothing
                    Dim enabled As Object = objMO.InvokeMethod("EnableDHCP", New Object() {})
                    objMO.InvokeMethod("SetDNSServerSearchOrder", dns, Nothing)
                    ' Only the first configuration of the first matching adapter is changed,
                    ' because the function returns from inside both loops. WMI answers 0 for
                    ' success.
                    Return CInt(enabled) = 0
                Next
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show( _
                    "Enabling DHCP Error (WMI): " & vbCrLf & ex.Message, _
                    "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' No matching adapter, or an error: DHCP was not enabled.
        Return False
    End Function

    ''' <summary>
    '''     Enables Static IP, Gateway, and DNS settings using WMI.
    ''' </summary>
    Friend Sub WMIEnableStatic(ByVal nicName As String, ByVal IpAddresses As String, _
                               ByVal SubnetMask As String, ByVal Gateway As String, _
                               ByVal DnsSearchOrder As String)
        Try
            Dim searcher As New ManagementObjectSearcher( _
                    "SELECT * FROM Win32_NetworkAdapter WHERE NetConnectionID = '" _
                    & EscapeWql(nicName) & "'")
            For Each queryObject As ManagementObject In searcher.Get()
                searcher = New ManagementObjectSearcher( _
                        "ASSOCIATORS OF {Win32_NetworkAdapter.DeviceID='" _
                        & queryObject.Item("DeviceID").ToString() & _
                        "'} WHERE AssocClass=Win32_NetworkAdapterSetting")
                For Each objMO As ManagementObject In searcher.Get
                    Dim gateways As ManagementBaseObject = _
                            objMO.GetMethodParameters("SetGateways")
                    ' A single gateway is set, and GatewayCostMetric must hold one entry per
                    ' gateway.
                    gateways.Item("DefaultIPGateway") = New String() {Gateway}
                    gateways.Item("GatewayCostMetric") = New Integer() {1} 'only EVER up to 1, can never set to 0, wrong methodology
                    Dim ip As ManagementBaseObject = _
                            objMO.GetMethodParameters("EnableStatic")
                    ' The address and the mask each go in as a one-element array and are not
                    ' split, so a call sets one address only.
                    ip.Item("IPAddress") = New String() {IpAddresses}
                    ip.Item("SubnetMask") = New String() {SubnetMask}
                    Dim dns As ManagementBaseObject = _
                            objMO.GetMethodParameters("SetDNSServerSearchOrder")
                    dns.Item("DNSServerSearchOrder") = DnsSearchOrder.Split(","c)
                    ' The address is set first, then the gateways, then DNS. Unlike the DHCP path,
                    ' every matching configuration is changed.
                    objMO.InvokeMethod("EnableStatic", ip, Nothing)
                    objMO.InvokeMethod("SetGateways", gateways, Nothing)
                    objMO.InvokeMethod("SetDNSServerSearchOrder", dns, Nothing)
                Next
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show( _
                    "Enabling Static IP's Error (WMI): " & vbCrLf & ex.Message, _
                    "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    '''     Enables DHCP by modifying the Interfaces key of the registry.
    ''' </summary>
    Friend Sub RegistryEnableDHCP(ByVal nicName As String)
        Try
            ' Writing under HKLM needs an elevated process. If the key is missing, OpenSubKey
            ' returns Nothing and the first SetValue throws, which ends up in the message box.
            ' Without a setting ID the path would name the Interfaces key itself, so that fails too.
            Dim settingID As String = WMIGetNetworkAdapterSettingID(nicName)
            If settingID Is Nothing Then Throw New ArgumentException("No network adapter is named " & nicName & ".")
            Dim regkey As RegistryKey = _
                Registry.LocalMachine.OpenSubKey( _
                "SYSTEM\CurrentControlSet\Services\Tcpip\Parameters\Interfaces\" _
                & settingID, True)
            ' The static values are blanked as empty strings, while EnableDHCP is written as an
            ' Integer, which the registry stores as a DWORD.
            regkey.SetValue("IPAddress", "")
            regkey.SetValue("SubnetMask", "")
            regkey.SetValue("DefaultGateway", "")
            regkey.SetValue("DefaultGatewayMetric", "")
            regkey.SetValue("NameServer", "")
            regkey.SetValue("EnableDHCP", 1)
            regkey.Close()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show( _
                    "Enabling DHCP Error (Registry): " & vbCrLf & ex.Message, _
                    "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    '''     Gets a network adapter's setting ID using WMI.
    ''' </summary>
    ''' <returns>Network Adapter SettingID, otherwise Nothing</returns>
    Friend Function WMIGetNetworkAdapterSettingID(ByVal nicName As String) As String
        ' This returns the SettingID of the first associated configuration. It returns Nothing
        ' both when no adapter matches and on error.
        Try
            Dim searcher As New ManagementObjectSearcher( _
                    "SELECT * FROM Win32_NetworkAdapter WHERE NetConnectionID = '" _
                    & EscapeWql(nicName) & "'")
            For Each queryObject As ManagementObject In searcher.Get()
                searcher = New ManagementObjectSearcher( _
                        "ASSOCIATORS OF {Win32_NetworkAdapter.DeviceID='" _
                        & queryObject.Item("DeviceID").ToString() & _
                        "'} WHERE AssocClass=Win32_NetworkAdapterSetting")
                For Each objMO As ManagementObject In searcher.Get
                    Return CStr(objMO("SettingID"))
                Next
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show( _
                    "Getting SettingID Error (WMI): " & vbCrLf & ex.Message, _
                    "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

#End Region
End Module
