Namespace Global.Basler.Communication

    ''' <summary>
    ''' One device's answer to the discovery multicast. The reply is the ASCII cookie
    ''' "BASLER_DEVICE_REPLY" followed by lines "Name=Value" (CR LF or LF), one per property below;
    ''' a name not listed is ignored and a property not sent stays empty.
    ''' </summary>
    Public Class EthernetDiscoveryResponseInfo

        Public Const REPLY_COOKIE As String = "BASLER_DEVICE_REPLY"

        Public Property SerialNumber() As String = String.Empty
        Public Property MacAddress() As String = String.Empty
        Public Property IpAddress() As String = String.Empty
        Public Property Port() As String = String.Empty
        Public Property IDName() As String = String.Empty
        Public Property AppVer() As String = String.Empty
        Public Property BootVer() As String = String.Empty
        Public Property ModelNum() As String = String.Empty
        Public Property StyleNum() As String = String.Empty
        ''' <summary>Contains "DHCP" when the device takes its address from DHCP.</summary>
        Public Property NetworkOptions() As String = String.Empty
        Public Property Gateway() As String = String.Empty
        Public Property Subnet() As String = String.Empty
        Public Property DeviceSpecial() As String = String.Empty
        ''' <summary>"True" when the device accepts the configure request.</summary>
        Public Property CanConfigure() As String = String.Empty

        ''' <summary>
        ''' Reads a reply datagram. Nothing when it does not start with the reply cookie.
        ''' </summary>
        Public Shared Function Parse(ByVal reply() As Byte) As EthernetDiscoveryResponseInfo
            Dim text As String = System.Text.Encoding.ASCII.GetString(reply)
            If Not text.StartsWith(REPLY_COOKIE, StringComparison.Ordinal) Then Return Nothing

            Dim info As New EthernetDiscoveryResponseInfo()
            For Each line As String In text.Substring(REPLY_COOKIE.Length).Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                Dim separator As Integer = line.IndexOf("="c)
                If separator <= 0 Then Continue For
                Dim member As Reflection.PropertyInfo = GetType(EthernetDiscoveryResponseInfo).GetProperty(line.Substring(0, separator).Trim())
                If member IsNot Nothing Then member.SetValue(info, line.Substring(separator + 1).Trim(), Nothing)
            Next
            Return info
        End Function

    End Class

End Namespace
