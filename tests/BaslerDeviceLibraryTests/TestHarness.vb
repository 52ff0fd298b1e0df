' Starts a device simulator on the loopback address with a fixed set of keys, a logon and a file
' key, describes it as a DeviceDirectory, and opens a BaseCommunications link to it with a
' TestProtocol on top. TestProtocol takes its error table from the simulator's device, can report
' a set number of edit replies as SAVING IN PROGRESS, and answers a logon prompt by editing the
' login key with LogonText. TestConnector wraps a communications object and a protocol as a
' BaseConnectionHandler. It sends the read, edit and file calls of ISimpleConnectMethods straight
' to the protocol and raises the base handler's connect and destroy events again as its interface
' events. The simulator must be started before DeviceFor or OpenLink is called, since both read
' the port its server bound.
Imports System.Globalization
Imports System.Net
Imports System.Threading

' The tests open forms (wait dialogs, the connection dialog); WinForms on Mono takes them one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The device stand-in on 127.0.0.1 and a device link built from the library's own classes
''' (BaseCommunications carrying the application's Comm, a BaseBEProtocol over it), as the main
''' library's connection handler builds them.
''' </summary>
Friend Module TestHarness

    ''' <summary>
    ''' Every simulator started here gets these keys, this logon and this file key. PromptForLogOn
    ''' edits LOGIN_KEY, so the login key name given to the simulator and the key the protocol
    ''' writes stay the same string.
    ''' </summary>
    Public Const LOGIN_KEY As String = "1000"
    Public Const SAVE_KEY As String = "1001"
    Public Const PORT_ACCESS_KEY As String = "1003"
    Public Const FILE_KEY As String = "43605"
    Public Const LOGIN As String = "OPER|abc"
    Public Const MODEL As String = "PCS-250"

    ''' <summary>
    ''' Sets the invariant culture on the calling thread, so number and text formatting done on this
    ''' thread does not depend on the machine's culture. "--port 0" lets the system pick a free
    ''' port, which DeviceFor reads back from sim.Server.Port.
    ''' </summary>
    Public Function StartSimulator(ByVal ParamArray extra() As String) As Simulator
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Dim args As New List(Of String) From {"--quiet", "--model", MODEL, "--port", "0", "--discovery-port", "-1",
                                              "--key", "Login=" & LOGIN_KEY, "--key", "Save=" & SAVE_KEY, "--key", "PortAccess=" & PORT_ACCESS_KEY,
                                              "--login", LOGIN & "=2", "--file-key", FILE_KEY, "--max-packet", "512"}
        ' The caller's extra arguments come after the defaults. PackageTests, for example, adds a
        ' second --login and --file-key this way.
        args.AddRange(extra)
        Dim sim As Simulator = Simulator.Start(args.ToArray())
        ' No plug-in is activated here, so the stand-in answers its model to the library's connectors.
        sim.Device.AnswersModelName = True
        Return sim
    End Function

    ''' <summary>
    ''' Describes the running simulator as an Ethernet device on the loopback address, at the port
    ''' its server actually bound rather than a fixed one.
    ''' </summary>
    Public Function DeviceFor(ByVal sim As Simulator) As DeviceDirectory
        Return New DeviceDirectory With {.Description = "Stand-in", .Model = MODEL, .IPAddress = IPAddress.Loopback.ToString(),
                                         .IPPort = sim.Server.Port.ToString(), .DefaultConnectMethod = IConnection.ConnectionMethod.Ethernet}
    End Function

    ''' <summary>Opens the link the way BaseConnectionHandler does (Initialize, then ConnectDevice).</summary>
    Public Function OpenLink(ByVal sim As Simulator, ByRef proto As TestProtocol) As BaseCommunications
        ' 512 is the same figure the simulator gets as --max-packet. The protocol is handed back
        ' through the ByRef parameter, so the caller holds both ends of the link.
        Dim comm As New BaseCommunications(512)
        comm.Initialize(IConnection.ConnectionMethod.Ethernet, DeviceFor(sim))
        comm.Connect()
        proto = New TestProtocol(sim)
        proto.Initialize(comm)
        Return comm
    End Function

    ''' <summary>
    ''' Wraps the pairs in request parameters with a 5000 wait. The description names the request,
    ''' for example "Read", "Edit" or "Logon".
    ''' </summary>
    Public Function Args(ByVal description As String, ByVal ParamArray pairs() As SendDataEventArgs.DeviceData) As RequestEventArgs
        Return New RequestEventArgs(New RequestParameters(description, pairs, 5000), True, "Stand-in")
    End Function

    ''' <summary>Removes what a run stored for a made-up application name in the user's settings folder.</summary>
    Public Sub DeleteUserSettings(ByVal appName As String)
        ' Returns at once if there is no ApplicationData folder. Otherwise it tries every
        ' first-level folder under it and deletes, with all contents, any subfolder named after
        ' the application.
        Dim root As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        If Not IO.Directory.Exists(root) Then Return
        For Each company As String In IO.Directory.GetDirectories(root)
            Dim folder As String = IO.Path.Combine(company, appName)
            If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        Next
    End Sub

    ''' <summary>
    ''' The DeviceData constructor takes the value before the key, the reverse of this helper's
    ''' order.
    ''' </summary>
    Public Function Pair(ByVal key As String, ByVal value As String, ByVal type As DeviceDataType) As SendDataEventArgs.DeviceData
        Return New SendDataEventArgs.DeviceData(value, key, type)
    End Function

End Module

''' <summary>
''' A protocol for the tests: the error codes are the stand-in's, and a logon prompt answers with
''' the logon text the test sets (none: the prompt is declined).
''' </summary>
Friend Class TestProtocol
    Inherits BaseBEProtocol

    ''' <summary>
    ''' Stays empty when the protocol is built without a simulator, and then GetErrorCode returns
    ''' Nothing for every code.
    ''' </summary>
    Private ReadOnly _errorCodes As New ErrorCodeCollection
    Public Property LogonText As String
    Public Property PromptCount As Integer
    ''' <summary>How many of the next edit replies are taken as the device's SAVING IN PROGRESS.</summary>
    Public Property SavingReplies As Integer

    ''' <summary>
    ''' Adds each simulator error under its numeric code, with its name and the lower-case form of
    ''' that name.
    ''' </summary>
    Public Sub New(ByVal sim As Simulator)
        If sim Is Nothing Then Return
        For Each entry As KeyValuePair(Of String, Integer) In sim.Device.ErrorCodes
            _errorCodes.Add(entry.Value, entry.Key, entry.Key.ToLowerInvariant())
        Next
    End Sub

    ''' <summary>
    ''' For example, key "1005" is named "Setting 1005".
    ''' </summary>
    Public Overrides Function GetSettingName(ByVal key As String) As String
        Return "Setting " & key
    End Function

    Public Overrides Function GetErrorCode(ByVal errorCodeValue As Integer) As ErrorCodeCollection.ErrorCode
        Return If(_errorCodes.ContainsKey(errorCodeValue), _errorCodes(errorCodeValue), Nothing)
    End Function

    Public Overrides Sub SaveDataToMemory(ByVal data() As SendDataEventArgs.DeviceData)
    End Sub

    ''' <summary>
    ''' While SavingReplies is above zero, each edit reply lowers it by one, records the simulator's
    ''' SAVING IN PROGRESS code as a device error and fails. With SavingReplies = 2, the first two
    ''' edits fail and the third goes to the base handling. First throws if the error table has no
    ''' code of that name.
    ''' </summary>
    Public Overrides Function HandleEditResponse(ByVal response As IConnection.ResponseParameters, ByVal e As RequestEventArgs) As Boolean
        If SavingReplies = 0 Then Return MyBase.HandleEditResponse(response, e)
        SavingReplies -= 1
        e.Diagnostics.AddDeviceError(_errorCodes.Codes.Cast(Of ErrorCodeCollection.ErrorCode)().First(Function(c) c.Name = "SAVING IN PROGRESS"))
        Return False
    End Function

    ''' <summary>
    ''' Counts every prompt, declined ones too. With LogonText set, it writes that text to the login
    ''' key through RequestEditKey and returns whether that edit succeeded.
    ''' </summary>
    Public Overrides Function PromptForLogOn(ByVal owner As ContainerControl, ByVal e As RequestEventArgs, Optional ByVal promptText As String = "*EMPTY*") As Boolean
        PromptCount += 1
        If LogonText Is Nothing Then Return False
        Return RequestEditKey(Args("Logon", Pair(LOGIN_KEY, LogonText, DeviceDataType.String)), New RequestSaveArgs(), True)
    End Function

End Class

''' <summary>A connection handler as the main library's TempConnector makes one, for Connector and the package uploader.</summary>
Friend Class TestConnector
    Inherits BaseConnectionHandler
    Implements IConnector, ISimpleConnectMethods

    Private ReadOnly _proto As BaseBEProtocol

    ''' <summary>
    ''' These interface events shadow the base events of the same name. Base_ConnectionDestroyed and
    ''' Base_DeviceConnected raise them again when the base handler raises its own.
    ''' </summary>
    Public Shadows Event DeviceConnected(ByVal e As ConnectedEventArgs) Implements IConnector.DeviceConnected
    Public Shadows Event ConnectionDestroyed(ByVal e As DisconnectedEventArgs) Implements IConnector.ConnectionDestroyed

    Public Sub New(ByVal comm As ICommunications, ByVal proto As BaseBEProtocol, ByVal owner As ContainerControl)
        MyBase.New(comm, proto, New Connector.ConnectionParameters With {.Method = IConnection.ConnectionMethod.Ethernet, .Model = MODEL, .Description = "Stand-in"},
                   IConnection.ConnectionMethod.Ethernet, owner, 7500)
        _proto = proto
        ' Security is built on the same protocol that carries the link.
        _security = New TestSecurity(proto)
    End Sub

    Private ReadOnly _security As ISecurity

    ''' <summary>
    ''' The incoming value goes out as the placeholder of the read pair. Only on success is it
    ''' replaced with the first pair's value; on failure it is left as it was and False is returned.
    ''' </summary>
    Public Function RequestReadKey(ByVal key As String, ByRef value As String, ByVal type As DeviceDataType, Optional ByVal waitTimeMs As Integer = 5000) As Boolean Implements ISimpleConnectMethods.RequestReadKey
        Dim e As RequestEventArgs = Args("Read", Pair(key, value, type))
        If Not _proto.RequestReadKey(e, , True) Then Return False
        value = e.Request.GetKVP(0).Value
        Return True
    End Function

    Public Function RequestEditKey(ByVal key As String, ByVal value As String, ByVal type As DeviceDataType, Optional ByVal saveArgs As BaseBEProtocol.RequestSaveArgs = Nothing, Optional ByVal waitTimeMs As Integer = 5000) As Boolean Implements ISimpleConnectMethods.RequestEditKey
        ' When no save arguments are given, an all-False RequestSaveArgs is used.
        Return _proto.RequestEditKey(Args("Edit", Pair(key, value, type)), If(saveArgs, New BaseBEProtocol.RequestSaveArgs(False, False, False, False)))
    End Function

    Public Function SendFile(ByVal key As String, ByVal value() As Byte, Optional ByVal view As IStatusView = Nothing, Optional ByVal statusMessage As String = "*EMPTY*", Optional ByVal sendSave As Boolean = False, Optional ByVal sendActivate As Boolean = False) As Boolean Implements ISimpleConnectMethods.SendFile
        Return _proto.SendFile(New RequestEventArgs(Nothing, False), key, value, False, 5000, statusMessage, statusMessage, view, Nothing, False, False)
    End Function

    Public ReadOnly Property BaseProtocol As BaseBEProtocol Implements IConnector.BaseProtocol, ISimpleConnectMethods.BaseProtocol
        Get
            Return _proto
        End Get
    End Property

    Public ReadOnly Property IsConnected As Boolean Implements IConnector.IsConnected, ISimpleConnectMethods.IsConnected
        Get
            ' Connected means the base handler's current Comm passes IsValidComms, so this turns
            ' False once the handler has released the link.
            Return IsValidComms(Comm)
        End Get
    End Property

    Public ReadOnly Property Security As ISecurity Implements IConnector.Security, ISimpleConnectMethods.Security
        Get
            Return _security
        End Get
    End Property

    ''' <summary>
    ''' Reports finalizing done without exchanging anything with the device.
    ''' </summary>
    Protected Overrides Function FinalizeWithDevice() As Boolean
        Return True
    End Function

    Private Sub Base_ConnectionDestroyed(ByVal e As DisconnectedEventArgs) Handles MyBase.ConnectionDestroyed
        RaiseEvent ConnectionDestroyed(e)
    End Sub

    Private Sub Base_DeviceConnected(ByVal e As ConnectedEventArgs) Handles MyBase.DeviceConnected
        RaiseEvent DeviceConnected(e)
    End Sub

End Class
