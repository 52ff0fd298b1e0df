Imports System.IO.Ports

Namespace Global.Basler.IXSATRO.Communications

    ''' <summary>
    ''' One set of serial port parameters a connection tries. BaudRate holds the rate itself;
    ''' NotSet and AutoDetect let the connection choose.
    ''' </summary>
    Public Class SerialPortSettings

        Public Enum BaudRates
            NotSet = 0
            AutoDetect = -1
            ''' <summary>Marks the end of the list; no port runs at it.</summary>
            Max = Integer.MaxValue
            BaudRate1200 = 1200
            BaudRate2400 = 2400
            BaudRate4800 = 4800
            BaudRate9600 = 9600
            BaudRate14400 = 14400
            BaudRate19200 = 19200
            BaudRate28800 = 28800
            BaudRate38400 = 38400
            BaudRate57600 = 57600
            BaudRate115200 = 115200
            ' The names the callers use for the same values.
            Baudnotset = NotSet
            Baud_9600 = BaudRate9600
            Rate9600 = BaudRate9600
            _9600 = BaudRate9600
            Baud_115200 = BaudRate115200
            Rate115k = BaudRate115200
            _115200 = BaudRate115200
        End Enum

        Public Enum DataBitSettings
            Seven = 7
            Eight = 8
            _8 = Eight
            eight_data_bits = Eight
        End Enum

        Public Property BaudRate() As BaudRates = BaudRates.NotSet
        Public Property DataBits() As DataBitSettings = DataBitSettings.Eight
        Public Property Parity() As Parity = Parity.None
        Public Property StopBits() As StopBits = StopBits.One
        Public Property FlowControlEnabled() As Boolean

    End Class

    ''' <summary>
    ''' How a plug-in's device connects: the TCP port, the serial profiles to try, and the
    ''' connection options its dialogs offer.
    ''' </summary>
    Public Class CommSettings

        Public Sub New()
        End Sub

        ''' <summary>A copy of other whose profile lists can be changed without changing other's.</summary>
        Public Sub New(ByVal other As CommSettings)
            Me.New()
            For Each p As Reflection.PropertyInfo In GetType(CommSettings).GetProperties()
                p.SetValue(Me, p.GetValue(other, Nothing), Nothing)
            Next
            SerialPortParameters = New List(Of SerialPortSettings)(other.SerialPortParameters)
            ModemParameters = New List(Of SerialPortSettings)(other.ModemParameters)
        End Sub

        Public Property ConnIPPort() As String = "2102"
        Public Property GatewayIPPort() As String = String.Empty
        Public Property SupportsPhysicalRS232() As Boolean
        Public Property IsUsbViaSerial() As Boolean
        Public Property AutoReconnectEnable() As Boolean
        Public Property DownloadAfterInitConnect() As Boolean
        Public Property DownloadAfterReconnect() As Boolean
        Public Property HasAdvancedConnectProp() As Boolean
        Public Property InitConnectOptionEdit() As Boolean
        Public Property ShowSerialPortProperties() As Boolean
        Public Property UseSpecialModemHandling() As Boolean
        Public Property SerialPortParameters() As New List(Of SerialPortSettings)
        Public Property ModemParameters() As New List(Of SerialPortSettings)

    End Class

End Namespace
