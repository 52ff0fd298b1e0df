' Describes one device model to the shared application libraries through the IProgramData
' interface. Most properties just return a constant from the Constants region, so a device setting
' is changed by editing its constant, not its property. A few properties are read-write and back
' private fields that calling code sets at run time: edit mode, test mode, beta-string display,
' internal version and the upgrade file details. CommSettings differs from the rest because it
' builds a new settings object on every read, from the private connection constants.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary

Public Class ProgramData
    Implements IProgramData

#Region "Constants"
    ''' <summary>
    ''' Each version string is returned verbatim by its matching property, for example
    ''' DataFileVersion returns DATA_FILE_VERSION and WindowWorkspaceFileVersion returns
    ''' WINDOWSWORKSPACEFILEVERSION.
    ''' </summary>
    Public Const DATA_FILE_VERSION As String = "VER=01"
    Public Const LOGIC_XML_FILE_VERSION As String = "VER=01"
    Public Const LOGIC_PLC_CODE_VERSION As String = "VER=01"
    Public Const LOGIC_LIBRARY_FILE_VERSION As String = "VER=01"
    Public Const WINDOWSWORKSPACEFILEVERSION As String = "VER=01"

    ''' <summary>
    ''' Read by ViewLogicLibraryEnabled, so with False that property reports the logic library view
    ''' as off on every read.
    ''' </summary>
    Public Const VIEW_LOGIC_LIBRARY_ENABLED As Boolean = False

    Public Const DEVICE_NAME As String = "PCS-250"
    ''' <summary>
    ''' Returned by DeviceType; as an IDeviceData.ProductTypes constant it can only hold a value
    ''' declared in that enum.
    ''' </summary>
    Public Const DEVICE_TYPE As IDeviceData.ProductTypes = IDeviceData.ProductTypes.PCS_250

    Public Const DATABASE_FILENAME As String = "PCS-250.dat"
    ''' <summary>
    ''' A compile-time constant returned by InBetaMode, unlike the settable beta-string flag, which
    ''' starts True and can change at run time.
    ''' </summary>
    Public Const IN_BETA_MODE As Boolean = False
    ''' <summary>
    ''' The three integer versions are returned by ProgramCC, PackageFileCC and ShellCCVersion
    ''' respectively.
    ''' </summary>
    Public Const PROGRAMCCVERSION As Integer = 1
    Public Const PACKAGEFILECCVERSION As Integer = 5
    Public Const SHELL_CC_VERSION As Integer = 1

    ''' <summary>
    ''' The two namespaces differ only in hyphen versus underscore: AppNamespace returns the
    ''' hyphenated text, and RootNamespace returns the underscored form, which is valid as a .NET
    ''' identifier.
    ''' </summary>
    Public Const APP_NAME_SPACE As String = "Basler.IXSATRO.PCS-250"
    Public Const ROOT_NAME_SPACE As String = "Basler.IXSATRO.PCS_250"

    ''' <summary>
    ''' ConnList and ConnListFirmwareUpload return Ethernet directly instead of reading these two
    ''' constants, so editing the constants alone does not change what those properties report.
    ''' </summary>
    Public Const CONN_LIST As IConnection.ConnectionMethod = _
                IConnection.ConnectionMethod.Ethernet

    Public Const CONN_LIST_FIRMWARE_UPLOAD As IConnection.ConnectionMethod = _
                IConnection.ConnectionMethod.Ethernet

    ''' <summary>
    ''' These private connection flags are exposed only through the object built by the CommSettings
    ''' property.
    ''' </summary>
    Private Const IS_USB_VIA_SERIAL As Boolean = False
    Private Const AUTO_RECONNECT_ENABLE As Boolean = False
    ''' <summary>
    ''' Kept as text; returned by ConnIPPort and also copied into the CommSettings object, so both
    ''' report the same port.
    ''' </summary>
    Public Const CONN_IPPORT As String = "2102"

    Public Const CREATE_NEW_FILE_ON_DOWNLOAD As Boolean = True
    Public Const LOGIC_IS_ENABLED As Boolean = True
    Public Const METERING_IS_ENABLED As Boolean = True
    Public Const DEVICE_LANGUAGE_IS_ENABLED As Boolean = False
    Public Const DEVICE_FONT_IS_ENABLED As Boolean = False
    Public Const NUM_SETTING_GROUPS As Integer = 4
    Public Const LIVE_MODE_OP As IApplication.LiveModeOperations = IApplication.LiveModeOperations.SendOnly
    Public Const HAS_BINARY_POINTS As Boolean = True

    ''' <summary>
    ''' Read only when CommSettings builds its object, each one copied into the CommSettings member
    ''' of matching name.
    ''' </summary>
    Private Const DOWNLOAD_AFTER_INIT_CONNECT As Boolean = False
    Private Const DOWNLOAD_AFTER_RECONNECT As Boolean = False
    Private Const INIT_CONNECT_OPTION_EDIT As Boolean = True
    Private Const HAS_ADVANCED_CONNECT_PROP As Boolean = True

    ' Units changes
    Public Const UNITS_A As String = "A"
    Public Const UNITS_OHMS As String = "Ohms"
    Public Const UNITS_V As String = "V"
    Public Const UNITS_V_HZ As String = "V/Hz"
    Public Const UNITS_VA As String = "VA"
    Public Const UNITS_VAR As String = "var"
    Public Const UNITS_W As String = "W"

    ' Format strings
    Public Shared PrimaryUnitFormat As String = "Primary {0}"
    Public Shared SecondaryUnitFormat As String = "Secondary {0}"

#End Region

#Region "Declarations"

    ''' <summary>
    ''' Starts at 1 and changes only through the InternalVersion setter.
    ''' </summary>
    Private _internalVersion As Integer = 1
    Private _childFormIdentifier As String
    Private _upgradeDataFileVersion As String
    Private _upgradeFileExists As Boolean
    ''' <summary>
    ''' Starts empty rather than Nothing, so UpgradeFileName reads as an empty string until set,
    ''' while _upgradeDataFileVersion has no initializer and reads as Nothing until assigned.
    ''' </summary>
    Private _upgradeFileName As String = String.Empty
    ''' <summary>
    ''' Created up front so UpgradeFileDetails returns a usable empty collection before anything is
    ''' assigned; the setter replaces the reference, and assigning Nothing makes the getter return
    ''' Nothing.
    ''' </summary>
    Private _upgradeFileDetails As DataLibrary.DeviceRangeInfoCollection = New DataLibrary.DeviceRangeInfoCollection
    Private _DataFileInBeta As Boolean = True
    ''' <summary>
    ''' Starts True and is read and written only through DisplayBetaString.
    ''' </summary>
    Private _displayBetaString As Boolean = True
    Private _inEditMode As Boolean = False
    ''' <summary>
    ''' Test mode and edit mode start off until the suite sets them.
    ''' </summary>
    Private _inTestMode As Boolean = False
#End Region

#Region "Interface Implementation"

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

    Public ReadOnly Property ConnList() As Communications.IConnection.ConnectionMethod Implements IProgramData.ConnList
        Get
            Return Communications.IConnection.ConnectionMethod.Ethernet
        End Get
    End Property

    Public ReadOnly Property ConnListFirmwareUpload() As Communications.IConnection.ConnectionMethod Implements IProgramData.ConnListFirmwareUpload
        Get
            Return Communications.IConnection.ConnectionMethod.Ethernet
        End Get
    End Property

    Public ReadOnly Property CreateNewFileOnDownload() As Boolean Implements MainLibrary.IProgramData.CreateNewFileOnDownload
        Get
            Return CREATE_NEW_FILE_ON_DOWNLOAD
        End Get
    End Property

    Public ReadOnly Property DatabaseFileName() As String Implements MainLibrary.IProgramData.DatabaseFileName
        Get
            Return DATABASE_FILENAME
        End Get
    End Property

    Public ReadOnly Property DataFileVersion() As String Implements MainLibrary.IProgramData.DataFileVersion
        Get
            Return DATA_FILE_VERSION
        End Get
    End Property

    Public ReadOnly Property DeviceLanguageIsEnabled() As Boolean Implements MainLibrary.IProgramData.DeviceLanguageIsEnabled
        Get
            Return DEVICE_LANGUAGE_IS_ENABLED

        End Get
    End Property

    Public ReadOnly Property DeviceFontIsEnabled() As Boolean Implements MainLibrary.IProgramData.DeviceFontIsEnabled
        Get
            Return DEVICE_FONT_IS_ENABLED
        End Get
    End Property

    Public ReadOnly Property DeviceName() As String Implements MainLibrary.IProgramData.DeviceName
        Get
            Return DEVICE_NAME
        End Get
    End Property

    Public ReadOnly Property DeviceType() As IDeviceData.ProductTypes Implements MainLibrary.IProgramData.DeviceType
        Get
            Return DEVICE_TYPE
        End Get
    End Property

    ''' <summary>
    ''' Independent of InBetaMode: setting this changes only the stored flag, and InBetaMode keeps
    ''' returning IN_BETA_MODE.
    ''' </summary>
    Public Property DisplayBetaString() As Boolean Implements MainLibrary.IProgramData.DisplayBetaString
        Get
            Return _displayBetaString
        End Get
        Set(ByVal Value As Boolean)
            _displayBetaString = Value
        End Set
    End Property

    Public ReadOnly Property InBetaMode() As Boolean Implements MainLibrary.IProgramData.InBetaMode
        Get
            Return IN_BETA_MODE
        End Get
    End Property

    ''' <summary>
    ''' A plain stored flag; setting it starts no other action in this class.
    ''' </summary>
    Public Property InEditMode() As Boolean Implements MainLibrary.IProgramData.InEditMode
        Get
            Return _inEditMode
        End Get
        Set(ByVal Value As Boolean)
            _inEditMode = Value

        End Set
    End Property

    ''' <summary>
    ''' The setter accepts any Integer with no range check, and the value persists for the life of
    ''' this instance.
    ''' </summary>
    Public Property InternalVersion() As Integer Implements MainLibrary.IProgramData.InternalVersion
        Get
            Return _internalVersion
        End Get
        Set(ByVal Value As Integer)
            _internalVersion = Value
        End Set
    End Property

    Public Property InTestMode() As Boolean Implements MainLibrary.IProgramData.InTestMode
        Get
            Return _inTestMode
        End Get
        Set(ByVal Value As Boolean)
            _inTestMode = Value
        End Set
    End Property

    Public ReadOnly Property LogicIsEnabled() As Boolean Implements MainLibrary.IProgramData.LogicIsEnabled
        Get
            Return LOGIC_IS_ENABLED
        End Get
    End Property

    Public ReadOnly Property LogicLibraryFileVersion() As String Implements MainLibrary.IProgramData.LogicLibraryFileVersion
        Get
            Return LOGIC_LIBRARY_FILE_VERSION
        End Get
    End Property

    Public ReadOnly Property LogicPlcCodeVersion() As String Implements MainLibrary.IProgramData.LogicPlcCodeVersion
        Get
            Return LOGIC_PLC_CODE_VERSION
        End Get
    End Property

    Public ReadOnly Property LogicXmlFileVersion() As String Implements MainLibrary.IProgramData.LogicXmlFileVersion
        Get
            Return LOGIC_XML_FILE_VERSION
        End Get
    End Property

    Public ReadOnly Property ViewLogicLibraryEnabled() As Boolean Implements MainLibrary.IProgramData.ViewLogicLibraryEnabled
        Get
            Return VIEW_LOGIC_LIBRARY_ENABLED
        End Get
    End Property

    Public ReadOnly Property MeteringIsEnabled() As Boolean Implements MainLibrary.IProgramData.MeteringIsEnabled
        Get
            Return METERING_IS_ENABLED
        End Get
    End Property

    Public ReadOnly Property PackageFileCC() As Integer Implements MainLibrary.IProgramData.PackageFileCC
        Get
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
            Return ROOT_NAME_SPACE
        End Get
    End Property

    Public ReadOnly Property ShellCCVersion() As Integer Implements MainLibrary.IProgramData.ShellCCVersion
        Get
            Return SHELL_CC_VERSION
        End Get
    End Property

    Public ReadOnly Property LiveModeOperation() As IApplication.LiveModeOperations Implements MainLibrary.IProgramData.LiveModeOperation
        Get
            Return LIVE_MODE_OP
        End Get
    End Property

    Public ReadOnly Property HasBinaryPoints() As Boolean Implements MainLibrary.IProgramData.HasBinaryPoints
        Get
            Return HAS_BINARY_POINTS
        End Get
    End Property

    ''' <summary>
    ''' Hard-coded True with no backing constant, so editing the Constants region cannot change it.
    ''' </summary>
    Public ReadOnly Property DeviceRebootRequired() As Boolean Implements MainLibrary.IProgramData.DeviceRebootRequired
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The four upgrade properties store whatever is assigned; nothing here ties UpgradeFileExists
    ''' to UpgradeFileName or to the details collection, so the code that sets them has to keep them
    ''' consistent.
    ''' </summary>
    Public Property UpgradeDataFileVersion() As String Implements MainLibrary.IProgramData.UpgradeDataFileVersion
        Get
            Return _upgradeDataFileVersion
        End Get
        Set(ByVal Value As String)
            _upgradeDataFileVersion = Value
        End Set
    End Property

    Public Property UpgradeFileDetails() As DataLibrary.DeviceRangeInfoCollection Implements MainLibrary.IProgramData.UpgradeFileDetails
        Get
            Return _upgradeFileDetails
        End Get
        Set(ByVal Value As DataLibrary.DeviceRangeInfoCollection)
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

    Public ReadOnly Property WindowWorkspaceFileVersion() As String Implements MainLibrary.IProgramData.WindowWorkspaceFileVersion
        Get
            Return WINDOWSWORKSPACEFILEVERSION
        End Get
    End Property

    ''' <summary>
    ''' Each read creates a new CommSettings, so changes made to a returned object are not kept and
    ''' the next read again reflects the constants.
    ''' </summary>
    Public ReadOnly Property CommSettings() As Communications.CommSettings Implements MainLibrary.IProgramData.CommSettings
        Get
            Dim myComSettings As New Communications.CommSettings
            ' Copies all seven connection constants; the port is the same string that the
            ' ConnIPPort property returns.
            myComSettings.AutoReconnectEnable = AUTO_RECONNECT_ENABLE
            myComSettings.ConnIPPort = CONN_IPPORT
            myComSettings.DownloadAfterInitConnect = DOWNLOAD_AFTER_INIT_CONNECT
            myComSettings.DownloadAfterReconnect = DOWNLOAD_AFTER_RECONNECT
            myComSettings.HasAdvancedConnectProp = HAS_ADVANCED_CONNECT_PROP
            myComSettings.InitConnectOptionEdit = INIT_CONNECT_OPTION_EDIT
            myComSettings.IsUsbViaSerial = IS_USB_VIA_SERIAL
            Return myComSettings
        End Get
    End Property

#End Region

End Class
