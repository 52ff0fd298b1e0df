Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary

''' <summary>
''' Fixed per-device values for the shared program, exposed through IProgramData. Most properties
''' return constants, so changing a value means editing the constant and rebuilding.
''' </summary>
Public Class ProgramData
  Implements IProgramData

#Region "Constants/Enums"

  Public Const DATA_FILE_VERSION As String = "VER=3"  'This had to be modified for DECS-250.  This will cause a new frame file version to be farmed via the CheckVersion Tool in the DeviceDataSetup folder
  Public Const PROGRAMCCVERSION As Integer = 3
  Public Const PACKAGEFILECCVERSION As Integer = 1
  Public Const SHELL_CC_VERSION As Integer = 1
  Public Const LOGIC_XML_FILE_VERSION As String = "VER=01"
  Public Const LOGIC_PLC_CODE_VERSION As String = "VER=01"
  Public Const LOGIC_LIBRARY_FILE_VERSION As String = "VER=01"
  Public Const WINDOWSWORKSPACEFILEVERSION As String = "VER=01"

  ''' <summary>
  ''' Logic support is on, but the logic library view is off.
  ''' </summary>
  Public Const VIEW_LOGIC_LIBRARY_ENABLED As Boolean = False

  Public Const DEVICE_NAME As String = "DECS-150"
  Public Const DEVICE_TYPE As IDeviceData.ProductTypes = IDeviceData.ProductTypes.DECS250

  Public Const DATABASE_FILENAME As String = "DECS-150.dat"

  Public Const IN_BETA_MODE As Boolean = False

  ''' <summary>
  ''' APP_NAME_SPACE keeps the hyphen and matches the prefix of logger names such as the one in
  ''' FirmwareUploadController. ROOT_NAME_SPACE uses an underscore because a hyphen is not allowed
  ''' in a namespace name, and it must match the Namespace statements here.
  ''' </summary>
  Public Const APP_NAME_SPACE As String = "Basler.IXSATRO.DECS-150"
  Public Const ROOT_NAME_SPACE As String = "Basler.IXSATRO.DECS_150"

  ''' <summary>
  ''' Bit flags: normal connections allow serial or USB. Firmware upload allows USB only, which
  ''' FirmwareUploadController.CheckConnMethod also enforces.
  ''' </summary>
  Public Const CONN_LIST As IConnection.ConnectionMethod = IConnection.ConnectionMethod.Serial Or IConnection.ConnectionMethod.USB
  Public Const CONN_LIST_FIRMWARE_UPLOAD As IConnection.ConnectionMethod = IConnection.ConnectionMethod.USB
  ''' <summary>
  ''' Auto-reconnect is off, and USB is not handled as a serial port.
  ''' </summary>
  Private Const IS_USB_VIA_SERIAL As Boolean = False
  Private Const AUTO_RECONNECT_ENABLE As Boolean = False
  ''' <summary>
  ''' Kept as text because both ConnIPPort and CommSettings.ConnIPPort take a string.
  ''' </summary>
  Public Const CONN_IPPORT As String = "2102"  'changed to match 'TELNET_SERVER_PORT' DECS-250
  Public Const CREATE_NEW_FILE_ON_DOWNLOAD As Boolean = True
  Public Const LOGIC_IS_ENABLED As Boolean = True
  Public Const METERING_IS_ENABLED As Boolean = True
  Public Const DEVICE_LANGUAGE_IS_ENABLED As Boolean = False
  Public Const DEVICE_FONT_IS_ENABLED As Boolean = False
  Public Const NUM_SETTING_GROUPS As Integer = 0
  ''' <summary>
  ''' Reported through LiveModeOperation: a setting sent in live mode is only sent.
  ''' </summary>
  Public Const LIVE_MODE_OP As IApplication.LiveModeOperations = IApplication.LiveModeOperations.SendOnly
  Public Const HAS_BINARY_POINTS As Boolean = True

  ''' <summary>
  ''' Settings are downloaded after both the first connect and a reconnect. These private flags
  ''' reach the rest of the program only through CommSettings.
  ''' </summary>
  Private Const DOWNLOAD_AFTER_INIT_CONNECT As Boolean = True
  Private Const DOWNLOAD_AFTER_RECONNECT As Boolean = True
  Private Const INIT_CONNECT_OPTION_EDIT As Boolean = False
  Private Const HAS_ADVANCED_CONNECT_PROP As Boolean = True
#End Region

#Region "Variables"
#End Region

#Region "Constructor"
#End Region

#Region "Properties"

  ''' <summary>
  ''' Starts at 1 and can be changed at run time, unlike the constants above.
  ''' </summary>
  Private _internalVersion As Integer = 1
  Public Property InternalVersion() As Integer Implements IProgramData.InternalVersion
    Get
      Return _internalVersion
    End Get
    Set(ByVal Value As Integer)
      _internalVersion = Value
    End Set
  End Property


  ''' <summary>
  ''' The upgrade properties are run-time state. Until set, they hold no version, an empty detail
  ''' collection, no file and an empty name.
  ''' </summary>
  Private _upgradeDataFileVersion As String
  Public Property UpgradeDataFileVersion() As String Implements IProgramData.UpgradeDataFileVersion
    Get
      Return _upgradeDataFileVersion
    End Get
    Set(ByVal Value As String)
      _upgradeDataFileVersion = Value
    End Set
  End Property

  Private _upgradeFileDetails As New DeviceRangeInfoCollection
  Public Property UpgradeFileDetails() As DeviceRangeInfoCollection Implements IProgramData.UpgradeFileDetails
    Get
      Return _upgradeFileDetails
    End Get
    Set(ByVal Value As DeviceRangeInfoCollection)
      _upgradeFileDetails = Value
    End Set
  End Property

  Private _upgradeFileExists As Boolean = False
  Public Property UpgradeFileExists() As Boolean Implements IProgramData.UpgradeFileExists
    Get
      Return _upgradeFileExists
    End Get
    Set(ByVal Value As Boolean)
      _upgradeFileExists = Value
    End Set
  End Property

  Private _upgradeFileName As String = String.Empty
  Public Property UpgradeFileName() As String Implements IProgramData.UpgradeFileName
    Get
      Return _upgradeFileName
    End Get
    Set(ByVal Value As String)
      _upgradeFileName = Value
    End Set
  End Property

  ''' <summary>
  ''' The file that is currently being operated on is an In-Beta file.
  ''' </summary>
  ''' <remarks></remarks>
  Private _DataFileInBeta As Boolean = True

  ''' <summary>
  ''' Set to false if this is an official release. Used in Title Bar to display the term "Beta".
  ''' </summary>
  ''' <remarks></remarks>
  Private _displayBetaString As Boolean = True


  ''' <summary>
  ''' Test mode starts on and edit mode off. Both can be changed through IProgramData.
  ''' </summary>
  Private _inEditMode As Boolean = False
  Private _inTestMode As Boolean = True
  ''' <summary>
  ''' Starts True while IN_BETA_MODE is False. The beta string therefore stays in the title until
  ''' something sets this property to False.
  ''' </summary>
  Public Property DisplayBetaString() As Boolean Implements IProgramData.DisplayBetaString
    Get
      Return _displayBetaString
    End Get
    Set(ByVal value As Boolean)
      _displayBetaString = value
    End Set
  End Property
  Public Property InEditMode() As Boolean Implements IProgramData.InEditMode
    Get
      Return _inEditMode
    End Get
    Set(ByVal value As Boolean)
      _inEditMode = value
    End Set
  End Property

  Public Property InTestMode() As Boolean Implements IProgramData.InTestMode
    Get
      Return _inTestMode
    End Get
    Set(ByVal value As Boolean)
      _inTestMode = value
    End Set
  End Property


  ''' <summary>
  ''' Name of the application.
  ''' </summary>
  ''' <value>String</value>
  ''' <returns>String</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property AppNamespace() As String Implements IProgramData.AppNamespace
    Get
      Return APP_NAME_SPACE
    End Get
  End Property

  ''' <summary>
  ''' Default IP Port.
  ''' </summary>
  ''' <value>String</value>
  ''' <returns>String</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property ConnIPPort() As String Implements IProgramData.ConnIPPort
    Get
      Return CONN_IPPORT
    End Get
  End Property


  ''' <summary>
  ''' Enabled communication method for the application. 
  ''' Using <see cref="IConnection.ConnectionMethod">ConnectionMethod</see> as enum list for available port types.
  ''' </summary>
  ''' <value>ConnectionMethod</value>
  ''' <returns>ConnectionMethod</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property ConnList() As IConnection.ConnectionMethod Implements IProgramData.ConnList
    Get
      Return CONN_LIST
    End Get
  End Property

  ''' <summary>
  ''' Enabled communication method for the application during firmware upload.
  ''' Using <see cref="IConnection.ConnectionMethod">ConnectionMethod</see> as enum list for available port types.
  ''' </summary>
  ''' <value>ConnectionMethod</value>
  ''' <returns>ConnectionMethod</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property ConnListFirmwareUpload() As IConnection.ConnectionMethod Implements IProgramData.ConnListFirmwareUpload
    Get
      Return CONN_LIST_FIRMWARE_UPLOAD
    End Get
  End Property

  ''' <summary>
  ''' When this property is set to TRUE, the file name for the Offline Settings File is automatically created upon successful connection. 
  ''' When it is set to FALSE, Bestcom does not create the file name automatically.  
  ''' </summary>
  ''' <value>Boolean</value>
  ''' <returns>Boolean</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property CreateNewFileOnDownload() As Boolean Implements IProgramData.CreateNewFileOnDownload
    Get
      Return CREATE_NEW_FILE_ON_DOWNLOAD
    End Get
  End Property

  ''' <summary>
  ''' Tells the program the database name of the device.
  ''' </summary>
  ''' <value>String</value>
  ''' <returns>String</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property DatabaseFileName() As String Implements IProgramData.DatabaseFileName
    Get
      Return DATABASE_FILENAME
    End Get
  End Property

  ''' <summary>
  ''' Version of the data file.  This is used to verify whether the data file supports 
  ''' all the settings and options for the device.
  ''' </summary>
  ''' <value>String</value>
  ''' <returns>String</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property DataFileVersion() As String Implements IProgramData.DataFileVersion
    Get
      Return DATA_FILE_VERSION
    End Get
  End Property

  ''' <summary>
  ''' Enable flag for Language support for programs using Setting Group.
  ''' </summary>
  ''' <value>Boolean</value>
  ''' <returns>Boolean</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property DeviceLanguageIsEnabled() As Boolean Implements IProgramData.DeviceLanguageIsEnabled
    Get
      Return DEVICE_LANGUAGE_IS_ENABLED
    End Get
  End Property

  ''' <summary>
  ''' Enable flag for Font Handling.
  ''' </summary>
  ''' <value>Boolean</value>
  ''' <returns>Boolean</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property DeviceFontIsEnabled() As Boolean Implements IProgramData.DeviceFontIsEnabled
    Get
      Return DEVICE_FONT_IS_ENABLED
    End Get
  End Property

  ''' <summary>
  ''' Unique Device name, used for lookups in the database.
  ''' </summary>
  ''' <value>String</value>
  ''' <returns>String</returns>
  ''' <remarks>Must be unique from other devices.</remarks>
  Public ReadOnly Property DeviceName() As String Implements IProgramData.DeviceName
    Get
      Return DEVICE_NAME
    End Get
  End Property

  ''' <summary>
  ''' Device type from the <see cref="IDeviceData.ProductTypes">ProductTypes</see> enum.
  ''' </summary>
  ''' <value>ProductTypes</value>
  ''' <returns>ProductTypes</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property DeviceType() As IDeviceData.ProductTypes Implements IProgramData.DeviceType
    Get
      Return DEVICE_TYPE
    End Get
  End Property

  ''' <summary>
  ''' Determines if program is in Beta Mode, allows for testing different features.
  ''' </summary>
  ''' <value>Boolean</value>
  ''' <returns>Boolean</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property InBetaMode() As Boolean Implements IProgramData.InBetaMode
    Get
      Return IN_BETA_MODE
    End Get
  End Property

  ''' <summary>
  ''' Enable flag for Logic Support.
  ''' </summary>
  ''' <value>Boolean</value>
  ''' <returns>Boolean</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property LogicIsEnabled() As Boolean Implements IProgramData.LogicIsEnabled
    Get
      Return LOGIC_IS_ENABLED
    End Get
  End Property

  ''' <summary>
  ''' Defines where the file version is the Logic Library file.
  ''' </summary>
  Public ReadOnly Property LogicLibraryFileVersion As String Implements IProgramData.LogicLibraryFileVersion
    Get
      Return LOGIC_LIBRARY_FILE_VERSION
    End Get
  End Property

  ''' <summary>
  ''' Defines where the file version is the Logic Plc Code file.
  ''' </summary>
  Public ReadOnly Property LogicPlcCodeVersion As String Implements IProgramData.LogicPlcCodeVersion
    Get
      Return LOGIC_PLC_CODE_VERSION
    End Get
  End Property

  ''' <summary>
  ''' Defines where the file version is the Logic Xml file.
  ''' </summary>
  Public ReadOnly Property LogicXmlFileVersion As String Implements IProgramData.LogicXmlFileVersion
    Get
      Return LOGIC_XML_FILE_VERSION
    End Get
  End Property

  Public ReadOnly Property ViewLogicLibraryEnabled As Boolean Implements IProgramData.ViewLogicLibraryEnabled
    Get
      Return VIEW_LOGIC_LIBRARY_ENABLED
    End Get
  End Property

  ''' <summary>
  ''' Enable flag for Metering Support.
  ''' </summary>
  ''' <value>Boolean</value>
  ''' <returns>Boolean</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property MeteringIsEnabled() As Boolean Implements IProgramData.MeteringIsEnabled
    Get
      Return METERING_IS_ENABLED
    End Get
  End Property

  ''' <summary>
  ''' Defines the version of the package file.
  ''' </summary>
  Public ReadOnly Property PackageFileCC As Integer Implements IProgramData.PackageFileCC
    Get
      Return PACKAGEFILECCVERSION
    End Get
  End Property

  ''' <summary>
  ''' This Constant is used to track changes to the data and program files.
  ''' It is set as a constant that we update at design time.
  ''' </summary>
  Public ReadOnly Property ProgramCC As Integer Implements IProgramData.ProgramCC
    Get
      Return PROGRAMCCVERSION
    End Get
  End Property

  ''' <summary>
  ''' Defines the root namespace for the application.
  ''' </summary>
  Public ReadOnly Property RootNamespace As String Implements IProgramData.RootNamespace
    Get
      Return ROOT_NAME_SPACE
    End Get
  End Property

  ''' <summary>
  ''' Defines the version of the shell.
  ''' </summary>
  Public ReadOnly Property ShellCCVersion As Integer Implements IProgramData.ShellCCVersion
    Get
      Return SHELL_CC_VERSION
    End Get
  End Property

  ''' <summary>
  ''' Defines the action to take when the program gives up live data communications. (viewing meters)
  ''' </summary>
  Public ReadOnly Property LiveModeOperation As MainLibrary.IApplication.LiveModeOperations Implements IProgramData.LiveModeOperation
    Get
      Return LIVE_MODE_OP
    End Get
  End Property

  ''' <summary>
  ''' Defines whether or not to support binary points.
  ''' </summary>
  Public ReadOnly Property HasBinaryPoints As Boolean Implements IProgramData.HasBinaryPoints
    Get
      Return HAS_BINARY_POINTS
    End Get
  End Property

  ''' <summary>
  ''' Defines whether or not the device must be rebooted in order for the settings in the 
  ''' PartNumbersAndStyles dialog to be sent to the device.
  ''' </summary>
  Public ReadOnly Property DeviceRebootRequired As Boolean Implements IProgramData.DeviceRebootRequired
    Get
      ' Always False, so settings from the PartNumbersAndStyles dialog are sent without
      ' requiring a reboot.
      Return False
    End Get
  End Property

  ''' <summary>
  ''' Version of the settings file.  This is used to verify whether the settings file supports 
  ''' all the settings and options for the device in the current version of the program.
  ''' </summary>
  Public ReadOnly Property WindowWorkspaceFileVersion As String Implements IProgramData.WindowWorkspaceFileVersion
    Get
      Return WINDOWSWORKSPACEFILEVERSION
    End Get
  End Property

  ''' <summary>
  ''' Settings for the communications portion of the program
  ''' </summary>
  Public ReadOnly Property CommSettings As Basler.IXSATRO.Communications.CommSettings Implements IProgramData.CommSettings
    Get
      ' A new CommSettings is built on every read. A caller that edits the returned object does
      ' not affect later reads.
      Dim s As New Basler.IXSATRO.Communications.CommSettings
      s.AutoReconnectEnable = AUTO_RECONNECT_ENABLE
      s.ConnIPPort = CONN_IPPORT
      s.DownloadAfterInitConnect = DOWNLOAD_AFTER_INIT_CONNECT
      s.DownloadAfterReconnect = DOWNLOAD_AFTER_RECONNECT
      s.HasAdvancedConnectProp = HAS_ADVANCED_CONNECT_PROP
      s.InitConnectOptionEdit = INIT_CONNECT_OPTION_EDIT
      s.IsUsbViaSerial = IS_USB_VIA_SERIAL
      Return s
    End Get
  End Property


#End Region

#Region "Public Methods"
#End Region

#Region "Private/Protected Methods"
  ''' <summary>
  ''' All state comes from field initializers and constants.
  ''' </summary>
  Public Sub New()
  End Sub
#End Region

End Class
