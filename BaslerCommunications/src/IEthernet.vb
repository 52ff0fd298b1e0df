' Declares the contract for a network link that can act as client or server. Connect takes a host
' and port, and the two Write overloads send bytes or text, optionally to one connection ID.
' Results come back through events for incoming data, connection changes, status changes and
' errors. EOL and EOLB hold the line ending as text and as bytes, and the two enums give numeric
' codes for status and for errors.
Imports System.Runtime.InteropServices

Public Interface IEthernet

    Event OnDataIn(ByVal e As DataInEventArgs)
    Event OnConnected(ByVal e As ConnectedEventArgs)
    Event OnDisconnected(ByVal e As DisconnectedEventArgs)
    Event OnConnectionStatusChange(ByVal e As ConnectionStatusEventArgs)
    Event OnError(ByVal e As ErrorEventArgs)
    Event EventOccurredForTesting(ByVal message As String)
    Event DisplayWaitMessage(ByVal message As String)

    Property AcceptData() As Boolean
    Property EOL() As String
    Property EOLB() As Byte()
    ReadOnly Property IsWriteAscii() As Boolean
    ReadOnly Property BytesSent() As Integer
    ReadOnly Property Connected() As Boolean
    ReadOnly Property IsServer() As Boolean

    Sub Connect(ByVal host As String, ByVal port As Integer)
    Sub Disconnect()
    Function Write(ByVal data() As Byte, Optional ByVal connectionID As Integer = -1) As Boolean
    Function Write(ByVal data As String, Optional ByVal connectionID As Integer = -1) As Boolean

    ''' <summary>
    ''' After ValidOperation (0), numbering jumps to 25 and each later member counts up by one, so
    ''' AlreadyConnected is 26 and ServerShutDown is 30.
    ''' </summary>
    Enum StatusCode

        ValidOperation       '0

        ' Object recognized events.
        Connected = 25
        AlreadyConnected
        Disconnected
        AlreadyDisconnected
        ServerStarted
        ServerShutDown

    End Enum

    ''' <summary>
    ''' Connected through ServerShutDown reuse StatusCode's values 25 to 30, so casting a StatusCode
    ''' to this enum by number lands on the member of the same name.
    ''' </summary>
    Enum ErrorStatusCode

        ' Operation errors.
        ValidOperation
        WriteError
        ReadError '2

        ' Operation errors object recognized.
        Connected = 25
        AlreadyConnected
        Disconnected
        AlreadyDisconnected
        ServerStarted
        ServerShutDown

        ' Connection errors.
        ConnectionError = 50
        DisconnectionError
        ServerStartError
        ServerShutDownError

        ' Configuration errors.
        InvalidRemotePortChange = 100
        InvalidRemoteHoseChange
        InvalidRemoteHostAddress
        IpDaemonAlreadyListening = 104
        InvalidLocalPortChange = 106
        InvalidLocalHostChange
        InvalidMaxConnectionsChange
        InvalidMaxLineLengthChange = 112
        RemotePortCannotBeZero = 116

        ' ServerColl access errors.
        InvalidConnectionID = 126

        ' Winsock2.h errors.
        InterruptedSystemCall = 10004
        BadFileNumber = 10009
        AccessDenied = 10013
        BadAddress = 10014
        InvalidArgument = 10022
        TooManyOpenFiles = 10024
        OperationWouldBlock = 10035
        OperationNowInProgress = 10036
        OperationAlreadyInProgress = 10037
        SocketOpOnNonSocket = 10038
        DestinationAddrRequired = 10039
        MessageTooLong = 10040
        InvalidProtocolForSocket = 10041
        InvalidProtocolOption = 10042
        ProtocolNotSupported = 10043
        SocketTypeNotSupported = 10044
        OperationNotSupportedOnSocket = 10045
        ProtocolFamilyNotSupported = 10046
        AddrFamilyNotSupportedByProtoFamily = 10047
        AddressAlreadyInUse = 10048
        CannotAssignAddress = 10049
        NetworkDown = 10050
        NetworkUnreachable = 10051
        NetDroppedConnOrReset = 10052
        SoftwareCausedConnAbort = 10053
        ConnResetByPeer = 10054
        NoBufferSpaceAvailable = 10055
        SocketAlreadyConnected = 10056
        SocketNotConnected = 10057
        CannotSendAfterSocketShutdown = 10058
        TooManyReferences = 10059
        ConnectionTimedOut = 10060
        ConnectionRefused = 10061
        TooManySymbolicLinkLevels = 10062
        FileNameTooLong = 10063
        HostDown = 10064
        NoRouteToHost = 10065
        DirectoryNotEmpty = 10066
        TooManyProcesses = 10067
        TooManyUsers = 10068
        DiscQuotaExceeded = 10069
        StaleNfsFileHandle = 10070
        TooManyRemotePathLevels = 10071
        NetworkSubsystemUnavailable = 10091
        WinsockDllVersionOutOfRange = 10092
        WinsockNotYetLoaded = 10093
        ''' <summary>
        ''' The 11001 to 11004 range covers host-name lookup failures.
        ''' </summary>
        HostNotFound = 11001
        NonAuthHostNotFound = 11002
        NonRecoverableErrors = 11003
        ValidNameNoDataRecord = 11004

    End Enum

End Interface
