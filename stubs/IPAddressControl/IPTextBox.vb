' Stand-in for IPAddressControl.IPTextBox, an IP address box from a control library that no
' package registry serves: a plain TextBox that holds one IPv4 address.

''' <summary>
''' A text box for one IPv4 address. Text fills it; ToString reads the address back.
''' </summary>
Public Class IPTextBox
    Inherits System.Windows.Forms.TextBox

    ''' <summary>
    ''' The IPv4 address typed in the box, or "0.0.0.0" when it is empty or holds no address.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim address As System.Net.IPAddress = Nothing
        Dim typed As String = Text.Trim
        If typed.Split("."c).Length = 4 AndAlso System.Net.IPAddress.TryParse(typed, address) _
            AndAlso address.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
            Return address.ToString
        End If
        Return "0.0.0.0"
    End Function

End Class
