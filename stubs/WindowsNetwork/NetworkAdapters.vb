' Stand-in for this machine's network adapters, as Windows keeps their TCP/IP settings:
' one registry key an adapter, under HKLM\SYSTEM\CurrentControlSet\Services\Tcpip\Parameters\Interfaces,
' named by its SettingID. Beside Windows' values a key holds the stand-in's own Name (the
' connection's name) and Enabled (1 or 0). The machine's real interfaces are never changed.

Friend Module NetworkAdapters

    Friend Const InterfacesKey As String = "SYSTEM\CurrentControlSet\Services\Tcpip\Parameters\Interfaces"

    ''' <summary>
    ''' The SettingIDs of all adapters. With none yet, one is made for each network interface of
    ''' this machine, enabled, with DHCP.
    ''' </summary>
    Friend Function SettingIDs() As String()
        Using interfaces As RegistryKey = Registry.LocalMachine.CreateSubKey(InterfacesKey)
            If interfaces.SubKeyCount = 0 Then
                For Each nic As System.Net.NetworkInformation.NetworkInterface In _
                    System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                    Using adapter As RegistryKey = interfaces.CreateSubKey(Guid.NewGuid.ToString("B").ToUpper)
                        adapter.SetValue("Name", nic.Name)
                        adapter.SetValue("Enabled", 1)
                        adapter.SetValue("EnableDHCP", 1)
                    End Using
                Next
            End If
            Return interfaces.GetSubKeyNames()
        End Using
    End Function

    ''' <summary>
    ''' Opens one adapter's key.
    ''' </summary>
    Friend Function OpenAdapter(ByVal settingID As String, Optional ByVal writable As Boolean = False) As RegistryKey
        Return Registry.LocalMachine.OpenSubKey(InterfacesKey & "\" & settingID, writable)
    End Function

    ''' <summary>
    ''' Reads one value of an adapter.
    ''' </summary>
    Friend Function ReadValue(ByVal settingID As String, ByVal name As String) As Object
        Using adapter As RegistryKey = OpenAdapter(settingID)
            Return adapter.GetValue(name)
        End Using
    End Function

    ''' <summary>
    ''' Writes values of an adapter, given as name and value pairs.
    ''' </summary>
    Friend Sub WriteValues(ByVal settingID As String, ByVal ParamArray namesAndValues() As Object)
        Using adapter As RegistryKey = OpenAdapter(settingID, True)
            For i As Integer = 0 To namesAndValues.Length - 1 Step 2
                adapter.SetValue(CStr(namesAndValues(i)), namesAndValues(i + 1))
            Next
        End Using
    End Sub

End Module
