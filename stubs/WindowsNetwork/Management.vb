' Stand-in for WMI (System.Management), which Mono lacks: it answers the two WQL forms that
' NICMethods sends, over the adapters that NetworkAdapters keeps, and carries out the adapter
' configuration's methods on the adapter's registry values, as Windows does.

Imports System.Text.RegularExpressions

Namespace System.Management

    ''' <summary>
    ''' A WMI object: its properties by name.
    ''' </summary>
    Public Class ManagementBaseObject
        Private ReadOnly properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public Property Item(ByVal propertyName As String) As Object
            Get
                Dim value As Object = Nothing
                properties.TryGetValue(propertyName, value)
                Return value
            End Get
            Set(ByVal value As Object)
                properties(propertyName) = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Win32_NetworkAdapter (DeviceID, NetConnectionID) or Win32_NetworkAdapterConfiguration
    ''' (SettingID) of one adapter; DeviceID is the adapter's SettingID.
    ''' </summary>
    Public Class ManagementObject
        Inherits ManagementBaseObject

        Public Function GetMethodParameters(ByVal methodName As String) As ManagementBaseObject
            Return New ManagementBaseObject
        End Function

        ''' <summary>
        ''' Runs a method of the configuration; answers WMI's return value, 0 for success.
        ''' </summary>
        Public Function InvokeMethod(ByVal methodName As String, ByVal args() As Object) As Object
            Return Invoke(methodName, New ManagementBaseObject)
        End Function

        Public Function InvokeMethod(ByVal methodName As String, ByVal inParameters As ManagementBaseObject, ByVal options As Object) As ManagementBaseObject
            Dim outParameters As New ManagementBaseObject
            outParameters("ReturnValue") = Invoke(methodName, inParameters)
            Return outParameters
        End Function

        Private Function Invoke(ByVal methodName As String, ByVal p As ManagementBaseObject) As UInteger
            Dim id As String = CStr(Me("SettingID"))
            Select Case methodName
                Case "EnableDHCP"
                    WriteValues(id, "EnableDHCP", 1, "IPAddress", "", "SubnetMask", "")
                Case "EnableStatic"
                    WriteValues(id, "EnableDHCP", 0, "IPAddress", JoinList(p("IPAddress")), "SubnetMask", JoinList(p("SubnetMask")))
                Case "SetGateways"
                    WriteValues(id, "DefaultGateway", JoinList(p("DefaultIPGateway")), "DefaultGatewayMetric", JoinList(p("GatewayCostMetric")))
                Case "SetDNSServerSearchOrder"
                    WriteValues(id, "NameServer", JoinList(p("DNSServerSearchOrder")))
                Case Else
                    ' WMI's answer for a method that the class does not have.
                    Return 1
            End Select
            Return 0
        End Function

        ''' <summary>
        ''' A list of addresses as the registry keeps it: its non-empty entries joined by ",".
        ''' </summary>
        Private Shared Function JoinList(ByVal values As Object) As String
            If values Is Nothing Then Return ""
            Return String.Join(",", CType(values, IEnumerable).Cast(Of Object).Where(Function(v) v IsNot Nothing AndAlso v.ToString <> ""))
        End Function
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly queryString As String

        Public Sub New(ByVal queryString As String)
            Me.queryString = queryString
        End Sub

        ''' <summary>
        ''' The adapter whose NetConnectionID is the given name, or the configuration associated
        ''' with an adapter's DeviceID.
        ''' </summary>
        Public Function [Get]() As List(Of ManagementObject)
            Dim result As New List(Of ManagementObject)
            Dim byName As Match = Regex.Match(queryString, "^SELECT \* FROM Win32_NetworkAdapter WHERE NetConnectionID = '((?:[^'\\]|\\.)*)'$")
            Dim associators As Match = Regex.Match(queryString, "^ASSOCIATORS OF \{Win32_NetworkAdapter.DeviceID='([^']*)'\} WHERE AssocClass=Win32_NetworkAdapterSetting$")
            Dim connectionName As String = Regex.Replace(byName.Groups(1).Value, "\\(.)", "$1")
            For Each id As String In SettingIDs()
                Dim found As New ManagementObject
                If byName.Success AndAlso CStr(ReadValue(id, "Name")) = connectionName Then
                    found("DeviceID") = id
                    found("NetConnectionID") = ReadValue(id, "Name")
                    result.Add(found)
                ElseIf associators.Success AndAlso id = associators.Groups(1).Value Then
                    found("SettingID") = id
                    result.Add(found)
                End If
            Next
            Return result
        End Function
    End Class

End Namespace
