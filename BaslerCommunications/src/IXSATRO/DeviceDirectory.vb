Namespace Global.Basler.IXSATRO.Communications

    ''' <summary>
    ''' One device of the device directory: where it is (address and port, COM port, modem,
    ''' USB, gateway), how to connect to it by default and what to do after connecting. Saved
    ''' with the user's settings, so every member is a plain read/write property.
    ''' </summary>
    <Serializable()>
    Public Class DeviceDirectory

        Public Property Description() As String
        Public Property Model() As String
        Public Property SerialNumber() As String
        Public Property SubStation() As String
        Public Property MacAddress() As String

        Public Property IPAddress() As String
        Public Property IPPort() As String
        Public Property ComPort() As String
        Public Property PhoneNumber() As String
        Public Property ModemComPort() As String
        Public Property ModemInitializationString() As String
        ''' <summary>The serial profiles to try, in order; empty for the port's defaults.</summary>
        Public Property SerialPortParameters() As New List(Of SerialPortSettings)
        ''' <summary>
        ''' Set by the connection when a USB connect finds no device ("USBNoDevicePresent"),
        ''' so the caller can leave its failure message out.
        ''' </summary>
        Public Property USBDeviceName() As String

        Public Property GatewayActive() As Boolean
        Public Property GatewayIPAddress() As String
        Public Property GatewayIPPort() As String

        Public Property DefaultConnectMethod() As IConnection.ConnectionMethod = IConnection.ConnectionMethod.Tcp
        Public Property HasAdvancedConnectProp() As Boolean
        Public Property AutoReconnectEnable() As Boolean
        Public Property AutoReconnectDelay() As Integer
        Public Property AutoReconnectMaxAttempts() As Integer
        Public Property DownloadAfterReconnect() As Boolean
        Public Property DownloadAfterInitConnect() As Boolean

        ''' <summary>The name some callers write the modem's COM port under.</summary>
        <Xml.Serialization.XmlIgnore()>
        Public Property ModemConnectionComPort() As String
            Get
                Return ModemComPort
            End Get
            Set(ByVal value As String)
                ModemComPort = value
            End Set
        End Property

    End Class

End Namespace
