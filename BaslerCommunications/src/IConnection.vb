Imports System.Threading
Imports System.Runtime.InteropServices

Public Interface IConnection
    Inherits IDisposable

    ' common interface for serial, ethernet, modem, and usb drivers
    ' allows the communications interface to be treated the same
    ' regardless of connection method so same code works no matter
    ' what interface is selected.

    Structure TxRxBuffer
        ''' <summary>
        ''' Byte and string forms sit side by side and nothing here keeps them in step, so code that
        ''' reads both must fill both.
        ''' </summary>
        Dim IsAscii As Boolean
        Dim rxBufferB() As Byte
        Dim rxBuffer As String
        Dim txBufferB() As Byte
        Dim txBuffer As String
    End Structure

    ''' <summary>
    ''' Values are distinct bits, so several methods can be Or-ed into one value and tested with
    ''' And; Unknown, being 0, matches no bit.
    ''' </summary>
    Enum ConnectionMethod
        Unknown = 0          'Shouldn't be used for a functioning device, but a needed safeguard.
        Ethernet = 1
        USB = 2
        SerialRS232 = 4
        Modem = 8
        ' The names the callers use for the same methods.
        None = Unknown
        EthernetTCP = Ethernet
        Tcp = Ethernet
        TCPIP = Ethernet
        TCP_IP = Ethernet
        Network = Ethernet
        TcpIpConnect = Ethernet
        cmTcpip = Ethernet
        cmBaslerTcpIp = Ethernet
        Usb_HID = USB
        usb_direct = USB
        USB5 = USB
        UsbConnect = USB
        Serial = SerialRS232
        RS232 = SerialRS232
        DirectSerial = SerialRS232
        COM1 = SerialRS232
        ComPort = SerialRS232
        cmSerial = SerialRS232
        Serial_RJ10 = SerialRS232
        Serial_Fiber = SerialRS232
        USBViaSerial = SerialRS232
        SerialRS232Modem = Modem
        cmModem = Modem
        ' The device directory entry's own default, and a camera link that no class here drives.
        UserDirectory = 16
        CameraLink = 32
        ' Sets of methods.
        Serial_USB_Ethernet = SerialRS232 Or USB Or Ethernet
        Serial_Usb_Ethernet_Ldr = Serial_USB_Ethernet
        ComDefaultComm = Serial_USB_Ethernet
        All = Ethernet Or USB Or SerialRS232 Or Modem
        CONN_ALL = All
    End Enum

    ''' <summary>
    ''' Serial and modem share one category here, while ConnectionMethod keeps them apart.
    ''' </summary>
    Enum ConnectionCategory
        Ethernet
        USB
        SerialOrModem
        DeviceDirectory
        Unknown
        ' The names the callers use for the same categories.
        SerialModem = SerialOrModem
        UserDirectory = DeviceDirectory
    End Enum

    Enum ErrorFlags
        ''' <summary>
        ''' None is 0, the default of an unset ErrorFlags field, so a fresh value reads as no error.
        ''' </summary>
        None
        GeneralException
        TimeOut   'Communication timed out.
        CalcTotalSize
        CreateDataPackets
        TotalSizeMismatch
        DataPacketSizeMismatch
        ResponseHasErrorFlagSet
        ReadFailurePriorTo
        ReadFailure
        WriteFailurePriorTo
        WriteFailure
        CommandHeaderInvalid
        ParseCommandHeader
        ParseKeyValuePairs
        ParseNullData
        InvalidTransactionID
        ExpectingMoreData
        ParseErrorValuePairs
    End Enum

    Property TestBuffer() As TxRxBuffer
    Property HighLevelResetRequested() As Boolean
    Property ImplementFraming() As Boolean

    ReadOnly Property IsOpen() As Boolean
    ReadOnly Property Metrics() As CommMetrics
    ReadOnly Property ConnMethod() As ConnectionMethod
    ReadOnly Property FramingEvents() As IProtocolFramingEvents

    ' Read data into a byte array.
    Function Read(ByRef data() As Byte, ByVal offset As Integer, ByVal size As Integer) As Integer

    ' Send data from a byte array.
    Function Write(ByRef data() As Byte, ByVal offset As Integer, ByVal size As Integer) As Integer

    'Initializes the connection object and any framing events.
    'This must be called before the Connect method.
    Sub Initialize(ByVal metrics As CommMetrics, Optional ByVal implementFraming As Boolean = True)
    Sub Destroy()
    Sub Connect()
    Sub Disconnect()

    Sub FinalPacketSent()
    Sub FinalPacketReceived()
    Sub FinalPacketNotReceived()

    ' Resets a USB device.
    Sub ResetDevice()

    ' These Events are declared in the IConnection interface so they will
    ' be exposed in the classes that implement it.
    Event OnConnected(ByVal e As ConnectedEventArgs)
    Event OnDisconnected(ByVal e As DisconnectedEventArgs)
    Event OnError(ByVal e As ErrorEventArgs)
    Event EventOccurredForTesting(ByVal message As String)
    Event StartConnectionTimer()

    Property ShowLLEvents() As Boolean

End Interface
