' Supplies the shell with this device's fixed identity, file-format versions, feature switches and
' connection defaults through IProgramData. Most members are read-only properties that each return
' one constant declared at the top, so changing a constant changes what every caller sees. A few
' fields (internal version, upgrade file details, beta display, edit and test flags) are
' read-write and hold state that other code sets and reads back. CommSettings gathers the
' connection constants, including private ones not otherwise exposed, into a fresh object on each
' read.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.Communications

Public Class ProgramData
    Implements IProgramData
    ''' <summary>
    ''' This variable is used to keep track of the changes to the device
    ''' </summary>
    Public Const DATA_FILE_VERSION As String = "VER=9"
    ''' <summary>
    ''' Integer compatibility counters returned as-is by ProgramCC, PackageFileCC and
    ''' ShellCCVersion; unlike the file-version strings around them they carry no VER= prefix.
    ''' </summary>
    Public Const PROGRAMCCVERSION As Integer = 8
    Public Const PACKAGEFILECCVERSION As Integer = 1
    Public Const SHELL_CC_VERSION As Integer = 1
    ''' <summary>
    ''' Logic and workspace file versions use the same VER=nn string form as DATA_FILE_VERSION, each
    ''' read back unchanged through its matching property.
    ''' </summary>
    Public Const LOGIC_XML_FILE_VERSION As String = "VER=03"
    Public Const LOGIC_PLC_CODE_VERSION As String = "VER=01"
    Public Const LOGIC_LIBRARY_FILE_VERSION As String = "VER=01"
    Public Const WINDOWSWORKSPACEFILEVERSION As String = "VER=01"
    Public Const VIEW_LOGIC_LIBRARY_ENABLED As Boolean = True
    ''' <summary>
    ''' DEVICE_NAME, DEVICE_TYPE and DATABASE_FILENAME are handed out by DeviceName, DeviceType and
    ''' DatabaseFileName respectively.
    ''' </summary>
    Public Const DEVICE_NAME As String = "DECS-250"
    Public Const DEVICE_TYPE As IDeviceData.ProductTypes = IDeviceData.ProductTypes.DECS250
    Public Const DATABASE_FILENAME As String = "DECS-250.dat"
    ''' <summary>
    ''' InBetaMode returns this constant rather than any settable field, so setting
    ''' DisplayBetaString never changes what InBetaMode reports.
    ''' </summary>
    Public Const IN_BETA_MODE As Boolean = False
    ''' <summary>
    ''' Contains the IXSATRO application name space for this application example = "Basler.IXSATRO.DECS-250"
    ''' Set this value on the project properties = Default namespace.
    ''' </summary>
    Public Const APP_NAME_SPACE As String = "Basler.IXSATRO.DECS-250"               'Set in project properties, Default name space
    ''' <summary>
    ''' Same text as APP_NAME_SPACE except that the hyphen becomes an underscore, since a hyphen is
    ''' not allowed in a .NET namespace identifier; RootNamespace returns this form.
    ''' </summary>
    Public Const ROOT_NAME_SPACE As String = "Basler.IXSATRO.DECS_250"
    'connections settings
    Public Const CONN_LIST As IConnection.ConnectionMethod = IConnection.ConnectionMethod.ComDefaultComm
    ''' <summary>
    ''' Defined from CONN_LIST, so firmware uploads use the same connection method as normal
    ''' connections and changing CONN_LIST changes both.
    ''' </summary>
    Public Const CONN_LIST_FIRMWARE_UPLOAD As IConnection.ConnectionMethod = CONN_LIST
    ''' <summary>
    ''' This and the other private connection flags below reach callers only through the
    ''' CommSettings property, not through a property of their own.
    ''' </summary>
    Private Const IS_USB_VIA_SERIAL As Boolean = False
    Private Const AUTO_RECONNECT_ENABLE As Boolean = False
    ''' <summary>
    ''' The port is kept as text; ConnIPPort and CommSettings.ConnIPPort both hand out this same
    ''' string.
    ''' </summary>
    Public Const CONN_IPPORT As String = "2102"
    Public Const CREATE_NEW_FILE_ON_DOWNLOAD As Boolean = True
    Public Const LOGIC_IS_ENABLED As Boolean = True
    Public Const METERING_IS_ENABLED As Boolean = True
    ''' <summary>
    ''' Feature switches, each returned unchanged by the property of the same name.
    ''' </summary>
    Public Const DEVICE_LANGUAGE_IS_ENABLED As Boolean = False
    Public Const DEVICE_FONT_IS_ENABLED As Boolean = False
    Public Const NUM_SETTING_GROUPS As Integer = 0
    Public Const LIVE_MODE_OP As IApplication.LiveModeOperations = IApplication.LiveModeOperations.Normal
    Public Const HAS_BINARY_POINTS As Boolean = True
    Private Const DOWNLOAD_AFTER_INIT_CONNECT As Boolean = True
    Private Const DOWNLOAD_AFTER_RECONNECT As Boolean = True
    Private Const INIT_CONNECT_OPTION_EDIT As Boolean = False
    Private Const HAS_ADVANCED_CONNECT_PROP As Boolean = True

    ''' <summary>
    ''' Read-write state starts here; unlike the constants above, any caller holding this object can
    ''' change these values at run time.
    ''' </summary>
    Private _internalVersion As Integer = 1
    ''' <summary>
    ''' Left unassigned, so UpgradeDataFileVersion returns Nothing until a caller sets it, whereas
    ''' UpgradeFileName starts as an empty string.
    ''' </summary>
    Private _upgradeDataFileVersion As String
    Private _upgradeFileExists As Boolean = False
    Private _upgradeFileName As String = String.Empty
    ''' <summary>
    ''' Starts as an empty collection so UpgradeFileDetails is not Nothing before its first set; the
    ''' setter replaces the whole collection rather than merging.
    ''' </summary>
    Private _upgradeFileDetails As DeviceRangeInfoCollection = New DeviceRangeInfoCollection
    Private _DataFileInBeta As Boolean = True
    ''' <summary>
    ''' Starts True even though IN_BETA_MODE is False; the two are independent of each other.
    ''' </summary>
    Private _displayBetaString As Boolean = True
    Private _inEditMode As Boolean = False
    ''' <summary>
    ''' InTestMode starts False until a caller sets it.
    ''' </summary>
    Private _inTestMode As Boolean = False

    ''' <summary>
    ''' Plain get and set over _internalVersion with no range check, so any integer is accepted.
    ''' </summary>
    Public Property InternalVersion() As Integer Implements IProgramData.InternalVersion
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
    ''' <summary>
    ''' Not derived from UpgradeFileName; callers keep the two in step themselves.
    ''' </summary>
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
    Public Property DisplayBetaString() As Boolean Implements IProgramData.DisplayBetaString
        Get
            Return _displayBetaString
        End Get
        Set(ByVal value As Boolean)
            _displayBetaString = value
        End Set
    End Property
    ''' <summary>
    ''' Flag, will be set true if IXSATRO was started by the BESTLogic program to start EDIT of Custom Blocks/System Values
    ''' </summary>
    Public Property InEditMode() As Boolean Implements IProgramData.InEditMode
        Get
            Return _inEditMode
        End Get
        Set(ByVal Value As Boolean)
            _inEditMode = Value
        End Set
    End Property
    Public Property InTestMode() As Boolean Implements IProgramData.InTestMode
        Get
            Return _inTestMode
        End Get
        Set(ByVal Value As Boolean)
            _inTestMode = Value
        End Set
    End Property

    Public ReadOnly Property AppNamespace() As String Implements IProgramData.AppNamespace
        Get
            Return APP_NAME_SPACE
        End Get
    End Property

    Public ReadOnly Property ConnIPPort() As String Implements IProgramData.ConnIPPort
        Get
            Return CONN_IPPORT
        End Get
    End Property
    Public ReadOnly Property ConnList() As IConnection.ConnectionMethod Implements IProgramData.ConnList
        Get
            Return CONN_LIST
        End Get
    End Property
    Public ReadOnly Property ConnListFirmwareUpload() As IConnection.ConnectionMethod Implements IProgramData.ConnListFirmwareUpload
        Get
            Return CONN_LIST_FIRMWARE_UPLOAD
        End Get
    End Property
    Public ReadOnly Property CreateNewFileOnDownload() As Boolean Implements IProgramData.CreateNewFileOnDownload
        Get
            Return CREATE_NEW_FILE_ON_DOWNLOAD
        End Get
    End Property
    Public ReadOnly Property DatabaseFileName() As String Implements IProgramData.DatabaseFileName
        Get
            Return DATABASE_FILENAME
        End Get
    End Property
    Public ReadOnly Property DataFileVersion() As String Implements IProgramData.DataFileVersion
        Get
            Return DATA_FILE_VERSION
        End Get
    End Property
    Public ReadOnly Property DeviceLanguageIsEnabled() As Boolean Implements IProgramData.DeviceLanguageIsEnabled
        Get
            Return DEVICE_LANGUAGE_IS_ENABLED
        End Get
    End Property
    Public ReadOnly Property DeviceFontIsEnabled() As Boolean Implements IProgramData.DeviceFontIsEnabled
        Get
            Return DEVICE_FONT_IS_ENABLED
        End Get
    End Property
    Public ReadOnly Property DeviceName() As String Implements IProgramData.DeviceName
        Get
            Return DEVICE_NAME
        End Get
    End Property
    Public ReadOnly Property DeviceType() As IDeviceData.ProductTypes Implements IProgramData.DeviceType
        Get
            Return DEVICE_TYPE
        End Get
    End Property
    Public ReadOnly Property InBetaMode() As Boolean Implements IProgramData.InBetaMode
        Get
            Return IN_BETA_MODE
        End Get
    End Property
    Public ReadOnly Property LogicIsEnabled() As Boolean Implements IProgramData.LogicIsEnabled
        Get
            Return LOGIC_IS_ENABLED
        End Get
    End Property
    Public ReadOnly Property LogicLibraryFileVersion() As String Implements IProgramData.LogicLibraryFileVersion
        Get
            Return LOGIC_LIBRARY_FILE_VERSION
        End Get
    End Property
    Public ReadOnly Property LogicPlcCodeVersion() As String Implements IProgramData.LogicPlcCodeVersion
        Get
            Return LOGIC_PLC_CODE_VERSION
        End Get
    End Property
    Public ReadOnly Property LogicXmlFileVersion() As String Implements IProgramData.LogicXmlFileVersion
        Get
            Return LOGIC_XML_FILE_VERSION
        End Get
    End Property
    Public ReadOnly Property ViewLogicLibraryEnabled() As Boolean Implements IProgramData.ViewLogicLibraryEnabled
        Get
            Return VIEW_LOGIC_LIBRARY_ENABLED
        End Get
    End Property
    Public ReadOnly Property MeteringIsEnabled() As Boolean Implements IProgramData.MeteringIsEnabled
        Get
            Return METERING_IS_ENABLED
        End Get
    End Property
    Public ReadOnly Property PackageFileCC() As Integer Implements IProgramData.PackageFileCC
        Get
            Return PACKAGEFILECCVERSION
        End Get
    End Property
    Public ReadOnly Property ProgramCC() As Integer Implements IProgramData.ProgramCC
        Get
            Return PROGRAMCCVERSION
        End Get
    End Property
    Public ReadOnly Property RootNamespace() As String Implements IProgramData.RootNamespace
        Get
            Return ROOT_NAME_SPACE
        End Get
    End Property
    Public ReadOnly Property ShellCCVersion() As Integer Implements IProgramData.ShellCCVersion
        Get
            Return SHELL_CC_VERSION
        End Get
    End Property
    Public ReadOnly Property LiveModeOperation() As IApplication.LiveModeOperations Implements IProgramData.LiveModeOperation
        Get
            Return LIVE_MODE_OP
        End Get
    End Property
    Public ReadOnly Property HasBinaryPoints() As Boolean Implements IProgramData.HasBinaryPoints
        Get
            Return HAS_BINARY_POINTS
        End Get
    End Property

    ''' <summary>
    ''' Fixed False with no backing field, so nothing at run time can change it.
    ''' </summary>
    Public ReadOnly Property DeviceRebootRequired() As Boolean Implements IProgramData.DeviceRebootRequired
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property WindowWorkspaceFileVersion() As String Implements IProgramData.WindowWorkspaceFileVersion
        Get
            Return WINDOWSWORKSPACEFILEVERSION
        End Get
    End Property

    ''' <summary>
    ''' Prepares CommSettings for reading. This device's connection values are the constants
    ''' above, which CommSettings reads directly, so there is nothing further to load.
    ''' </summary>
    Public Sub LoadCommSettings()
    End Sub

    ''' <summary>
    ''' A new object is built on every read, so each caller gets its own copy and changes made to it
    ''' are not seen by later reads or by this class.
    ''' </summary>
    Public ReadOnly Property CommSettings As IXSATRO.Communications.CommSettings Implements IProgramData.CommSettings
        Get
            Return New Communications.CommSettings With _
                {.AutoReconnectEnable = AUTO_RECONNECT_ENABLE, _
                .ConnIPPort = CONN_IPPORT, _
                .DownloadAfterInitConnect = DOWNLOAD_AFTER_INIT_CONNECT, _
                .DownloadAfterReconnect = DOWNLOAD_AFTER_RECONNECT, _
                .HasAdvancedConnectProp = HAS_ADVANCED_CONNECT_PROP, _
                .InitConnectOptionEdit = INIT_CONNECT_OPTION_EDIT, _
                .IsUsbViaSerial = IS_USB_VIA_SERIAL}
        End Get
    End Property
End Class
