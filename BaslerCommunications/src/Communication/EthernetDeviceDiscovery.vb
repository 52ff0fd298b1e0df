Imports System.Net
Imports System.Net.Sockets

Namespace Global.Basler.Communication

    ''' <summary>
    ''' Sends a UDP datagram to a multicast group and collects the datagrams that come back to the
    ''' sending socket until the time is up. The group and port the callers name can be replaced by
    ''' TargetAddress and TargetPort (from IXSATRO_DISCOVERY_ADDRESS and IXSATRO_DISCOVERY_PORT),
    ''' so that a run on one machine talks to a device stand-in on 127.0.0.1.
    ''' </summary>
    Public Class EthernetDeviceDiscovery

        Public Const ADDRESS_VARIABLE As String = "IXSATRO_DISCOVERY_ADDRESS"
        Public Const PORT_VARIABLE As String = "IXSATRO_DISCOVERY_PORT"
        Public Const DEFAULT_TIMEOUT_MS As Integer = 5000
        Public Const DEFAULT_TTL As Integer = 50

        ''' <summary>Where every datagram goes instead of the caller's address; Nothing keeps it.</summary>
        Public Shared Property TargetAddress() As IPAddress = ReadAddressSetting()

        ''' <summary>The port every datagram goes to instead of the caller's; 0 keeps it.</summary>
        Public Shared Property TargetPort() As Integer = ReadPortSetting()

        ''' <summary>
        ''' Multicasts the discovery message and returns the devices that answered, each once per
        ''' address and port. In test mode every raw reply is also reported for testing.
        ''' </summary>
        Public Shared Function EthernetDiscovery(ByVal groupAddress As IPAddress, ByVal port As Integer, ByVal message As String,
                                                 ByVal timeoutSec As Integer, ByVal ttl As Integer, ByVal isTestMode As Boolean) As EthernetDiscoveryResponseInfo()
            Dim devices As New List(Of EthernetDiscoveryResponseInfo)
            For Each reply As Byte() In Multicast(groupAddress, port, Text.Encoding.ASCII.GetBytes(message), timeoutSec * 1000, ttl)
                If isTestMode Then
                    Global.Basler.Communications.CommUtils.AddEventForTesting("Discovery reply: " & Text.Encoding.ASCII.GetString(reply))
                End If
                Dim info As EthernetDiscoveryResponseInfo = EthernetDiscoveryResponseInfo.Parse(reply)
                If info IsNot Nothing AndAlso Not devices.Exists(Function(d) d.IpAddress = info.IpAddress AndAlso d.Port = info.Port) Then
                    devices.Add(info)
                End If
            Next
            Return devices.ToArray()
        End Function

        ''' <summary>
        ''' Sends message once and returns every datagram (Byte()) received within timeoutMs.
        ''' </summary>
        Public Shared Function Multicast(ByVal address As IPAddress, ByVal port As Integer, ByVal message() As Byte,
                                         Optional ByVal timeoutMs As Integer = DEFAULT_TIMEOUT_MS,
                                         Optional ByVal ttl As Integer = DEFAULT_TTL) As ArrayList
            Dim replies As New ArrayList
            Dim target As New IPEndPoint(If(TargetAddress, address), If(TargetPort > 0, TargetPort, port))
            Using client As New UdpClient(New IPEndPoint(IPAddress.Any, 0))
                Try
                    If IsMulticast(target.Address) Then
                        client.Ttl = CShort(ttl)
                        client.Client.SetSocketOption(SocketOptionLevel.IP, SocketOptionName.MulticastTimeToLive, ttl)
                    End If
                    client.Send(message, message.Length, target)

                    Dim deadline As DateTime = DateTime.Now.AddMilliseconds(timeoutMs)
                    Do
                        Dim remaining As Integer = CInt((deadline - DateTime.Now).TotalMilliseconds)
                        If remaining <= 0 Then Exit Do
                        client.Client.ReceiveTimeout = remaining
                        Dim sender As New IPEndPoint(IPAddress.Any, 0)
                        Try
                            replies.Add(client.Receive(sender))
                        Catch ex As SocketException When ex.SocketErrorCode = SocketError.TimedOut OrElse ex.SocketErrorCode = SocketError.WouldBlock
                            Exit Do
                        End Try
                    Loop
                Catch ex As SocketException
                    Global.Basler.Communications.CommUtils.AddExceptionToEventLog(ex, True)
                End Try
            End Using
            Return replies
        End Function

        Private Shared Function IsMulticast(ByVal address As IPAddress) As Boolean
            Dim first As Byte = address.GetAddressBytes()(0)
            Return address.AddressFamily = AddressFamily.InterNetwork AndAlso first >= 224 AndAlso first <= 239
        End Function

        Private Shared Function ReadAddressSetting() As IPAddress
            Dim value As String = Environment.GetEnvironmentVariable(ADDRESS_VARIABLE)
            Dim address As IPAddress = Nothing
            If Not String.IsNullOrWhiteSpace(value) AndAlso IPAddress.TryParse(value.Trim(), address) Then Return address
            Return Nothing
        End Function

        Private Shared Function ReadPortSetting() As Integer
            Dim port As Integer = 0
            Integer.TryParse(Environment.GetEnvironmentVariable(PORT_VARIABLE), port)
            Return port
        End Function

    End Class

End Namespace
