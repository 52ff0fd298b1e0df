Option Explicit On 
Option Strict On
Option Infer Off

Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Describes this device to the shell through IProgramData. Most members just return a
''' constant, so behaviour is changed by editing the constants, not the properties.
''' </summary>
Public Class ProgramData
    Implements IProgramData

#Region "Module-Specific Information Variables"
    ' These variables are set by each module developer for their specific module string data
    '***************************************************************
    '*** UPDATE VERSIONS in Shell and Modules if appropriate     ***
    '*** i.e. if new data file is added, update its version     ***
    '*** Program Data on a new release                          ***
    '***************************************************************

    ' ************************************************************************
    ' Update all these version number when:
    ' 1. Data file is changed and test data is updated - update data file,logic and library version numberss
    ' 2. If changes are made and only logic needs to be tested - update logic and library version numbers
    ' 3. A new logic file is added - update library version
    ' Do not change any version number without QE approval. DL/UL will not know the program function
    ' if file has been changed without a version change.
    ' ************************************************************************
    Public Const DATA_FILE_VERSION As String = "VER=01"
    ''' <summary>
    ''' These follow the same "VER=nn" form as DATA_FILE_VERSION. Raise them under the rules
    ''' above.
    ''' </summary>
    Public Const LOGIC_XML_FILE_VERSION As String = "VER=01"
    Public Const LOGIC_PLC_CODE_VERSION As String = "VER=01"
    Public Const LOGIC_LIBRARY_FILE_VERSION As String = "VER=01"
    ''' <summary>
    ''' Exposed through WindowWorkspaceFileVersion. Note the spelling differs between the
    ''' constant and the property.
    ''' </summary>
    Public Const WINDOWSWORKSPACEFILEVERSION As String = "VER=01"
    Public Const VIEW_LOGIC_LIBRARY_ENABLED As Boolean = False

    '** Module-specific information
    Public Const DEVICE_NAME As String = "Load Share Module"
    Public Const DEVICE_TYPE As DeviceLibrary.IDeviceData.ProductTypes = DeviceLibrary.IDeviceData.ProductTypes.LoadShareModule
    ''' <summary>
    ''' Returned unchanged by DatabaseFileName.
    ''' </summary>
    Public Const DATABASE_FILENAME As String = "LoadShareModule.dat"

    ' If this module is in Beta - SET TO TRUE - This puts "BETA" to the splash screen and 
    ' a beta statement is added under the about form.  
    ' 
    '*** SET TO FALSE for official release when and only when QE certifies this package ***
    '
    Public Const IN_BETA_MODE As Boolean = False

    ' Increment this number by one anytime there is a change to the
    ' data model or to the code base that might create any backwards
    ' compatibility issues.  The shell will trap attempting to import a
    ' configuration over version "n-1" i.e. one version less than the below
    ' version.  The first version will be 1.
    '
    '*** Inform QE and CM any time this version is changed.  Do not touch unless instructed ***)
    '
    Public Const PROGRAMCCVERSION As Integer = 1
    ''' <summary>
    ''' Bound to PROGRAMCCVERSION, so raising the program version raises the package file
    ''' version with it.
    ''' </summary>
    Public Const PACKAGEFILECCVERSION As Integer = PROGRAMCCVERSION

    ' Increment this number by one anytime there is a change that requires the shell
    ' and this DLL to be compatible with one another.
    '
    '*** Inform QE and CM any time this version is changed.  Do not touch unless instructed ***
    '
    Public Const SHELL_CC_VERSION As Integer = 1
    ''' <summary>
    ''' Both namespace constants equal this file's Namespace declaration. Renaming the namespace
    ''' means updating both.
    ''' </summary>
    Public Const APP_NAME_SPACE As String = "Basler.IXSATRO.LoadShareModule"
    Public Const ROOT_NAME_SPACE As String = "Basler.IXSATRO.LoadShareModule"
    '
    'Connection Details
    '
    ' Available connection choices for making a comm connection to the relay 
    ' (Disabled/Serial/Ethernet)
    ' Set permanent connection choice any module supports
    Public Const CONN_LIST As IConnection.ConnectionMethod = IConnection.ConnectionMethod.Ethernet
    ''' <summary>
    ''' Firmware upload is also limited to Ethernet.
    ''' </summary>
    Public Const CONN_LIST_FIRMWARE_UPLOAD As IConnection.ConnectionMethod = IConnection.ConnectionMethod.Ethernet
    'Available connection choices for making a comm connection to the relay 
    'Set permanent connection choice 
    Private Const IS_USB_VIA_SERIAL As Boolean = False
    ''' <summary>
    ''' These private settings reach the shell only through the CommSettings property below.
    ''' </summary>
    Private Const AUTO_RECONNECT_ENABLE As Boolean = False

    'Set Port
    Public Const CONN_IPPORT As String = "2103"

    ' Set Create New File On Download to True/False
    ' Create new file everytime device is downloaded - False keeps unsaved configuration until save menu chosen
    Public Const CREATE_NEW_FILE_ON_DOWNLOAD As Boolean = True

    ' Some devices have features such as Logic, Metering, Language Selection and Fonts and Groups that can be enabled/disabled
    ' Use this structure to view or hide these features
    ' This will automatically enable/disable menu choices - It may require some screen/code changes as well
    ' Logic is probably the most used
    Public Const LOGIC_IS_ENABLED As Boolean = False
    ''' <summary>
    ''' Each flag is returned as-is by its matching property. Turning one on may also need
    ''' screen or code changes, as noted above.
    ''' </summary>
    Public Const METERING_IS_ENABLED As Boolean = False
    Public Const DEVICE_LANGUAGE_IS_ENABLED As Boolean = False
    Public Const DEVICE_FONT_IS_ENABLED As Boolean = False

    ' Some devices have multiple setting groups - Set to number of groups to make available in IXSATRO
    Public Const NUM_SETTING_GROUPS As Integer = 0

    ' Does the module allow operations on the device during LIVE mode (Like change settings)
    Public Const LIVE_MODE_OP As IApplication.LiveModeOperations = IApplication.LiveModeOperations.ViewOnly

    ' Device has binary input or output points
    Public Const HAS_BINARY_POINTS As Boolean = False

#End Region  ' Module-Specific Information Variables

    ''' <summary>
    ''' Starts at 1. Any caller can overwrite it through InternalVersion.
    ''' </summary>
    Private _internalVersion As Integer = 1
    Private _childFormIdentifier As String
    ''' <summary>
    ''' Stays Nothing until set through UpgradeDataFileVersion.
    ''' </summary>
    Private _upgradeDataFileVersion As String
    Private _upgradeFileExists As Boolean
    ''' <summary>
    ''' Starts as an empty string, not Nothing, so UpgradeFileName returns Nothing only if a
    ''' caller assigns it.
    ''' </summary>
    Private _upgradeFileName As String = String.Empty
    ''' <summary>
    ''' Starts as an empty collection, so UpgradeFileDetails is not Nothing until a caller
    ''' replaces it.
    ''' </summary>
    Private _upgradeFileDetails As New DeviceRangeInfoCollection
    Private _DataFileInBeta As Boolean = True
    ''' <summary>
    ''' Downloads after the first connect but not after a reconnect. Auto-reconnect itself is
    ''' off through AUTO_RECONNECT_ENABLE.
    ''' </summary>
    Private Const DOWNLOAD_AFTER_INIT_CONNECT As Boolean = True
    Private Const DOWNLOAD_AFTER_RECONNECT As Boolean = False
    Private Const INIT_CONNECT_OPTION_EDIT As Boolean = False
    Private Const HAS_ADVANCED_CONNECT_PROP As Boolean = False

#Region "General Properties"

    ReadOnly Property AppNamespace() As String Implements IProgramData.AppNamespace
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

    ''' <summary>
    ''' True starts a new file on every download instead of keeping unsaved configuration.
    ''' </summary>
    Public ReadOnly Property CreateNewFileOnDownload() As Boolean Implements IProgramData.CreateNewFileOnDownload
        Get
            Return CREATE_NEW_FILE_ON_DOWNLOAD
        End Get
    End Property

    ReadOnly Property DatabaseFileName() As String Implements IProgramData.DatabaseFileName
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

    ''' <summary>
    ''' Defaults to True and can be changed at run time. It is separate from IN_BETA_MODE, which
    ''' is fixed at False.
    ''' </summary>
    Public Property DisplayBetaString() As Boolean Implements IProgramData.DisplayBetaString
        Get
            Return _displayBetaString
        End Get
        Set(ByVal Value As Boolean)
            _displayBetaString = Value
        End Set
    End Property
    Private _displayBetaString As Boolean = True

    Public ReadOnly Property InBetaMode() As Boolean Implements IProgramData.InBetaMode
        Get
            Return IN_BETA_MODE
        End Get
    End Property

    ''' <summary>
    ''' Run-time flag that starts False. Nothing in this class reads it.
    ''' </summary>
    Public Property InEditMode() As Boolean Implements IProgramData.InEditMode
        Get
            Return _inEditMode
        End Get
        Set(ByVal Value As Boolean)
            _inEditMode = Value
        End Set
    End Property
    Private _inEditMode As Boolean = False

    ''' <summary>
    ''' Starts at 1, taken from _internalVersion.
    ''' </summary>
    Public Property InternalVersion() As Integer Implements IProgramData.InternalVersion
        Get
            Return _internalVersion
        End Get
        Set(ByVal Value As Integer)
            _internalVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False and is settable. It is separate from the beta and edit flags.
    ''' </summary>
    Public Property InTestMode() As Boolean Implements IProgramData.InTestMode
        Get
            Return _inTestMode
        End Get
        Set(ByVal Value As Boolean)
            _inTestMode = Value
        End Set
    End Property
    Private _inTestMode As Boolean = False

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

    ''' <summary>
    ''' Equals ProgramCC as long as PACKAGEFILECCVERSION stays bound to PROGRAMCCVERSION.
    ''' </summary>
    ReadOnly Property PackageFileCC() As Integer Implements IProgramData.PackageFileCC
        Get
            Return PACKAGEFILECCVERSION
        End Get
    End Property

    ReadOnly Property ProgramCC() As Integer Implements IProgramData.ProgramCC
        Get
            Return PROGRAMCCVERSION
        End Get
    End Property

    ReadOnly Property RootNamespace() As String Implements IProgramData.RootNamespace
        Get
            Return ROOT_NAME_SPACE
        End Get
    End Property

    ''' <summary>
    ''' ShellVersionCheck returns the literal 1 for the same purpose. Both must change together.
    ''' </summary>
    ReadOnly Property ShellCCVersion() As Integer Implements IProgramData.ShellCCVersion
        Get
            Return SHELL_CC_VERSION
        End Get
    End Property

#End Region

#Region "Live Mode Properties"

    ''' <summary>
    ''' ViewOnly lets live mode show settings but not change them.
    ''' </summary>
    Public ReadOnly Property LiveModeOperation() As IApplication.LiveModeOperations Implements IProgramData.LiveModeOperation
        Get
            Return LIVE_MODE_OP
        End Get
    End Property

#End Region

#Region "Real Time Grid Properties"

    Public ReadOnly Property HasBinaryPoints() As Boolean Implements IProgramData.HasBinaryPoints
        Get
            Return HAS_BINARY_POINTS
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Always True for this device. This is not a constant, so changing it means editing here.
    ''' </summary>
    Public ReadOnly Property DeviceRebootRequired() As Boolean Implements IProgramData.DeviceRebootRequired
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The version of the device file that needs to be upgraded
    ''' </summary>
    Public Property UpgradeDataFileVersion() As String Implements IProgramData.UpgradeDataFileVersion
        Get
            Return _upgradeDataFileVersion
        End Get
        Set(ByVal value As String)
            _upgradeDataFileVersion = value
        End Set
    End Property

    ''' <summary>
    ''' Contains the entire set of data for the BESTFlash files (Firmware and Startup image) that
    ''' is a collection of device type and revision range with the file used for that combination
    ''' </summary>
    Public Property UpgradeFileDetails() As DeviceRangeInfoCollection Implements IProgramData.UpgradeFileDetails
        Get
            ' Returns Nothing if a caller assigned Nothing.
            Return _upgradeFileDetails
        End Get
        Set(ByVal value As DeviceRangeInfoCollection)
            _upgradeFileDetails = value
        End Set
    End Property

    ''' <summary>
    ''' Indicates if the firmware file exists and can be used during upgrade
    ''' </summary>
    Public Property UpgradeFileExists() As Boolean Implements IProgramData.UpgradeFileExists
        Get
            Return _upgradeFileExists
        End Get
        Set(ByVal Value As Boolean)
            _upgradeFileExists = Value
        End Set
    End Property

    ''' <summary>
    ''' The name of the file to upgrade the device with
    ''' </summary>
    Public Property UpgradeFileName() As String Implements IProgramData.UpgradeFileName
        Get
            Return _upgradeFileName
        End Get
        Set(ByVal value As String)
            _upgradeFileName = value
        End Set
    End Property

    Public ReadOnly Property WindowWorkspaceFileVersion() As String Implements IProgramData.WindowWorkspaceFileVersion
        Get
            Return WINDOWSWORKSPACEFILEVERSION
        End Get
    End Property

    ''' <summary>
    ''' Builds a new CommSettings on every read. Changes one caller makes to its copy reach no
    ''' other caller and no later read. Fields not set here keep the CommSettings defaults.
    ''' </summary>
    Public ReadOnly Property CommSettings() As Communications.CommSettings Implements IProgramData.CommSettings
        Get
            Dim lCommSettings As New Communications.CommSettings()
            With lCommSettings
                .AutoReconnectEnable = AUTO_RECONNECT_ENABLE
                ' Passed as the string "2103", the same value ConnIPPort returns.
                .ConnIPPort = CONN_IPPORT
                .DownloadAfterInitConnect = DOWNLOAD_AFTER_INIT_CONNECT
                .DownloadAfterReconnect = DOWNLOAD_AFTER_RECONNECT
                .HasAdvancedConnectProp = HAS_ADVANCED_CONNECT_PROP
                .InitConnectOptionEdit = INIT_CONNECT_OPTION_EDIT
                .IsUsbViaSerial = IS_USB_VIA_SERIAL
            End With
            Return lCommSettings
        End Get
    End Property
End Class
