' Holds the fixed description of this module that the framework reads through IProgramData. This
' covers the device name and type, file names and format version strings, CC versions, the
' connection method and port, and feature switches that turn off logic, metering, language, font
' and live mode. Most members return a constant; the read-write members hold state such as edit
' mode, test mode and the upgrade file details. CommSettings gathers the connection constants into
' a new CommSettings object on each read, and Startup uses it through a fresh ProgramData
' instance.
Option Strict On
Option Explicit On
Option Infer Off

Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary

Public Class ProgramData

  Implements MainLibrary.IProgramData

#Region "App Specific Program Data"

  ''' <summary>
  ''' Version strings are kept as text in the "VER=nn" form and returned unchanged by the matching
  ''' properties.
  ''' </summary>
  Public Const DATA_FILE_VERSION As String = "VER=02"
  Public Const LOGIC_XML_FILE_VERSION As String = "VER=01"
  Public Const LOGIC_PLC_CODE_VERSION As String = "VER=01"
  Public Const LOGIC_LIBRARY_FILE_VERSION As String = "VER=01"
  Public Const WINDOWSWORKSPACEFILEVERSION As String = "VER=01"

  Public Const VIEW_LOGIC_LIBRARY_ENABLED As Boolean = False

  ''' <summary>
  ''' The same text "RTD Module" is also returned separately by ShellVersionCheck.Name and
  ''' Startup.Name, so a rename means changing all three.
  ''' </summary>
  Public Const DEVICE_NAME As String = "RTD Module"
  Public Const DEVICE_TYPE As IDeviceData.ProductTypes = IDeviceData.ProductTypes.MV90

  Public Const DATABASE_FILENAME As String = "RTDModule.dat"
  Public Const IN_BETA_MODE As Boolean = False

  ''' <summary>
  ''' All three CC versions are 1. PACKAGEFILECCVERSION also seeds InternalVersion, and
  ''' ShellVersionCheck reads SHELL_CC_VERSION directly.
  ''' </summary>
  Public Const PROGRAMCCVERSION As Integer = 1
  Public Const PACKAGEFILECCVERSION As Integer = 1
  Public Const SHELL_CC_VERSION As Integer = 1
  ' Define the application and root namespace names
  Public Const APP_NAME_SPACE As String = "Basler.IXSATRO.RTDModule"
  ''' <summary>
  ''' Both names hold the same text, so AppNamespace and RootNamespace return identical values.
  ''' </summary>
  Public Const ROOT_NAME_SPACE As String = "Basler.IXSATRO.RTDModule"

  ''' <summary>
  ''' Ethernet is the only method for both normal connection and firmware upload.
  ''' Startup.ConnectionList returns Ethernet on its own instead of reading these constants.
  ''' </summary>
  Public Const CONN_LIST As Communications.IConnection.ConnectionMethod = IConnection.ConnectionMethod.Ethernet
  Public Const CONN_LIST_FIRMWARE_UPLOAD As Communications.IConnection.ConnectionMethod = IConnection.ConnectionMethod.Ethernet
  ''' <summary>
  ''' The private connection constants are exposed only through CommSettings.
  ''' </summary>
  Private Const IS_USB_VIA_SERIAL As Boolean = False
  Private Const AUTO_RECONNECT_ENABLE As Boolean = False
  ''' <summary>
  ''' The port is kept as a string and is shared with CommSettings and
  ''' ShellVersionCheck.Conn_IPPort.
  ''' </summary>
  Public Const CONN_IPPORT As String = "2103"
  ''' <summary>
  ''' Downloads after the initial connect and after a reconnect are both on, while auto reconnect,
  ''' advanced connect properties and editing of the connect option are off.
  ''' </summary>
  Private Const DOWNLOAD_AFTER_INIT_CONNECT As Boolean = True
  Private Const DOWNLOAD_AFTER_RECONNECT As Boolean = True
  Private Const INIT_CONNECT_OPTION_EDIT As Boolean = False
  Private Const HAS_ADVANCED_CONNECT_PROP As Boolean = False

  Public Const CREATE_NEW_FILE_ON_DOWNLOAD As Boolean = True
  Public Const LOGIC_IS_ENABLED As Boolean = False
  Public Const METERING_IS_ENABLED As Boolean = False
  Public Const DEVICE_LANGUAGE_IS_ENABLED As Boolean = False
  Public Const DEVICE_FONT_IS_ENABLED As Boolean = False
  ' Used to specify if app has multiple setting groups (0 = n/a).
  Public Const NUM_SETTING_GROUPS As Integer = 0
  Public Const LIVE_MODE_OP As IApplication.LiveModeOperations = IApplication.LiveModeOperations.uNoLiveMode
  ' Does the product have binary points that can be created in logic.
  Public Const HAS_BINARY_POINTS As Boolean = False

#End Region

#Region "ProgramCCVer and PackageFileCCVer and DeviceNameWithApplication Declaration and Properties"

  ''' <summary>
  ''' This starts equal to PACKAGEFILECCVERSION (1) and can change through the InternalVersion
  ''' setter, while PackageFileCC keeps returning the constant.
  ''' </summary>
  Private _internalVersion As Integer = PACKAGEFILECCVERSION

  Public Property InternalVersion As Integer Implements MainLibrary.IProgramData.InternalVersion
    Get
      Return _internalVersion
    End Get
    Set(ByVal Value As Integer)
      _internalVersion = Value
    End Set
  End Property

  Private _childFormIdentifier As String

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

  Public ReadOnly Property DataFileVersion As String Implements MainLibrary.IProgramData.DataFileVersion
    Get
      Return DATA_FILE_VERSION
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

  Public ReadOnly Property DeviceName As String Implements MainLibrary.IProgramData.DeviceName
    Get
      Return DEVICE_NAME
    End Get
  End Property

  Public ReadOnly Property DeviceType As IDeviceData.ProductTypes Implements MainLibrary.IProgramData.DeviceType
    Get
      Return DEVICE_TYPE
    End Get
  End Property

  ''' <summary>
  ''' Unlike InBetaMode, this is writable and starts as True.
  ''' </summary>
  Public Property DisplayBetaString As Boolean = True Implements MainLibrary.IProgramData.DisplayBetaString

  Public ReadOnly Property InBetaMode As Boolean Implements MainLibrary.IProgramData.InBetaMode
    Get
      Return IN_BETA_MODE
    End Get
  End Property

  Public Property InEditMode As Boolean = False Implements MainLibrary.IProgramData.InEditMode

  ''' <summary>
  ''' This starts as True. While it stays True, the Engineer password grants Engineer rather than
  ''' OEM access in AppSecurity, and DeviceInfoController shows the test-mode version list.
  ''' </summary>
  Public Property InTestMode As Boolean = True Implements MainLibrary.IProgramData.InTestMode

  Public ReadOnly Property LogicIsEnabled As Boolean Implements MainLibrary.IProgramData.LogicIsEnabled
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

  Public ReadOnly Property ShellCCVersion As Integer Implements MainLibrary.IProgramData.ShellCCVersion
    Get
      Return SHELL_CC_VERSION
    End Get
  End Property

  Public ReadOnly Property LiveModeOperation As IApplication.LiveModeOperations Implements MainLibrary.IProgramData.LiveModeOperation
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
  ''' This is always True, whatever the settings hold.
  ''' </summary>
  Public ReadOnly Property DeviceRebootRequired As Boolean Implements MainLibrary.IProgramData.DeviceRebootRequired
    Get
      Return True
    End Get
  End Property


#End Region

#Region " Upgrade File properties "

  Private _upgradeDataFileVersion As String

  Public Property UpgradeDataFileVersion As String Implements MainLibrary.IProgramData.UpgradeDataFileVersion
    Get
      Return _upgradeDataFileVersion
    End Get
    Set(ByVal Value As String)
      _upgradeDataFileVersion = Value
    End Set
  End Property


  ''' <summary>
  ''' The collection starts empty rather than Nothing, so it is Nothing only if a caller assigns
  ''' Nothing.
  ''' </summary>
  Private _upgradeFileDetails As DeviceRangeInfoCollection = New DeviceRangeInfoCollection()

  Public Property UpgradeFileDetails As DeviceRangeInfoCollection Implements MainLibrary.IProgramData.UpgradeFileDetails
    Get
      Return _upgradeFileDetails
    End Get
    Set(ByVal Value As DeviceRangeInfoCollection)
      _upgradeFileDetails = Value
    End Set
  End Property


  Private _upgradeFileExists As Boolean

  Public Property UpgradeFileExists() As Boolean Implements MainLibrary.IProgramData.UpgradeFileExists
    Get
      Return _upgradeFileExists
    End Get
    Set(ByVal Value As Boolean)
      _upgradeFileExists = Value
    End Set
  End Property


  ''' <summary>
  ''' This starts as an empty string, unlike _upgradeDataFileVersion, which starts as Nothing.
  ''' </summary>
  Private _upgradeFileName As String = String.Empty

  Public Property UpgradeFileName() As String Implements MainLibrary.IProgramData.UpgradeFileName
    Get
      Return _upgradeFileName
    End Get
    Set(ByVal Value As String)
      _upgradeFileName = Value
    End Set
  End Property

  Private _DataFileInBeta As Boolean = True

#End Region


#Region " Window workspace version "

  Public ReadOnly Property WindowWorkspaceFileVersion() As String Implements MainLibrary.IProgramData.WindowWorkspaceFileVersion
    Get
      Return WINDOWSWORKSPACEFILEVERSION
    End Get
  End Property

#End Region

  Public ReadOnly Property CommSettings As CommSettings Implements IProgramData.CommSettings
    Get
      ' A new object is built on every read, so changes made to a returned instance do not carry
      ' over to the next read or to other callers.
      Dim settings As New CommSettings
      With settings
        .AutoReconnectEnable = AUTO_RECONNECT_ENABLE
        .ConnIPPort = CONN_IPPORT
        .DownloadAfterInitConnect = DOWNLOAD_AFTER_INIT_CONNECT
        .DownloadAfterReconnect = DOWNLOAD_AFTER_RECONNECT
        .HasAdvancedConnectProp = HAS_ADVANCED_CONNECT_PROP
        .InitConnectOptionEdit = INIT_CONNECT_OPTION_EDIT
        .IsUsbViaSerial = IS_USB_VIA_SERIAL
      End With
      Return settings
    End Get
  End Property

End Class
