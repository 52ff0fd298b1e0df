' Holds the connection form's settings and persists them per user through UserConfigurationData.
' These cover window size, connection category, network, serial and modem parameters, and the
' auto-reconnect and download flags. The constructor fills in defaults, Initialize creates the
' storage object and restores saved values over them, and Save and Destroy must follow Initialize.
' The three flags are kept as Boolean strings such as "True", and Restore copies them only when
' non-empty, so the constructor defaults survive. CopyFrom and CopyTo move every public property
' between two instances and leave the application name and storage untouched.
Imports System.IO.Ports

<Serializable()> _
Public Class DeviceDirectoryFormConfigSettings

#Region "Constructors"

    ''' <summary>
    ''' Defaults are set first for every property except FormWidth, FormHeight and ConnectCategory,
    ''' which stay 0. The appName and the three flag arguments are applied only for a real name.
    ''' With "*EMPTY*" the flags stay "False", "True", "True", and _appName keeps
    ''' Application.ProductName. Example: Connector passes False three times, so before Restore all
    ''' three flags are "False".
    ''' </summary>
    Public Sub New(ByVal appName As String, ByVal autoReconnectEnable As Boolean, ByVal downloadAfterReconnect As Boolean, ByVal downloadAfterInitConnect As Boolean)
        'Setting default values
        IPAddress = String.Empty
        GatewayIPAddress = String.Empty
        IPPort = String.Empty
        GatewayIPPort = String.Empty
        ComPort = String.Empty
        PhoneNumber = String.Empty
        ' Boolean.FalseString is "False". Boolean.ToString in the branch below gives the same
        ' "True"/"False" form, which Connector turns back into a Boolean with CType.
        Me.AutoReconnectEnable = Boolean.FalseString
        AutoReconnectDelay = 30000
        AutoReconnectMaxAttempts = 999999999
        Me.DownloadAfterReconnect = Boolean.TrueString
        Me.DownloadAfterInitConnect = Boolean.TrueString
        BaudRate = Basler.IXSATRO.Communications.SerialPortSettings.BaudRates.AutoDetect
        EnableFlowControl = True
        DataBits = Basler.IXSATRO.Communications.SerialPortSettings.DataBitSettings.Eight
        Parity = System.IO.Ports.Parity.None
        StopBits = System.IO.Ports.StopBits.One
        ModemInitializationString = String.Empty
        If appName <> "*EMPTY*" Then
            _appName = appName
            Me.AutoReconnectEnable = autoReconnectEnable.ToString()
            Me.DownloadAfterReconnect = downloadAfterReconnect.ToString()
            Me.DownloadAfterInitConnect = downloadAfterInitConnect.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Gives serializers a parameterless way to build an instance with only the plain defaults,
    ''' since "*EMPTY*" skips the argument branch.
    ''' </summary>
    Public Sub New()
        Me.New("*EMPTY*", False, False, False)
    End Sub

#End Region

#Region "Functions/Methods"

    Public Sub Initialize()
        ' The storage is keyed by _appName and Application.CompanyName. Restore runs right away,
        ' so after Initialize the instance holds saved values where any exist and constructor
        ' defaults elsewhere.
        _userConfig = New Utilities.UserConfigurationData(Of DeviceDirectoryFormConfigSettings)(Me, _appName, Application.CompanyName, 2, False)


        Restore()
    End Sub

    ''' <summary>
    ''' Overwrites every public property from source, including empty flag strings, unlike Restore.
    ''' _appName and _userConfig are not copied, so this instance keeps saving under its own name.
    ''' </summary>
    Public Sub CopyFrom(ByVal source As DeviceDirectoryFormConfigSettings)
        With source
            FormWidth = .FormWidth
            FormHeight = .FormHeight
            ConnectCategory = .ConnectCategory
            IPAddress = .IPAddress
            IPPort = .IPPort
            GatewayIPAddress = .GatewayIPAddress
            GatewayIPPort = .GatewayIPPort
            ComPort = .ComPort
            PhoneNumber = .PhoneNumber
            AutoReconnectEnable = .AutoReconnectEnable
            AutoReconnectDelay = .AutoReconnectDelay
            AutoReconnectMaxAttempts = .AutoReconnectMaxAttempts
            DownloadAfterReconnect = .DownloadAfterReconnect
            DownloadAfterInitConnect = .DownloadAfterInitConnect
            BaudRate = .BaudRate
            DataBits = .DataBits
            Parity = .Parity
            StopBits = .StopBits
            EnableFlowControl = .EnableFlowControl
            ModemInitializationString = .ModemInitializationString
        End With
    End Sub

    ''' <summary>
    ''' Mirror of CopyFrom: writes every public property into dest and leaves dest's name and
    ''' storage object as they were.
    ''' </summary>
    Public Sub CopyTo(ByVal dest As DeviceDirectoryFormConfigSettings)
        With dest
            .FormWidth = FormWidth
            .FormHeight = FormHeight
            .ConnectCategory = ConnectCategory
            .IPAddress = IPAddress
            .IPPort = IPPort
            .GatewayIPAddress = GatewayIPAddress
            .GatewayIPPort = GatewayIPPort
            .ComPort = ComPort
            .PhoneNumber = PhoneNumber
            .AutoReconnectEnable = AutoReconnectEnable
            .AutoReconnectDelay = AutoReconnectDelay
            .AutoReconnectMaxAttempts = AutoReconnectMaxAttempts
            .DownloadAfterReconnect = DownloadAfterReconnect
            .DownloadAfterInitConnect = DownloadAfterInitConnect
            .BaudRate = BaudRate
            .DataBits = DataBits
            .Parity = Parity
            .StopBits = StopBits
            .EnableFlowControl = EnableFlowControl
            .ModemInitializationString = ModemInitializationString
        End With
    End Sub

    ''' <summary>
    ''' After this, Restore and Save have no storage object until Initialize is called again.
    ''' </summary>
    Public Sub Destroy()
        _userConfig.Destroy()
        _userConfig = Nothing
    End Sub

    <Xml.Serialization.XmlIgnore()> Private WithEvents _userConfig As Utilities.UserConfigurationData(Of DeviceDirectoryFormConfigSettings)
    ' -----------------------------------------------------------------------------
    ' Restores general Device Directory properties
    ' -----------------------------------------------------------------------------
    Public Function Restore() As Boolean
        Dim dataRestored As Boolean = False
        Dim conData As DeviceDirectoryFormConfigSettings = Nothing
        ' A False return or a Nothing result leaves all current values in place and returns False.
        If _userConfig.Restore(conData) Then
            If conData IsNot Nothing Then
                With conData
                    FormWidth = .FormWidth
                    FormHeight = .FormHeight
                    ConnectCategory = .ConnectCategory
                    IPAddress = .IPAddress
                    IPPort = .IPPort
                    GatewayIPAddress = .GatewayIPAddress
                    GatewayIPPort = .GatewayIPPort
                    ComPort = .ComPort
                    PhoneNumber = .PhoneNumber
                    ' Numeric, enum and Boolean values are copied without checks, so whatever the
                    ' restored object holds replaces the current value, unlike the three flag
                    ' strings below.
                    AutoReconnectDelay = .AutoReconnectDelay
                    AutoReconnectMaxAttempts = .AutoReconnectMaxAttempts

                    'If AutoReconnectEnable was restored and a value is stored, set it.
                    'If a null occurs, leave it the way it was set by the New constructor above.
                    If Not String.IsNullOrEmpty(.AutoReconnectEnable) Then
                        AutoReconnectEnable = .AutoReconnectEnable
                    End If
                    'If DownloadAfterReconnect was restored and a value is stored, set it.
                    'If a null occurs, leave it the way it was set by the New constructor above.
                    If Not String.IsNullOrEmpty(.DownloadAfterReconnect) Then
                        DownloadAfterReconnect = .DownloadAfterReconnect
                    End If
                    'If DownloadAfterInitConnect was restored and a value is stored, set it.
                    'If a null occurs, leave it the way it was set by the New constructor above.
                    If Not String.IsNullOrEmpty(.DownloadAfterInitConnect) Then
                        DownloadAfterInitConnect = .DownloadAfterInitConnect
                    End If
                    BaudRate = .BaudRate
                    DataBits = .DataBits
                    Parity = .Parity
                    StopBits = .StopBits
                    EnableFlowControl = .EnableFlowControl
                    ModemInitializationString = .ModemInitializationString
                End With
                dataRestored = True
            End If
        End If
        Return dataRestored
    End Function

    ' -----------------------------------------------------------------------------
    ' Saves general Device Directory properties
    ' -----------------------------------------------------------------------------
    Public Function Save() As Boolean
        ' Saves whatever the properties hold now, so changes made through setters or CopyFrom
        ' persist only after this call.
        Return _userConfig.Save(Me)
    End Function

#End Region

#Region "Fields"
    <Xml.Serialization.XmlIgnore()> Private _appName As String = Application.ProductName
    Public Property FormWidth As Integer
    Public Property FormHeight As Integer
    Public Property ConnectCategory As Integer
    Public Property IPAddress As String
    Public Property GatewayIPAddress As String
    Public Property IPPort As String
    Public Property GatewayIPPort As String
    Public Property ComPort As String
    Public Property PhoneNumber As String
    ''' <summary>
    ''' As a string, an absent stored value shows up as Nothing or empty. Restore checks for that
    ''' and keeps the default instead of reading it as False.
    ''' </summary>
    Public Property AutoReconnectEnable As String
    Public Property AutoReconnectDelay As Integer
    Public Property AutoReconnectMaxAttempts As Integer
    Public Property DownloadAfterReconnect As String
    Public Property DownloadAfterInitConnect As String
    Public Property BaudRate As Basler.IXSATRO.Communications.SerialPortSettings.BaudRates
    Public Property EnableFlowControl As Boolean
    Public Property DataBits As Basler.IXSATRO.Communications.SerialPortSettings.DataBitSettings
    Public Property Parity As System.IO.Ports.Parity
    Public Property StopBits As System.IO.Ports.StopBits
    Public Property ModemInitializationString As String


#End Region

End Class
