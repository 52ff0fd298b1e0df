' Collects network settings for one device on a dialog view and sends them by UDP multicast, then
' checks the replies for success or a rejected password. Initiaize fills the view and fixes which
' identifier and optional fields go into every message. SendClicked picks the port and cookie pair
' by device name and repeats SendData while the user chooses to retry. SendData asks for a login,
' sends the request cookie plus GenerationPayload from a worker thread while a wait view keeps the
' UI alive, then compares each reply byte for byte with the expected replies.
Imports System.Threading
Imports System.Net
Imports System.IO
Imports Basler.IXSATRO.CustomControls
Imports Basler.Communication.EthernetDeviceDiscovery
Imports Basler.TracerX
Imports Basler.Utilities

Public Class DiscoveryConfigureController

    Private ReadOnly log As Basler.TracerX.Logger = TracerX.Logger.GetLogger(Reflection.MethodBase.GetCurrentMethod.DeclaringType.ToString)

#Region "Constants"

    Public Const DeviceAddrMin As Integer = 1 'The minimum allowed value for the sensor selection value
    Public Const DeviceAddrMax As Integer = 255 'The maximum allowed value for the sensor selection value
    Public Const DeviceAddrInc As Integer = 1 'The unit of increment for the sensor selection value 
    Public Const DeviceAddrFormat As String = "#0" 'The format for the sensor selection value

    ''' <summary>
    ''' The request cookie starts each outgoing message, and the reply cookie brackets each expected
    ''' reply; each device family has its own pair, chosen in SendClicked.
    ''' </summary>
    Private Const BASLER_RTD_CONFIG_REQUEST_COOKIE As String = "BASLER_RTD_CONF_REQUEST" '// special cookie for the RTD Module
    Private Const BASLER_RTD_CONFIG_REPLY_COOKIE As String = "BASLER_RTD_CONF_REPLY"     '// special cookie for the RTD Module
    Private Const BASLER_LSM_CONFIG_REQUEST_COOKIE As String = "BASLER_LSM_CONF_REQUEST" '// special cookie for the Load Share Module
    Private Const BASLER_LSM_CONFIG_REPLY_COOKIE As String = "BASLER_LSM_CONF_REPLY"     '// special cookie for the Load Share Module
    Private Const BASLER_CONFIG_REQUEST_COOKIE As String = "BASLER_CONF_REQUEST"
    Private Const BASLER_CONFIG_REPLY_COOKIE As String = "BASLER_CONF_REPLY"

    ''' <summary>
    ''' The RTD and generic requests use the same port number, 7024; they differ only in cookie and
    ''' in whether the login carries a user name.
    ''' </summary>
    Private Const RTD_PORT As Integer = 7024
    Private Const LSM_PORT As Integer = 7025
    Private Const GENERIC_PORT As Integer = 7024

    Private Const TIME_OUT As Integer = 5 '// seconds
    Private Const PERIODS_PER_SECOND As Integer = 4
    Private Const TTL As Integer = 50

    ''' <summary>
    ''' This is an address in the IPv4 multicast range, and every request goes to this group rather
    ''' than to a single device's address.
    ''' </summary>
    Private Const MULTICAST_ADDR As String = "224.0.6.235"

#End Region

#Region " Properties "

    ''' <summary>
    ''' The dialog this controller drives; it is disabled while a send is in flight and supplies the
    ''' field values that GenerationPayload reads.
    ''' </summary>
    Private WithEvents _view As New DiscoveryConfigureView

    ''' <summary>
    ''' This identifier is written first in every payload and is echoed in both expected replies, so
    ''' a reply carrying a different identifier cannot match.
    ''' </summary>
    Private _deviceID As String
    Private _deviceName As String 'Used to determine if the IP and DEV Addr has to be sent
    ''' <summary>
    ''' When True, the payload also carries the view's device ID and device address fields;
    ''' Initiaize clears it for every device name except "RTD Module".
    ''' </summary>
    Private _sendDeviceProperties As Boolean = True

#End Region

#Region " Public "

    ''' <summary>
    ''' Must run before any send, because it sets _deviceID, _deviceName and _sendDeviceProperties
    ''' and loads the view. Unparsable addresses fall back to defaults and are logged rather than
    ''' rejected, so the view always opens with parsable values.
    ''' </summary>
    Public Sub Initiaize(ByVal deviceName As String, ByVal deviceSerial As String, ByVal ip As String, ByVal gateWay As String, ByVal subnet As String, ByVal dhcp As Boolean, ByVal deviceAddr As String, unitName As String, macaddr As String)

        'Adding a special case for the DGC-2020HD as it has to be set differently
        If (unitName = "DGC-2020HD" Or unitName = "DECS-250") Then
            _deviceID = macaddr
        Else
            _deviceID = deviceSerial
        End If

        _deviceName = deviceName
        ' With the default text, device name "RTD Module" and serial "12345" give the title
        ' "Configure - RTD Module-12345".
        _view.Text = String.Format(MLString.ml_string(826, "Configure - {0}-{1}"), deviceName, deviceSerial)

        Dim ipAddr As IPAddress = IPAddress.Parse("10.1.1.1")
        Dim gatewayAddr As IPAddress = IPAddress.Parse("10.1.1.1")
        Dim subnetAddr As IPAddress = IPAddress.Parse("255.255.255.0")
        Dim devAddr As Integer

        ' A non-numeric address, such as an empty string, becomes 1, which equals DeviceAddrMin; a
        ' numeric string such as "7" gives 7.
        If IsNumeric(deviceAddr) Then
            devAddr = CInt(deviceAddr)
        Else
            devAddr = 1
        End If

        ' TryParse sets its output to Nothing when it fails, so each failure branch must restore
        ' the default. The log line shows all three raw strings so that the bad one is visible.
        If Not IPAddress.TryParse(ip, ipAddr) Then
            log.InfoFormat("Failed to parse ip Address In EtherentSetUpdController: ""{0}"" ""{1}"" ""{2}""", ip, gateWay, subnet)
            ipAddr = IPAddress.Parse("10.1.1.1")
        End If

        If Not IPAddress.TryParse(gateWay, gatewayAddr) Then
            log.InfoFormat("Failed to parse gateway Address In EtherentSetUpdController: ""{0}"" ""{1}"" ""{2}""", ip, gateWay, subnet)
            gatewayAddr = IPAddress.Parse("10.1.1.1")
        End If

        If Not IPAddress.TryParse(subnet, subnetAddr) Then
            log.InfoFormat("Failed to parse subnet Address In EtherentSetUpdController: ""{0}"" ""{1}"" ""{2}""", ip, gateWay, subnet)
            subnetAddr = IPAddress.Parse("255.255.255.0")
        End If

        ' Only the RTD module keeps the device ID and address fields editable, which matches the
        ' extra fields GenerationPayload sends when _sendDeviceProperties is True.
        If deviceName <> "RTD Module" Then
            _sendDeviceProperties = False
            _view.uiDeviceID.Enabled = False
            _view.uiDeviceAddr.Enabled = False
        End If

        _view.Initiaize(Me, ipAddr, gatewayAddr, subnetAddr, dhcp, unitName, True, devAddr)

    End Sub

#End Region

#Region " Private "

#Region " Events "

    ''' <summary>
    ''' Carries the multicast arguments into the worker thread and the replies back out, because a
    ''' parameterized thread start passes a single Object.
    ''' </summary>
    Private Class ConfigureHelper

#Region " Properties "

        Private _IPAddress As String
        Public Property IPAddress() As String
            Get
                Return _IPAddress
            End Get
            Set(ByVal value As String)
                _IPAddress = value
            End Set
        End Property


        Private _Port As Integer
        Public Property Port() As Integer
            Get
                Return _Port
            End Get
            Set(ByVal value As Integer)
                _Port = value
            End Set
        End Property

        Private _MulticastMessage() As Byte
        Public Property MulticastMessage() As Byte()
            Get
                Return _MulticastMessage
            End Get
            Set(ByVal value As Byte())
                _MulticastMessage = value
            End Set
        End Property

        Private _Response As ArrayList
        Public Property Response() As ArrayList
            Get
                Return _Response
            End Get
            Set(ByVal value As ArrayList)
                _Response = value
            End Set
        End Property

#End Region

    End Class

#End Region

#Region " Methods  "

    ''' <summary>
    ''' Runs on the worker thread started in SendData. Its only output is helper.Response, which
    ''' SendData reads only after this thread is no longer alive.
    ''' </summary>
    Private Sub multicastMessageHelper(ByVal state As Object)

        Dim helper As ConfigureHelper = TryCast(state, ConfigureHelper)

        helper.Response = Multicast(IPAddress.Parse(helper.IPAddress), helper.Port, helper.MulticastMessage)

    End Sub

#End Region

#End Region

#Region " Interface "

    ''' <summary>
    ''' Calls SendData again each time it returns True, which happens only after an invalid-password
    ''' reply and a Yes from the user. A cancelled login or any other outcome ends the loop. The
    ''' return value is always False.
    ''' </summary>
    Public Function SendClicked() As Boolean

        Select Case _deviceName

            Case "Load Share Module", "DGC-2020"
                Do While SendData(LSM_PORT, BASLER_LSM_CONFIG_REQUEST_COOKIE, BASLER_LSM_CONFIG_REPLY_COOKIE, False)
                    ' repeat if requested
                Loop

            Case "RTD Module"
                Do While SendData(RTD_PORT, BASLER_RTD_CONFIG_REQUEST_COOKIE, BASLER_RTD_CONFIG_REPLY_COOKIE, False)
                    ' repeat if requested
                Loop

            ' Any other device name uses the generic cookies and a login that includes a user name
            ' (GenII True).
            Case Else
                Do While SendData(GENERIC_PORT, BASLER_CONFIG_REQUEST_COOKIE, BASLER_CONFIG_REPLY_COOKIE, True)
                    ' repeat if requested
                Loop

        End Select

        Return False

    End Function

    ''' <summary>
    ''' Returns True only when the device replied that the password was invalid and the user asked
    ''' to retry. Cancelling the login returns False before anything is sent and before the view is
    ''' disabled.
    ''' </summary>
    Private Function SendData(port As Integer, configRequestCookie As String, configReplyCookie As String, GenII As Boolean) As Boolean

        Dim pass = ""
        Dim repeat As Boolean = False

        Using logonDialog As New LogonView(GenII)
            logonDialog.Text = MLString.ml_string(828, "Log in")
            If logonDialog.ShowDialog(_view) = Windows.Forms.DialogResult.OK Then
                ' GenII logins send the user name and password joined by a bar: user "admin" with
                ' password "pw" gives "admin|pw". Otherwise only the trimmed password is sent.
                If GenII Then
                    pass = logonDialog.UserName.Trim & "|" ' username separator
                End If
                pass += logonDialog.Password.Trim
            Else
                Return False
            End If
        End Using

        ' Disable the view
        _view.Enabled = False

        ' Build the request
        Dim networkContent As Byte() = Nothing

        ' The request is laid out as the request cookie followed by the payload from
        ' GenerationPayload, which carries the login text.
        Using stream As New IO.MemoryStream

            ' write cookie
            Dim abyCookie As Byte() = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(configRequestCookie, Utilities.DeviceDataType.AsciiString, True)
            stream.Write(abyCookie, 0, abyCookie.Length)

            ' write payload
            abyCookie = GenerationPayload(pass)
            stream.Write(abyCookie, 0, abyCookie.Length)

            networkContent = stream.ToArray

        End Using

        Try
            Dim configureHelper As New ConfigureHelper()
            configureHelper.IPAddress = MULTICAST_ADDR
            configureHelper.Port = port
            configureHelper.MulticastMessage = networkContent

            'Call the Multicast helper method in a using so we can show the wait view while IXSATRO waits for responses
            Using waitView As New WaitView(_view)

                waitView.Initialize("*EMPTY*", _
                            MLString.ml_string(804, "Sending Settings To Device"), _
                         "*EMPTY*", _
                          True, 20, 1, True, Nothing, Nothing, False)
                waitView.ShowView()

                Dim multicastThread As New Thread(AddressOf multicastMessageHelper)
                multicastThread.Start(configureHelper)

                ' Polls every 250 ms and pumps messages, so the wait view repaints and steps while
                ' the worker is busy in Multicast; the loop ends once that thread finishes.
                While multicastThread.IsAlive
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(250)
                    waitView.PerformProgressStep(-1)
                End While
                'Close the wait view before we leave this method.
                waitView.Close()

            End Using

            ' Build the Expected Success Response
            Dim expectedSuccessfulResponse As Byte() = Nothing
            ' The expected success reply is the reply cookie, then the payload rebuilt from the
            ' current view fields without a password, then the reply cookie again.
            Using stream As New IO.MemoryStream
                ' write cookie
                Dim abyCookie As Byte() = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(configReplyCookie, Utilities.DeviceDataType.AsciiString, True)
                stream.Write(abyCookie, 0, abyCookie.Length)
                ' write payload
                abyCookie = GenerationPayload("")
                stream.Write(abyCookie, 0, abyCookie.Length)

                networkContent = stream.ToArray()

                ' write cookie
                abyCookie = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(configReplyCookie, Utilities.DeviceDataType.AsciiString, True)
                stream.Write(abyCookie, 0, abyCookie.Length)

                expectedSuccessfulResponse = stream.ToArray()
            End Using

            ' Build the Expected Invalid Pass Response
            Dim expectedInvalidPasswordResponse As Byte() = GenerateInvalidPasswordResponse(configReplyCookie)

            ' Scans the replies in order, and a length match is required before the byte
            ' comparison. The first reply equal to either expected message stops the scan with
            ' that flag set. A reply matching neither clears both flags, so a partial earlier
            ' match cannot leak through. With no replies, both flags stay False and the
            ' no-response message is shown.
            Dim foundSuccess As Boolean = False
            Dim foundInvalidPassword As Boolean = False
            For Each response As Byte() In configureHelper.Response
                If expectedInvalidPasswordResponse.Length = response.Length Then
                    foundInvalidPassword = True
                    For currentByte As Integer = 0 To response.Length - 1
                        If response(currentByte) <> expectedInvalidPasswordResponse(currentByte) Then
                            foundInvalidPassword = False
                            Exit For
                        End If
                    Next
                    If foundInvalidPassword Then
                        foundSuccess = False
                        Exit For
                    End If
                End If
                If expectedSuccessfulResponse.Length = response.Length Then
                    foundSuccess = True
                    For currentByte As Integer = 0 To response.Length - 1
                        If response(currentByte) <> expectedSuccessfulResponse(currentByte) Then
                            foundSuccess = False
                            Exit For
                        End If
                    Next
                    If foundSuccess Then
                        Exit For
                    End If
                End If
                foundSuccess = False
                foundInvalidPassword = False
            Next

            ' Exactly one message box appears: a success notice, a retry question for a rejected
            ' password, or a no-response notice.
            If foundSuccess Then
                CustomMessageBoxController.ShowMessage(_view, MLString.ml_string(803, "Succesfully Sent Settings."), "", "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, False, True)
            ElseIf foundInvalidPassword Then
                If Basler.Utilities.CustomMessageBoxController.ShowMessage(_view _
                            , MLString.ml_string(802, "The password given was invalid. Would you like to try again?") _
                            , "" _
                            , MLString.ml_string(805, "Invalid Password") _
                            , MessageBoxButtons.YesNo _
                            , MessageBoxIcon.Stop _
                            , False _
                            , True) = Windows.Forms.DialogResult.Yes Then
                    repeat = True
                End If
            Else
                CustomMessageBoxController.ShowMessage(_view, MLString.ml_string(806, "The device failed to respond."), "", MLString.ml_string(807, "Failed To Send Settings"), MessageBoxButtons.OK, MessageBoxIcon.Stop, False, True)
            End If

        Catch ex As Exception
            ' Any exception during the send or the comparison is only logged; the view is still
            ' re-enabled below and no retry is requested.
            log.Error(ex)
        End Try

        ' Re-enable the view
        _view.Enabled = True

        Return repeat
    End Function

    ''' <summary>
    ''' Builds the fields shared by the request and the expected success reply. Strings get a
    ''' one-byte length prefix, so Convert.ToByte throws OverflowException if a converted string
    ''' exceeds 255 bytes. The IP addresses, DHCP flag and device address have no prefix. An empty
    ''' password is omitted entirely, and that is the only difference between the request payload
    ''' and the reply payload.
    ''' </summary>
    Private Function GenerationPayload(Optional password As String = "") As Byte()

        Using stream As New IO.MemoryStream

            ' write the DeviceID
            Dim bytes As Byte() = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(_deviceID, Utilities.DeviceDataType.AsciiString, True)
            stream.WriteByte(Convert.ToByte(bytes.Length))
            stream.Write(bytes, 0, bytes.Length)

            ' write the password
            If Not password = "" Then
                bytes = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(password, Utilities.DeviceDataType.AsciiString, True)
                stream.WriteByte(Convert.ToByte(bytes.Length))
                stream.Write(bytes, 0, bytes.Length)
            End If

            ' The device ID taken from the view is written only when _sendDeviceProperties is set,
            ' which means only for the RTD module.
            If _sendDeviceProperties = True Then
                bytes = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(_view.uiDeviceID.DeviceData, Utilities.DeviceDataType.AsciiString, True)
                stream.WriteByte(Convert.ToByte(bytes.Length))
                stream.Write(bytes, 0, bytes.Length)
            End If

            ' write the ip address
            bytes = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(_view.uiIpAddr.DeviceData, Utilities.DeviceDataType.IPAddress, True)
            stream.Write(bytes, 0, bytes.Length)

            ' write the gateway 
            bytes = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(_view.uiGateway.DeviceData, Utilities.DeviceDataType.IPAddress, True)
            stream.Write(bytes, 0, bytes.Length)

            ' write the subnet
            bytes = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(_view.uiSubnet.DeviceData, Utilities.DeviceDataType.IPAddress, True)
            stream.Write(bytes, 0, bytes.Length)

            ' write DHCP value
            bytes = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(IIf(_view.uiUseDhcp.Checked, "1", "0").ToString, Utilities.DeviceDataType.IntegerNumber, True)
            stream.Write(bytes, 0, bytes.Length)

            'write the device address value
            If _sendDeviceProperties = True Then
                bytes = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(_view.uiDeviceAddr.DeviceData, Utilities.DeviceDataType.IntegerNumber, True)
                stream.Write(bytes, 0, bytes.Length)
            End If
            Return stream.ToArray
        End Using

    End Function


    ''' <summary>
    ''' Builds the rejection reply that SendData compares against. It uses the same length-prefixed
    ''' string layout as GenerationPayload but carries no network settings.
    ''' </summary>
    Private Function GenerateInvalidPasswordResponse(ByVal configReplyCookie As String) As Byte()

        'Gets the correct response for an invalid password. 
        Using stream As New IO.MemoryStream

            ' write cookie
            Dim abyCookie As Byte() = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(configReplyCookie, Utilities.DeviceDataType.AsciiString, True)
            stream.Write(abyCookie, 0, abyCookie.Length)

            ' write the DeviceID
            Dim abyDeviceName As Byte() = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(_deviceID, Utilities.DeviceDataType.AsciiString, True)
            stream.WriteByte(Convert.ToByte(abyDeviceName.Length))
            stream.Write(abyDeviceName, 0, abyDeviceName.Length)

            ' write the password
            Dim abyEncodedPassword As Byte() = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray("INVALID PASSWORD", Utilities.DeviceDataType.AsciiString, True)
            stream.WriteByte(Convert.ToByte(abyEncodedPassword.Length))
            stream.Write(abyEncodedPassword, 0, abyEncodedPassword.Length)

            ' write cookie
            abyCookie = Basler.Utilities.BinaryUtils.ConvertAsciiToByteArray(configReplyCookie, Utilities.DeviceDataType.AsciiString, True)
            stream.Write(abyCookie, 0, abyCookie.Length)

            Return stream.ToArray()
        End Using

    End Function

#End Region

End Class
