' Holds the fixed description of the DGC-2020ES device plugin as constants and hands it to the
' host through the IProgramData members. Most read-only members return one constant unchanged, so
' editing that constant is the whole change. The few read-write members sit on instance fields
' that start at set defaults and are stored exactly as assigned. Several constants are Public so
' that other classes, such as the version check and startup classes, can read them by type name
' without an instance. CommSettings is the one member that builds anything: it assembles a new
' object from the private connection constants on every read.
Option Strict On
Option Explicit On 

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceLibrary


''' <summary>
''' Only the upgrade, version, beta-string and mode fields belong to an instance, so two instances
''' differ in nothing else and a fresh instance reports the same constants as any other.
''' </summary>
Public Class ProgramData
    Implements IProgramData

    ''' <summary>
    ''' Changes here also require a change in the tblDataFile Data - The Version that Starts with "Ver=", just below this.
    ''' </summary>
    Public Const DATAFILEVERSION As String = "VER=6"

    ' 4 - Updated generation of Bcpk file (IXSATROPlus project)
    Public Const PROGRAMCCVERSION As Integer = 4

    ''' <summary>
    ''' Returned by PackageFileCC. This value and the other two CC values are plain integers, unlike
    ''' the file versions below, which are handed out as whole strings with their VER= prefix.
    ''' </summary>
    Public Const PACKAGEFILECCVERSION As Integer = 3
    ''' <summary>
    ''' Read both by the IProgramData ShellCCVersion member and by the shell version check class, so
    ''' one change here updates both reports.
    ''' </summary>
    Public Const SHELLCCVERSION As Integer = 1
    Public Const LOGICXMLFILEVERSION As String = "VER=02"
    Public Const LOGICPLCCODEVERSION As String = "VER=01"
    Public Const LOGICLIBRARYFILEVERSION As String = "VER=01"
    Public Const WINDOWSWORKSPACEFILEVERSION As String = "VER=01"
    ''' <summary>
    ''' Returned by the ViewLogicLibraryEnabled member. It is independent of LOGIC_IS_ENABLED, so
    ''' logic stays enabled while this stays off.
    ''' </summary>
    Public Const VIEWLOGICLIBRARYENABLED As Boolean = False

    ''' <summary>
    ''' Also returned as the Name of the version check and startup classes, so changing it renames
    ''' the device in all three places at once.
    ''' </summary>
    Public Const DEVICENAME As String = "DGC-2020ES"
    Public Const DEVICETYPE As IDeviceData.ProductTypes = IDeviceData.ProductTypes.DGC2020ES
    ''' <summary>
    ''' Returned by DatabaseFileName as a bare file name with no folder part.
    ''' </summary>
    Public Const DATABASE_FILENAME As String = "DGC-2020ES.dat"

    ''' <summary>
    ''' When set, this flag puts the Beta tab and ruler, etc. on the docked window and PC file.
    ''' </summary>
    Public Const INBETAMODE As Boolean = False

    ''' <summary>
    ''' This value keeps the hyphen, while ROOT_NAME_SPACE replaces it with an underscore. A Visual
    ''' Basic identifier cannot hold a hyphen, so only the root form can match a namespace in code.
    ''' </summary>
    Public Const APP_NAME_SPACE As String = "Basler.IXSATRO.DGC-2020ES"
    Public Const ROOT_NAME_SPACE As String = "Basler.IXSATRO.DGC_2020ES"

    ''' <summary>
    ''' CONN_LIST also feeds the startup class's ConnectionList. Both this list and the firmware
    ''' upload list currently allow only USB.
    ''' </summary>
    Public Const CONN_LIST As IConnection.ConnectionMethod = IConnection.ConnectionMethod.USB
    Public Const CONN_LIST_FIRMWARE_UPLOAD As IConnection.ConnectionMethod = IConnection.ConnectionMethod.USB
    ''' <summary>
    ''' This constant and the other private constants below are not exposed on their own. They reach
    ''' callers only as fields of the object that CommSettings builds.
    ''' </summary>
    Private Const IS_USB_VIA_SERIAL As Boolean = True
    Private Const AUTO_RECONNECT_ENABLE As Boolean = True
    ''' <summary>
    ''' Kept as a string and returned by ConnIPPort, by CommSettings and by the version check
    ''' class's Conn_IPPort.
    ''' </summary>
    Public Const CONN_IPPORT As String = "2102"
    Public Const CREATE_NEW_FILE_ON_DOWNLOAD As Boolean = True
    Public Const LOGIC_IS_ENABLED As Boolean = True
    Public Const METERING_IS_ENABLED As Boolean = True
    Public Const DEVICE_LANGUAGE_IS_ENABLED As Boolean = True
    Public Const DEVICE_FONT_IS_ENABLED As Boolean = True

    '
    ' Supported Setting Groups
    '
    ' IMPORTANT: SETTING GROUPS ARE NOT CURRENTLY SUPPORTED
    '
    Public Const NUM_SETTING_GROUPS As Integer = 0

    '
    ' Emulation Modes
    '
    ''' <summary> 
    ''' Set this to LiveModeOperations.Emulation to support emulation mode operation
    ''' Set this to LiveModeOperations.Live to reduce functionality for significant test points in real time
    ''' </summary>
    Public Const LIVE_MODE_OP As IApplication.LiveModeOperations = IApplication.LiveModeOperations.NoLiveMode
    
    '
    ' Supported Test Points
    '
    ''' <summary> If this is set this indicates that the device can monitor a binary test points </summary>
    Public Const HAS_BINARY_POINTS As Boolean = False

    Private Const DOWNLOAD_AFTER_INIT_CONNECT As Boolean = True

    Private Const DOWNLOAD_AFTER_RECONNECT As Boolean = True

    Private Const INIT_CONNECT_OPTION_EDIT As Boolean = True

    Private Const HAS_ADVANCED_CONNECT_PROP As Boolean = True

    ''' <summary>
    ''' Starts at 1 and is replaced by whatever the setter receives; nothing here checks the value.
    ''' </summary>
    Private _internalVersion As Integer = 1

    ''' <summary>
    ''' Has no initializer, so UpgradeDataFileVersion returns Nothing until a value is set, whereas
    ''' UpgradeFileName starts as an empty string.
    ''' </summary>
    Private _upgradeDataFileVersion As String

    Private _upgradeFileExists As Boolean
    Private _upgradeFileName As String = String.Empty

    ''' <summary>
    ''' Created with the instance so that the getter returns a usable collection before any
    ''' assignment. The setter swaps the reference, so a caller holding the old collection no longer
    ''' sees the current one.
    ''' </summary>
    Private _upgradeFileDetails As New DeviceRangeInfoCollection

    Private _DataFileInBeta As Boolean = True

#Region "Properties"

    '---------------------------------------------------------------
    ' Properties
    '---------------------------------------------------------------

    Private _displayBetaString As Boolean = True

    ''' <summary>
    ''' A new instance starts outside edit mode and outside test mode.
    ''' </summary>
    Private _inEditMode As Boolean = False

    Private _inTestMode As Boolean = False


#End Region 'Properties

#Region "IProgramData interface"

    ''' <summary>
    ''' Like the other read-write members in this region, it stores and returns the value unchanged,
    ''' with no validation or change notification.
    ''' </summary>
    Public Property InternalVersion() As Integer Implements IProgramData.InternalVersion
        Get
            Return _internalVersion
        End Get
        Set(ByVal value As Integer)
            _internalVersion = value
        End Set
    End Property

    Public Property UpgradeDataFileVersion() As String Implements IProgramData.UpgradeDataFileVersion
        Get
            Return _upgradeDataFileVersion
        End Get
        Set(ByVal value As String)
            _upgradeDataFileVersion = value
        End Set
    End Property

    Public Property UpgradeFileDetails As DeviceRangeInfoCollection Implements IProgramData.UpgradeFileDetails
        Get
            Return _upgradeFileDetails
        End Get
        Set(ByVal value As DeviceRangeInfoCollection)
            _upgradeFileDetails = value
        End Set
    End Property

    ''' <summary>
    ''' Starts False. Nothing here ties it to UpgradeFileName, so the two are set separately.
    ''' </summary>
    Public Property UpgradeFileExists() As Boolean Implements IProgramData.UpgradeFileExists
        Get
            Return _upgradeFileExists
        End Get
        Set(ByVal value As Boolean)
            _upgradeFileExists = value
        End Set
    End Property

    Public Property UpgradeFileName() As String Implements IProgramData.UpgradeFileName
        Get
            Return _upgradeFileName
        End Get
        Set(ByVal value As String)
            _upgradeFileName = value
        End Set
    End Property

    ''' <summary>
    ''' Starts True, unlike the edit and test mode flags, which start False.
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
    ''' Each read-only member from here on returns a single constant, so its value is changed at the
    ''' constant, not in the property.
    ''' </summary>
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

    ''' <summary>
    ''' Visual Basic names are not case sensitive, so a property called DataFileVersion would clash
    ''' with the constant DATAFILEVERSION. The IProgramData_ prefix avoids that clash, and callers
    ''' still see the DataFileVersion name through the interface. The other prefixed members follow
    ''' the same pattern for the same reason.
    ''' </summary>
    Public ReadOnly Property IProgramData_DataFileVersion As String _
               Implements IProgramData.DataFileVersion
        Get
            Return DATAFILEVERSION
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

    Public ReadOnly Property IProgramData_DeviceName As String _
               Implements IProgramData.DeviceName
        Get
            Return DEVICENAME
        End Get
    End Property

    Public ReadOnly Property IProgramData_DeviceType As IDeviceData.ProductTypes _
               Implements IProgramData.DeviceType
        Get
            Return DEVICETYPE
        End Get
    End Property

    Public ReadOnly Property IProgramData_InBetaMode As Boolean _
               Implements IProgramData.InBetaMode
        Get
            Return INBETAMODE
        End Get
    End Property

    Public ReadOnly Property LogicIsEnabled() As Boolean Implements IProgramData.LogicIsEnabled
        Get
            Return LOGIC_IS_ENABLED
        End Get
    End Property

    Public ReadOnly Property IProgramData_LogicLibraryFileVersion As String _
               Implements Basler.IXSATRO.MainLibrary.IProgramData.LogicLibraryFileVersion
        Get
            Return LOGICLIBRARYFILEVERSION
        End Get
    End Property

    Public ReadOnly Property IProgramData_LogicPlcCodeVersion As String _
               Implements Basler.IXSATRO.MainLibrary.IProgramData.LogicPlcCodeVersion
        Get
            Return LOGICPLCCODEVERSION
        End Get
    End Property

    Public ReadOnly Property IProgramData_LogicXmlFileVersion As String _
                Implements IProgramData.LogicXmlFileVersion
        Get
            Return LOGICXMLFILEVERSION
        End Get
    End Property

    Public ReadOnly Property IProgramData_ViewLogicLibraryEnabled As Boolean _
                Implements Basler.IXSATRO.MainLibrary.IProgramData.ViewLogicLibraryEnabled
        Get
            Return VIEWLOGICLIBRARYENABLED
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

    Public ReadOnly Property IProgramData_ShellCCVersion As Integer _
               Implements IProgramData.ShellCCVersion
        Get
            Return SHELLCCVERSION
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
    ''' Unlike its neighbours, this answer is a literal with no matching constant, so it has to be
    ''' changed here.
    ''' </summary>
    Public ReadOnly Property DeviceRebootRequired() As Boolean Implements IProgramData.DeviceRebootRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property WindowWorkspaceFileVersion() As String Implements IProgramData.WindowWorkspaceFileVersion
        Get
            Return WINDOWSWORKSPACEFILEVERSION
        End Get
    End Property

    ''' <summary>
    ''' Each read builds a new CommSettings and new port lists, so changes a caller makes to the
    ''' result are lost on the next read. The serial list holds two entries in order: first 115200
    ''' baud with flow control, then 9600 baud without it, both with eight data bits, no parity and
    ''' one stop bit. The modem list holds only the 9600 baud entry. UseSpecialModemHandling is a
    ''' literal True.
    ''' </summary>
    Public ReadOnly Property CommSettings As Communications.CommSettings Implements IProgramData.CommSettings
        Get
            Return New Communications.CommSettings With {.AutoReconnectEnable = AUTO_RECONNECT_ENABLE,
                                                        .ConnIPPort = CONN_IPPORT,
                                                        .DownloadAfterInitConnect = DOWNLOAD_AFTER_INIT_CONNECT,
                                                        .DownloadAfterReconnect = DOWNLOAD_AFTER_RECONNECT,
                                                        .HasAdvancedConnectProp = HAS_ADVANCED_CONNECT_PROP,
                                                        .InitConnectOptionEdit = INIT_CONNECT_OPTION_EDIT,
                                                        .IsUsbViaSerial = IS_USB_VIA_SERIAL,
                                                        .UseSpecialModemHandling = True,
                                                        .SerialPortParameters =
                                                        New List(Of SerialPortSettings) From {
                                                           New SerialPortSettings With
                                                              {
                                                                  .BaudRate = SerialPortSettings.BaudRates.Baud_115200,
                                                                  .DataBits = SerialPortSettings.DataBitSettings.Eight,
                                                                  .Parity = IO.Ports.Parity.None,
                                                                  .StopBits = IO.Ports.StopBits.One,
                                                                  .FlowControlEnabled = True
                                                              },
                                                           New SerialPortSettings With
                                                              {
                                                                  .BaudRate = SerialPortSettings.BaudRates.Baud_9600,
                                                                  .DataBits = SerialPortSettings.DataBitSettings.Eight,
                                                                  .Parity = IO.Ports.Parity.None,
                                                                  .StopBits = IO.Ports.StopBits.One,
                                                                  .FlowControlEnabled = False
                                                              }
                                                        },
                                                       .ModemParameters =
                                                        New List(Of SerialPortSettings) From {
                                                           New SerialPortSettings With
                                                               {
                                                                   .BaudRate = SerialPortSettings.BaudRates.Baud_9600,
                                                                   .DataBits = SerialPortSettings.DataBitSettings.Eight,
                                                                   .Parity = IO.Ports.Parity.None,
                                                                   .StopBits = IO.Ports.StopBits.One,
                                                                   .FlowControlEnabled = False
                                                               }
                                                        }
                                                  }
        End Get
    End Property

#End Region 'IProgramData interface

End Class
