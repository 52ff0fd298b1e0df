' Supplies the shell, through IProgramData, with the DGC-2020 application's fixed properties:
' device name and type, namespaces, file-format version strings, compatibility numbers, connection
' methods and feature switches. Most read-only properties just return a constant declared at the
' top. Edit mode, test mode, the beta string flag and the upgrade details are mutable and have
' backing fields with starting values. CommSettings gathers the private connection constants and
' serial parameters into a new object on each read.
Imports DevExpress.XtraEditors
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications

Imports CobaltAutoGen = Basler.IXSATRO.AutoGenLibrary
Imports Basler.DeviceLibrary

''' <summary>
''' This is the class is used to set the properties for this application.
''' </summary>
Public Class ProgramData
    Implements IProgramData

    ''' <summary>
    ''' The data, logic and workspace file versions are strings in the form "VER=" followed by two
    ''' digits. The CC versions are plain integers.
    ''' </summary>
    Public Const DATA_FILE_VERSION As String = "VER=22"
    Public Const PROGRAMCCVERSION As Integer = 27
    Public Const PACKAGEFILECCVERSION As Integer = 6
    Public Const SHELL_CC_VERSION As Integer = 1

    Public Const LOGIC_XML_FILE_VERSION As String = "VER=08"
    Public Const LOGIC_PLC_CODE_VERSION As String = "VER=01"
    Public Const LOGIC_LIBRARY_FILE_VERSION As String = "VER=02"

    Public Const WINDOWSWORKSPACEFILEVERSION As String = "VER=01"

    Public Const VIEW_LOGIC_LIBRARY_ENABLED As Boolean = False

    Public Const DEVICE_NAME As String = "DGC-2020"
    Public Const DEVICE_TYPE As IDeviceData.ProductTypes = IDeviceData.ProductTypes.DGC_2020 'added for device type
    Public Const DATABASE_FILENAME As String = "DGC-2020.dat"

    Public Const IN_BETA_MODE As Boolean = False
    Public Const APP_NAME_SPACE As String = "Basler.IXSATRO.DGC-2020"
    Public Const ROOT_NAME_SPACE As String = "Basler.IXSATRO.DGC_2020"
    ''' <summary>
    ''' This is a bit-flag combination, so USB, direct serial and TCP/IP are all offered for normal
    ''' connections.
    ''' </summary>
    Public Const CONN_LIST As IConnection.ConnectionMethod = _
        IConnection.ConnectionMethod.USB _
        Or IConnection.ConnectionMethod.DirectSerial _
        Or IConnection.ConnectionMethod.TCPIP

    ''' <summary>
    ''' Only direct serial is offered for firmware upload.
    ''' </summary>
    Public Const CONN_LIST_FIRMWARE_UPLOAD As IConnection.ConnectionMethod = _
        IConnection.ConnectionMethod.DirectSerial

    ''' <summary>
    ''' This and the other private connection constants below are exposed only through CommSettings.
    ''' </summary>
    Private Const IS_USB_VIA_SERIAL As Boolean = True

    Private Const AUTO_RECONNECT_ENABLE As Boolean = True

    'If CONN_LIST incorrectly set to Direct, you need to set
    'the COM port and the baud rate individually, else all other communications will
    'Not work. Select the appropriate com port (on PC) and speed
    Public Const CONN_IPPORT = "2102"
    ''' <summary>
    ''' The shell reads this through CreateNewFileOnDownload.
    ''' </summary>
    Public Const CREATE_NEW_FILE_ON_DOWNLOAD As Boolean = True

#If DEBUG Then
    ''' <summary>
    ''' Both build configurations set this to True, so logic is enabled in debug and release alike.
    ''' </summary>
    Public Const LOGIC_IS_ENABLED As Boolean = True
#Else
        Public Const LOGIC_IS_ENABLED As Boolean = True
#End If

    Public Const METERING_IS_ENABLED As Boolean = True
    Public Const DEVICE_LANGUAGE_IS_ENABLED As Boolean = True
    Public Const DEVICE_FONT_IS_ENABLED As Boolean = True
    Public Const NUM_SETTING_GROUPS As Integer = 0
    ''' <summary>
    ''' The shell reads this live mode operation through LiveModeOperation.
    ''' </summary>
    Public Const LIVE_MODE_OP As IApplication.LiveModeOperations = IApplication.LiveModeOperations.SendOnly
    Public Const HAS_BINARY_POINTS As Boolean = False

    Private Const DOWNLOAD_AFTER_INIT_CONNECT As Boolean = True
    Private Const DOWNLOAD_AFTER_RECONNECT As Boolean = True
    Private Const INIT_CONNECT_OPTION_EDIT As Boolean = True
    Private Const HAS_ADVANCED_CONNECT_PROP As Boolean = True

    ''' <summary>
    ''' The internal version starts at 1 and can be overwritten through InternalVersion.
    ''' </summary>
    Private _internalVersion As Integer = 1
    Private _upgradeDataFileVersion As String
    Private _upgradeFileExists As Boolean
    ''' <summary>
    ''' The upgrade file name starts as an empty string and the details as an empty collection, so
    ''' the getters return usable values before anything is assigned.
    ''' </summary>
    Private _upgradeFileName As String = String.Empty
    Private _upgradeFileDetails As New DeviceRangeInfoCollection

    Private _DataFileInBeta As Boolean = True
    Private _displayBetaString As Boolean = True
    ''' <summary>
    ''' Edit mode starts off and is changed only through InEditMode.
    ''' </summary>
    Private _inEditMode As Boolean = False
    ''' <summary>
    ''' Test mode and edit mode start off.
    ''' </summary>
    Private _inTestMode As Boolean = False

    ''' <summary>
    ''' The internal version, the upgrade values and the mode flags are the only settable members;
    ''' each setter stores the value without checking it.
    ''' </summary>
    Property InternalVersion() As Integer Implements IProgramData.InternalVersion
        Get
            Return _internalVersion
        End Get
        Set(ByVal Value As Integer)
            _internalVersion = Value
        End Set
    End Property

    Public Property UpgradeDataFileVersion() As String Implements IProgramData.UpgradeDataFileVersion
        Get
            Return _upgradeDataFileVersion
        End Get
        Set(ByVal Value As String)
            _upgradeDataFileVersion = Value
        End Set
    End Property

    Public Property UpgradeFileDetails() As DeviceRangeInfoCollection Implements IProgramData.UpgradeFileDetails
        Get
            Return _upgradeFileDetails
        End Get
        Set(ByVal Value As DeviceRangeInfoCollection)
            _upgradeFileDetails = Value
        End Set
    End Property

    Public Property UpgradeFileExists() As Boolean Implements IProgramData.UpgradeFileExists
        Get
            Return _upgradeFileExists
        End Get
        Set(ByVal Value As Boolean)
            _upgradeFileExists = Value
        End Set
    End Property

    Public Property UpgradeFileName() As String Implements IProgramData.UpgradeFileName
        Get
            Return _upgradeFileName
        End Get
        Set(ByVal Value As String)
            _upgradeFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' The beta string is shown by default, because its backing field starts as True.
    ''' </summary>
    Property DisplayBetaString() As Boolean Implements IProgramData.DisplayBetaString
        Get
            Return _displayBetaString
        End Get
        Set(ByVal Value As Boolean)
            _displayBetaString = Value
        End Set
    End Property
    Property InEditMode() As Boolean Implements IProgramData.InEditMode
        Get
            Return _inEditMode
        End Get
        Set(ByVal value As Boolean)
            _inEditMode = value
        End Set
    End Property

    Property InTestMode() As Boolean Implements IProgramData.InTestMode
        Get
            Return _inTestMode
        End Get
        Set(ByVal value As Boolean)
            _inTestMode = value
        End Set
    End Property

    Public ReadOnly Property AppNamespace() As String Implements MainLibrary.IProgramData.AppNamespace
        Get
            Return APP_NAME_SPACE
        End Get
    End Property

    Public ReadOnly Property ConnIPPort() As String Implements MainLibrary.IProgramData.ConnIPPort
        Get
            Return CONN_IPPORT
        End Get
    End Property

    Public ReadOnly Property ConnList() As Communications.IConnection.ConnectionMethod Implements MainLibrary.IProgramData.ConnList
        Get
            ' The connection-method getters return the flag combinations defined above unchanged.
            Return DGC_2020.ProgramData.CONN_LIST
        End Get
    End Property

    Public ReadOnly Property ConnListFirmwareUpload() As Communications.IConnection.ConnectionMethod Implements MainLibrary.IProgramData.ConnListFirmwareUpload
        Get
            Return DGC_2020.ProgramData.CONN_LIST_FIRMWARE_UPLOAD
        End Get
    End Property

    Public ReadOnly Property CreateNewFileOnDownload() As Boolean Implements MainLibrary.IProgramData.CreateNewFileOnDownload
        Get
            Return DGC_2020.ProgramData.CREATE_NEW_FILE_ON_DOWNLOAD
        End Get
    End Property

    Public ReadOnly Property DatabaseFileName() As String Implements MainLibrary.IProgramData.DatabaseFileName
        Get
            Return DGC_2020.ProgramData.DATABASE_FILENAME
        End Get
    End Property

    Public ReadOnly Property DataFileVersion() As String Implements MainLibrary.IProgramData.DataFileVersion
        Get
            Return DGC_2020.ProgramData.DATA_FILE_VERSION
        End Get
    End Property

    Public ReadOnly Property DeviceLanguageIsEnabled() As Boolean Implements Basler.IXSATRO.MainLibrary.IProgramData.DeviceLanguageIsEnabled
        Get
            ' The device language and device font switches are both True, so the shell enables
            ' both features.
            Return DEVICE_LANGUAGE_IS_ENABLED
        End Get
    End Property


    Public ReadOnly Property DeviceFontIsEnabled() As Boolean Implements Basler.IXSATRO.MainLibrary.IProgramData.DeviceFontIsEnabled
        Get
            Return DEVICE_FONT_IS_ENABLED
        End Get
    End Property

    Public ReadOnly Property DeviceName() As String Implements MainLibrary.IProgramData.DeviceName
        Get
            Return DGC_2020.ProgramData.DEVICE_NAME
        End Get
    End Property

    Public ReadOnly Property DeviceType() As IDeviceData.ProductTypes Implements MainLibrary.IProgramData.DeviceType
        Get
            Return DGC_2020.ProgramData.DEVICE_TYPE
        End Get
    End Property

    Public ReadOnly Property InBetaMode() As Boolean Implements MainLibrary.IProgramData.InBetaMode
        Get
            ' This reflects the IN_BETA_MODE constant, which is separate from the settable
            ' DisplayBetaString flag.
            Return DGC_2020.ProgramData.IN_BETA_MODE
        End Get
    End Property

    Public ReadOnly Property LogicIsEnabled() As Boolean Implements MainLibrary.IProgramData.LogicIsEnabled
        Get
            'This should always be enabled
            Return DGC_2020.ProgramData.LOGIC_IS_ENABLED
        End Get
    End Property

    Public ReadOnly Property LogicLibraryFileVersion() As String Implements MainLibrary.IProgramData.LogicLibraryFileVersion
        Get
            Return DGC_2020.ProgramData.LOGIC_LIBRARY_FILE_VERSION
        End Get
    End Property

    Public ReadOnly Property LogicPlcCodeVersion() As String Implements MainLibrary.IProgramData.LogicPlcCodeVersion
        Get
            Return DGC_2020.ProgramData.LOGIC_PLC_CODE_VERSION
        End Get
    End Property

    Public ReadOnly Property LogicXmlFileVersion() As String Implements MainLibrary.IProgramData.LogicXmlFileVersion
        Get
            Return DGC_2020.ProgramData.LOGIC_XML_FILE_VERSION
        End Get
    End Property

    Public ReadOnly Property ViewLogicLibraryEnabled() As Boolean Implements MainLibrary.IProgramData.ViewLogicLibraryEnabled
        Get
            ' The logic library view is switched off by its constant, while logic itself is
            ' enabled.
            Return DGC_2020.ProgramData.VIEW_LOGIC_LIBRARY_ENABLED
        End Get
    End Property


    Public ReadOnly Property MeteringIsEnabled() As Boolean Implements MainLibrary.IProgramData.MeteringIsEnabled
        Get
            Return DGC_2020.ProgramData.METERING_IS_ENABLED
        End Get
    End Property

    Public ReadOnly Property PackageFileCC() As Integer Implements MainLibrary.IProgramData.PackageFileCC
        Get
            ' The package file, program and shell compatibility numbers are returned as the
            ' integer constants declared at the top.
            Return PACKAGEFILECCVERSION
        End Get
    End Property

    Public ReadOnly Property ProgramCC() As Integer Implements MainLibrary.IProgramData.ProgramCC
        Get
            Return PROGRAMCCVERSION
        End Get
    End Property

    Public ReadOnly Property RootNamespace() As String Implements MainLibrary.IProgramData.RootNamespace
        Get
            Return DGC_2020.ProgramData.ROOT_NAME_SPACE
        End Get
    End Property

    Public ReadOnly Property ShellCCVersion() As Integer Implements MainLibrary.IProgramData.ShellCCVersion
        Get
            Return SHELL_CC_VERSION
        End Get
    End Property

    Public ReadOnly Property LiveModeOperation() As IApplication.LiveModeOperations Implements MainLibrary.IProgramData.LiveModeOperation
        Get
            Return DGC_2020.ProgramData.LIVE_MODE_OP
        End Get
    End Property

    Public ReadOnly Property HasBinaryPoints() As Boolean Implements MainLibrary.IProgramData.HasBinaryPoints
        Get
            Return DGC_2020.ProgramData.HAS_BINARY_POINTS
        End Get
    End Property

    ''' <summary>
    ''' This flag is used to require a reboot after downloading a new datafile
    ''' </summary>
    ''' <remarks>This is at the creating facility's top level decision to make</remarks>
    Public ReadOnly Property DeviceRebootRequired() As Boolean Implements IProgramData.DeviceRebootRequired
        Get
            ' This is fixed to True whatever the state of the object, so a reboot is always
            ' required after a data file download.
            Return True
        End Get
    End Property

    Public ReadOnly Property WindowWorkspaceFileVersion() As String Implements IProgramData.WindowWorkspaceFileVersion
        Get
            Return WINDOWSWORKSPACEFILEVERSION
        End Get
    End Property

    Public ReadOnly Property CommSettings() As CommSettings Implements IProgramData.CommSettings
        Get
            ' A new object is built on every read, so a caller that changes it does not affect
            ' later reads.
            Dim retval = New CommSettings
            With retval
                .AutoReconnectEnable = AUTO_RECONNECT_ENABLE
                .ConnIPPort = CONN_IPPORT
                .DownloadAfterInitConnect = DOWNLOAD_AFTER_INIT_CONNECT
                .DownloadAfterReconnect = DOWNLOAD_AFTER_RECONNECT
                .HasAdvancedConnectProp = HAS_ADVANCED_CONNECT_PROP
                .InitConnectOptionEdit = INIT_CONNECT_OPTION_EDIT
                .IsUsbViaSerial = IS_USB_VIA_SERIAL
                ' Special modem handling and physical RS-232 support are set to True directly
                ' rather than through named constants.
                .UseSpecialModemHandling = True
                .SupportsPhysicalRS232 = True
                'Serial Port
                .SerialPortParameters.Add(New SerialPortSettings() With _
                    {
                        .BaudRate = SerialPortSettings.BaudRates.Rate115k, _
                        .DataBits = SerialPortSettings.DataBitSettings.Eight, _
                        .Parity = System.IO.Ports.Parity.None, _
                        .StopBits = System.IO.Ports.StopBits.One, _
                        .FlowControlEnabled = True
                        }
                    )
                ' The serial entries are added in a fixed order: 115200 baud with flow control
                ' first, then 9600 baud without it.
                .SerialPortParameters.Add(New SerialPortSettings() With _
                    {
                        .BaudRate = SerialPortSettings.BaudRates.Rate9600, _
                        .DataBits = SerialPortSettings.DataBitSettings.Eight, _
                        .Parity = System.IO.Ports.Parity.None, _
                        .StopBits = System.IO.Ports.StopBits.One, _
                        .FlowControlEnabled = False
                        }
                    )
                'Modem parameters - specify fixed comm settings here
                .ModemParameters.Add(New SerialPortSettings() With _
                    {
                        .BaudRate = SerialPortSettings.BaudRates.Rate9600, _
                        .DataBits = SerialPortSettings.DataBitSettings.Eight, _
                        .Parity = System.IO.Ports.Parity.None, _
                        .StopBits = System.IO.Ports.StopBits.One, _
                        .FlowControlEnabled = False
                        }
                    )

            End With
            ' The modem list holds a single fixed 9600-baud, 8-N-1 entry with no flow control.
            Return retval
        End Get
    End Property

End Class
