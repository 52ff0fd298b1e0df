' Supplies the IEM-2020 device's fixed configuration to the shared application through
' MainLibrary.IProgramData. That configuration covers file format version tags, compatibility
' numbers, feature switches, naming, connection methods and serial/modem communication parameters.
' Most members are read-only properties that return constants from the first region, so changing a
' constant changes what every interface caller sees; ShellVersionCheck and Startup also read some
' of these constants directly. A smaller set of read-write properties holds session state such as
' upgrade-file details and edit/test mode flags, which this class only stores and never acts on.
' CommSettings turns the private connection constants into a new settings object on each read.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary

Public Class ProgramData
    Implements MainLibrary.IProgramData

#Region " Constant Data "

    Public Const DATAFILEVERSION As String = "VER=04"
    ''' <summary>
    ''' Compatibility numbers are exposed as ProgramCC, PackageFileCC and ShellCCVersionValue.
    ''' SHELLCCVERSION is also the starting value of InternalVersion and is what ShellVersionCheck
    ''' reports, so one edit reaches all three.
    ''' </summary>
    Public Const PROGRAMCCVERSION As Integer = 4
    Public Const PACKAGEFILECCVERSION As Integer = 2
    Public Const SHELLCCVERSION As Integer = 1

    ''' <summary>
    ''' The logic, PLC code, library and workspace version tags are strings in the same VER=nn form
    ''' as DATAFILEVERSION; this class compares none of them and only hands them out.
    ''' </summary>
    Public Const LOGICXMLFILEVERSION As String = "VER=01"
    Public Const LOGICPLCCODEVERSION As String = "VER=02"
    Public Const LOGICLIBRARYFILEVERSION As String = "VER=01"
    Public Const WINDOWSWORKSPACEFILEVERSION As String = "VER=01"

    ''' <summary>
    ''' Returned unchanged by ViewLogicLibraryEnabledValue, with no check against LogicIsEnabled;
    ''' each flag is reported independently.
    ''' </summary>
    Public Const VIEWLOGICLIBRARYENABLED As Boolean = True

    ''' <summary>
    ''' Exposed through DeviceNameValue and also read directly by Startup.Name.
    ''' </summary>
    Public Const DEVICENAME As String = "IEM-2020"
    Public Const DEVICETYPE As DeviceLibrary.IDeviceData.ProductTypes = DeviceLibrary.IDeviceData.ProductTypes.IEM_2020
    Public Const DATABASE_FILENAME As String = "IEM-2020.dat"

    Public Const INBETAMODE As Boolean = False
    Public Const APP_NAME_SPACE As String = "Basler.IXSATRO.IEM-2020"
    Public Const ROOT_NAME_SPACE As String = "Basler.IXSATRO.IEM_2020"
    ''' <summary>
    ''' Startup.ConnectionList and ConnList both report CONN_LIST, while firmware upload is given
    ''' its own separate value in CONN_LIST_FIRMWARE_UPLOAD.
    ''' </summary>
    Public Const CONN_LIST As IConnection.ConnectionMethod = Communications.IConnection.ConnectionMethod.Serial_USB_Ethernet
    Public Const CONN_LIST_FIRMWARE_UPLOAD As IConnection.ConnectionMethod = Communications.IConnection.ConnectionMethod.Serial
    ''' <summary>
    ''' The private connection switches here and in the connecting/downloading group below leave the
    ''' class only through the CommSettings property.
    ''' </summary>
    Private Const IS_USB_VIA_SERIAL As Boolean = True
    Private Const AUTO_RECONNECT_ENABLE As Boolean = False
    ''' <summary>
    ''' Kept as a string. It is returned by ConnIPPort, copied into CommSettings.ConnIPPort and
    ''' reported by ShellVersionCheck.Conn_IPPort.
    ''' </summary>
    Public Const CONN_IPPORT As String = "2102"
    Public Const CREATE_NEW_FILE_ON_DOWNLOAD As Boolean = True
    Public Const LOGIC_IS_ENABLED As Boolean = True
    ''' <summary>
    ''' The feature switches from here through HAS_BINARY_POINTS each map to one read-only property
    ''' that returns the value unchanged.
    ''' </summary>
    Public Const METERING_IS_ENABLED As Boolean = True
    Public Const DEVICE_LANGUAGE_IS_ENABLED As Boolean = True
    Public Const DEVICE_FONT_IS_ENABLED As Boolean = False
    Public Const NUM_SETTING_GROUPS As Integer = 0
    Public Const LIVE_MODE_OP As MainLibrary.IApplication.LiveModeOperations = MainLibrary.IApplication.LiveModeOperations.ScopeMode
    Public Const HAS_BINARY_POINTS As Boolean = False
    'Connecting and downloading
    Private Const DOWNLOAD_AFTER_INIT_CONNECT As Boolean = True
    Private Const DOWNLOAD_AFTER_RECONNECT As Boolean = True
    Private Const INIT_CONNECT_OPTION_EDIT As Boolean = True
    Private Const HAS_ADVANCED_CONNECT_PROP As Boolean = True

#End Region

    ''' <summary>
    ''' The constructor is empty, so all state comes from field initializers: a new instance starts
    ''' with beta display on, edit and test mode off, and no upgrade file.
    ''' </summary>
    Public Sub New()

    End Sub

#Region " Internal Variables  "

    ''' <summary>
    ''' Starts at the shell compatibility number but, unlike ShellCCVersionValue, can be overwritten
    ''' through InternalVersion, so the two may differ after a caller sets it.
    ''' </summary>
    Private _internalVersion As Integer = SHELLCCVERSION

    ''' <summary>
    ''' Has no initializer, so UpgradeDataFileVersion returns Nothing until a caller assigns it. By
    ''' contrast, the file name starts empty and the details start as an empty collection.
    ''' </summary>
    Private _upgradeDataFileVersion As String
    Private _upgradeFileExists As Boolean
    Private _upgradeFileName As String = String.Empty
    Private _upgradeFileDetails As DeviceRangeInfoCollection = New DeviceRangeInfoCollection()

    ' True if the data file for the selected device is in beta mode, false otherwise.
    Private _DataFileInBeta As Boolean = True

    ' True if we should display "BETA" in the IXSATRO bar.
    Private _displayBetaString As Boolean = True

    ' True if IXSATRO is in the "edit mode".
    Private _inEditMode As Boolean = False

    ' True if IXSATRO is in the "test mode".
    Private _inTestMode As Boolean = False

#End Region

#Region " IProgramData.vb "

    ''' <summary>
    ''' The read-write properties in this region only store and return their backing fields, with no
    ''' validation or side effects. A Nothing assigned to UpgradeFileDetails or UpgradeFileName is
    ''' returned as is.
    ''' </summary>
    Public Property InternalVersion() As Integer Implements MainLibrary.IProgramData.InternalVersion
        Get
            Return _internalVersion
        End Get
        Set(ByVal Value As Integer)
            _internalVersion = Value
        End Set
    End Property

    Public Property UpgradeDataFileVersion() As String Implements MainLibrary.IProgramData.UpgradeDataFileVersion
        Get
            Return _upgradeDataFileVersion
        End Get
        Set(ByVal value As String)
            _upgradeDataFileVersion = value
        End Set
    End Property

    Public Property UpgradeFileDetails() As DeviceRangeInfoCollection Implements MainLibrary.IProgramData.UpgradeFileDetails
        Get
            Return _upgradeFileDetails
        End Get
        Set(ByVal Value As DeviceRangeInfoCollection)
            _upgradeFileDetails = Value
        End Set
    End Property

    Public Property UpgradeFileExists() As Boolean Implements MainLibrary.IProgramData.UpgradeFileExists
        Get
            Return _upgradeFileExists
        End Get
        Set(ByVal Value As Boolean)
            _upgradeFileExists = Value
        End Set
    End Property

    Public Property UpgradeFileName() As String Implements MainLibrary.IProgramData.UpgradeFileName
        Get
            Return _upgradeFileName
        End Get
        Set(ByVal Value As String)
            _upgradeFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of InBetaModeValue: this flag starts True and is changed only by callers, while
    ''' InBetaModeValue always returns the INBETAMODE constant.
    ''' </summary>
    Public Property DisplayBetaString() As Boolean Implements MainLibrary.IProgramData.DisplayBetaString
        Get
            Return Me._displayBetaString
        End Get
        Set(ByVal value As Boolean)
            Me._displayBetaString = value
        End Set
    End Property

    Public Property InEditMode As Boolean Implements MainLibrary.IProgramData.InEditMode
        Get
            Return _inEditMode
        End Get
        Set(value As Boolean)
            _inEditMode = value
        End Set
    End Property

    Public Property InTestMode As Boolean Implements MainLibrary.IProgramData.InTestMode
        Get
            Return _inTestMode
        End Get
        Set(value As Boolean)
            _inTestMode = value
        End Set
    End Property

    ''' <summary>
    ''' The read-only properties from here on return constants, so their values are fixed at compile
    ''' time. Several have names that differ from the interface member they implement (for example,
    ''' DataFileVersionValue implements DataFileVersion), so follow the Implements clause when
    ''' tracing a caller.
    ''' </summary>
    Public ReadOnly Property AppNamespace As String Implements MainLibrary.IProgramData.AppNamespace
        Get
            Return APP_NAME_SPACE
        End Get
    End Property

    Public ReadOnly Property ConnIPPort As String Implements MainLibrary.IProgramData.ConnIPPort
        Get
            Return CONN_IPPORT
        End Get
    End Property

    Public ReadOnly Property ConnList As IConnection.ConnectionMethod Implements MainLibrary.IProgramData.ConnList
        Get
            Return CONN_LIST
        End Get
    End Property

    Public ReadOnly Property ConnListFirmwareUpload As IConnection.ConnectionMethod Implements MainLibrary.IProgramData.ConnListFirmwareUpload
        Get
            Return CONN_LIST_FIRMWARE_UPLOAD
        End Get
    End Property

    Public ReadOnly Property CreateNewFileOnDownload As Boolean Implements MainLibrary.IProgramData.CreateNewFileOnDownload
        Get
            Return CREATE_NEW_FILE_ON_DOWNLOAD
        End Get
    End Property

    Public ReadOnly Property DatabaseFileName As String Implements MainLibrary.IProgramData.DatabaseFileName
        Get
            Return DATABASE_FILENAME
        End Get
    End Property

    Public ReadOnly Property DataFileVersionValue As String Implements MainLibrary.IProgramData.DataFileVersion
        Get
            Return DATAFILEVERSION
        End Get
    End Property

    Public ReadOnly Property DeviceLanguageIsEnabled As Boolean Implements MainLibrary.IProgramData.DeviceLanguageIsEnabled
        Get
            Return DEVICE_LANGUAGE_IS_ENABLED
        End Get
    End Property

    Public ReadOnly Property DeviceFontIsEnabled As Boolean Implements MainLibrary.IProgramData.DeviceFontIsEnabled
        Get
            Return DEVICE_FONT_IS_ENABLED
        End Get
    End Property

    Public ReadOnly Property DeviceNameValue As String Implements MainLibrary.IProgramData.DeviceName
        Get
            Return DEVICENAME
        End Get
    End Property

    Public ReadOnly Property DeviceTypeValue As DeviceLibrary.IDeviceData.ProductTypes Implements MainLibrary.IProgramData.DeviceType
        Get
            Return DEVICETYPE
        End Get
    End Property

    Public ReadOnly Property InBetaModeValue As Boolean Implements MainLibrary.IProgramData.InBetaMode
        Get
            Return INBETAMODE
        End Get
    End Property

    Public ReadOnly Property LogicIsEnabled As Boolean Implements MainLibrary.IProgramData.LogicIsEnabled
        Get
            Return LOGIC_IS_ENABLED
        End Get
    End Property

    Public ReadOnly Property LogicLibraryFileVersionValue As String Implements MainLibrary.IProgramData.LogicLibraryFileVersion
        Get
            Return "VER=01"
        End Get
    End Property

    Public ReadOnly Property LogicPlcCodeVersionValue As String Implements MainLibrary.IProgramData.LogicPlcCodeVersion
        Get
            Return LOGICPLCCODEVERSION
        End Get
    End Property

    Public ReadOnly Property LogicXmlFileVersionValue As String Implements MainLibrary.IProgramData.LogicXmlFileVersion
        Get
            Return "VER=01"
        End Get
    End Property

    Public ReadOnly Property ViewLogicLibraryEnabledValue As Boolean Implements MainLibrary.IProgramData.ViewLogicLibraryEnabled
        Get
            Return VIEWLOGICLIBRARYENABLED
        End Get
    End Property

    Public ReadOnly Property MeteringIsEnabled As Boolean Implements MainLibrary.IProgramData.MeteringIsEnabled
        Get
            Return METERING_IS_ENABLED
        End Get
    End Property

    Public ReadOnly Property PackageFileCC As Integer Implements MainLibrary.IProgramData.PackageFileCC
        Get
            Return PACKAGEFILECCVERSION
        End Get
    End Property

    Public ReadOnly Property ProgramCC As Integer Implements MainLibrary.IProgramData.ProgramCC
        Get
            Return PROGRAMCCVERSION
        End Get
    End Property

    Public ReadOnly Property RootNamespace As String Implements MainLibrary.IProgramData.RootNamespace
        Get
            Return ROOT_NAME_SPACE
        End Get
    End Property

    Public ReadOnly Property ShellCCVersionValue As Integer Implements MainLibrary.IProgramData.ShellCCVersion
        Get
            Return SHELLCCVERSION
        End Get
    End Property

    Public ReadOnly Property LiveModeOperation As MainLibrary.IApplication.LiveModeOperations Implements MainLibrary.IProgramData.LiveModeOperation
        Get
            Return LIVE_MODE_OP
        End Get
    End Property

    Public ReadOnly Property HasBinaryPoints As Boolean Implements MainLibrary.IProgramData.HasBinaryPoints
        Get
            Return HAS_BINARY_POINTS
        End Get
    End Property

    ''' <summary>
    ''' Always True for this device, and there is no backing constant to change.
    ''' </summary>
    Public ReadOnly Property DeviceRebootRequired As Boolean Implements MainLibrary.IProgramData.DeviceRebootRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property WindowWorkspaceFileVersion As String Implements MainLibrary.IProgramData.WindowWorkspaceFileVersion
        Get
            Return WINDOWSWORKSPACEFILEVERSION
        End Get
    End Property

    Public ReadOnly Property CommSettings As CommSettings Implements MainLibrary.IProgramData.CommSettings
        Get
            ' Builds a fresh CommSettings on each read, so a caller that edits the returned object
            ' does not affect later reads or other callers. UseSpecialModemHandling is set inline
            ' rather than from a constant.
            Dim settings As New CommSettings With
                {
                    .DownloadAfterInitConnect = DOWNLOAD_AFTER_INIT_CONNECT,
                    .DownloadAfterReconnect = DOWNLOAD_AFTER_RECONNECT,
                    .InitConnectOptionEdit = INIT_CONNECT_OPTION_EDIT,
                    .HasAdvancedConnectProp = HAS_ADVANCED_CONNECT_PROP,
                    .AutoReconnectEnable = AUTO_RECONNECT_ENABLE,
                    .ConnIPPort = CONN_IPPORT,
                    .IsUsbViaSerial = IS_USB_VIA_SERIAL,
                    .UseSpecialModemHandling = True
                }
            ' Two serial profiles are added in this order. The first is 115200 baud, 8 data bits,
            ' no parity and one stop bit, with flow control. The second uses the same framing at
            ' 9600 baud, without flow control.
            settings.SerialPortParameters.Add(
                New SerialPortSettings() With {
                    .BaudRate = SerialPortSettings.BaudRates._115200,
                    .DataBits = SerialPortSettings.DataBitSettings._8,
                    .Parity = System.IO.Ports.Parity.None,
                    .StopBits = System.IO.Ports.StopBits.One,
                    .FlowControlEnabled = True
                })
            settings.SerialPortParameters.Add(
                New SerialPortSettings() With {
                    .BaudRate = SerialPortSettings.BaudRates._9600,
                    .DataBits = SerialPortSettings.DataBitSettings._8,
                    .Parity = System.IO.Ports.Parity.None,
                    .StopBits = System.IO.Ports.StopBits.One,
                    .FlowControlEnabled = False
                })
            ' The modem list gets a single profile matching the second serial one: 9600 baud, 8
            ' data bits, no parity, one stop bit, flow control off.
            settings.ModemParameters.Add(
                New SerialPortSettings() With {
                    .BaudRate = SerialPortSettings.BaudRates._9600,
                    .DataBits = SerialPortSettings.DataBitSettings._8,
                    .Parity = System.IO.Ports.Parity.None,
                    .StopBits = System.IO.Ports.StopBits.One,
                    .FlowControlEnabled = False
                })
            Return settings
        End Get
    End Property

#End Region

End Class
