' Supplies the host application, through IProgramData, with the fixed configuration of one device
' model: its identity, file-format version tags, compatibility numbers, connection method and
' port, and feature switches. Nearly every property returns a compile-time constant, so changing
' that behaviour means editing the constant in the region below. A few read-write properties hold
' state that callers set and read back later: edit, test and beta-display modes, the internal
' version and the upgrade file details. CommSettings gathers the private connection constants into
' a new settings object on each read.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary

Public Class ProgramData
    Implements IProgramData

#Region " Constants "
    ''' <summary>
    ''' The version tags are strings of the form VER= plus two digits, not numbers. The matching
    ''' properties (DataFileVersionValue and the others) return the whole text unchanged.
    ''' </summary>
    Public Const DATAFILEVERSION As String = "VER=18"
    Public Const LOGICXMLFILEVERSION As String = "VER=05"
    Public Const LOGICPLCCODEVERSION As String = "VER=01"
    Public Const LOGICLIBRARYFILEVERSION As String = "VER=01"
    Public Const WINDOWSWORKSPACEFILEVERSION As String = "VER=01"

    ''' <summary>
    ''' Independent of LOGIC_IS_ENABLED. Logic stays enabled while ViewLogicLibraryEnabledValue
    ''' reports False.
    ''' </summary>
    Public Const VIEWLOGICLIBRARYENABLED As Boolean = False
    ''' <summary>
    ''' DATABASE_FILENAME repeats this name as a separate literal, so renaming the device does not
    ''' rename the database file.
    ''' </summary>
    Public Const DEVICENAME As String = "BE1-11"
    Public Const DEVICETYPE As IDeviceData.ProductTypes = Basler.DeviceLibrary.IDeviceData.ProductTypes.BE1
    Public Const DATABASE_FILENAME As String = "BE1-11.dat"

    ''' <summary>
    ''' Fixed at compile time and reported by InBetaModeValue. The runtime-settable beta display
    ''' flag is the separate _displayBetaString.
    ''' </summary>
    Public Const INBETAMODE As Boolean = False
    ''' <summary>
    ''' These compatibility integers are exposed by ProgramCC, PackageFileCC and
    ''' ShellCCVersionValue.
    ''' </summary>
    Public Const PROGRAMCCVERSION As Integer = 17
    Public Const PACKAGEFILECCVERSION As Integer = 6
    Public Const SHELLCCVERSION As Integer = 1
    Public Const APP_NAME_SPACE As String = "Basler.IXSATRO.BE1-11"
    ''' <summary>
    ''' Uses an underscore where APP_NAME_SPACE has a hyphen, because a Visual Basic namespace
    ''' identifier cannot contain a hyphen.
    ''' </summary>
    Public Const ROOT_NAME_SPACE As String = "Basler.IXSATRO.BE1_11"

    ''' <summary>
    ''' Normal connections and firmware upload are configured separately so they can differ. Both
    ''' are currently Ethernet.
    ''' </summary>
    Public Const CONN_LIST As IConnection.ConnectionMethod = IConnection.ConnectionMethod.Ethernet
    Public Const CONN_LIST_FIRMWARE_UPLOAD As IConnection.ConnectionMethod = IConnection.ConnectionMethod.Ethernet

    ''' <summary>
    ''' Private connection switches like these reach callers only through the CommSettings property.
    ''' </summary>
    Private Const IS_USB_VIA_SERIAL As Boolean = False
    Private Const AUTO_RECONNECT_ENABLE As Boolean = False

    ''' <summary>
    ''' Kept as text. Both ConnIPPort and CommSettings read this one constant, so one edit changes
    ''' both.
    ''' </summary>
    Public Const CONN_IPPORT As String = "2102"
    Public Const CREATE_NEW_FILE_ON_DOWNLOAD As Boolean = True

    Public Const LOGIC_IS_ENABLED As Boolean = True
    Public Const METERING_IS_ENABLED As Boolean = True
    Public Const DEVICE_LANGUAGE_IS_ENABLED As Boolean = False
    Public Const DEVICE_FONT_IS_ENABLED As Boolean = False

    ''' <summary>
    ''' No property in this class exposes this value, so callers must read
    ''' ProgramData.NUM_SETTING_GROUPS directly.
    ''' </summary>
    Public Const NUM_SETTING_GROUPS As Integer = 4

    ' Live mode only sends each setting (no automatic save or activate)
    Public Const LIVE_MODE_OP As Basler.IXSATRO.MainLibrary.IApplication.LiveModeOperations = Basler.IXSATRO.MainLibrary.IApplication.LiveModeOperations.SendOnly

    ' Constant to enable WindowHVI Points Text Replace on Save.
    Public Const HAS_BINARY_POINTS As Boolean = True

    ''' <summary>
    ''' With both download flags False, connecting or reconnecting does not request a download.
    ''' Editing the initial connect option and the advanced connect properties stay available.
    ''' </summary>
    Private Const DOWNLOAD_AFTER_INIT_CONNECT As Boolean = False
    Private Const DOWNLOAD_AFTER_RECONNECT As Boolean = False
    Private Const INIT_CONNECT_OPTION_EDIT As Boolean = True
    Private Const HAS_ADVANCED_CONNECT_PROP As Boolean = True

#End Region

#Region " Member Variables "

    ''' <summary>
    ''' Shared, so it is built once per type rather than per instance. The text keeps a {0}
    ''' placeholder for a later format call to fill.
    ''' </summary>
    Public Shared PrimaryUnitFormat As String = _
       MLString.ml_string(11122, "Primary {0}")

    ''' <summary>
    ''' Same shape as PrimaryUnitFormat, with its own message id and default text.
    ''' </summary>
    Public Shared SecondaryUnitFormat As String = _
       MLString.ml_string(11123, "Secondary {0}")

    ''' <summary>
    ''' Starts at 1 and changes only through InternalVersion. It is separate from the constant
    ''' version tags above.
    ''' </summary>
    Private _internalVersion As Integer = 1

    Private _childFormIdentifier As String

    ' Upgrade file name and details
    Private _upgradeDataFileVersion As String
    ''' <summary>
    ''' Together these fields record the upgrade file. The name starts as an empty string, while the
    ''' data file version starts as Nothing until UpgradeDataFileVersion is set.
    ''' </summary>
    Private _upgradeFileExists As Boolean
    Private _upgradeFileName As String = String.Empty
    ''' <summary>
    ''' Starts as an empty collection, so UpgradeFileDetails returns a usable object unless a caller
    ''' assigns Nothing.
    ''' </summary>
    Private _upgradeFileDetails As DataLibrary.DeviceRangeInfoCollection = _
        New DataLibrary.DeviceRangeInfoCollection

    Private _DataFileInBeta As Boolean = True
    ''' <summary>
    ''' Defaults: the beta string is shown, edit mode is off and test mode is on until a caller
    ''' changes them.
    ''' </summary>
    Private _displayBetaString As Boolean = True
    Private _inEditMode As Boolean = False
    Private _inTestMode As Boolean = True

#End Region

#Region "Public methods"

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

    Public ReadOnly Property ConnList() As IConnection.ConnectionMethod Implements MainLibrary.IProgramData.ConnList
        Get
            Return CONN_LIST
        End Get
    End Property

    Public ReadOnly Property ConnListFirmwareUpload() As IConnection.ConnectionMethod Implements MainLibrary.IProgramData.ConnListFirmwareUpload
        Get
            Return CONN_LIST_FIRMWARE_UPLOAD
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

    Public ReadOnly Property DataFileVersionValue() As String Implements Basler.IXSATRO.MainLibrary.IProgramData.DataFileVersion
        Get
            Return DATAFILEVERSION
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

    Public ReadOnly Property DeviceNameValue() As String Implements Basler.IXSATRO.MainLibrary.IProgramData.DeviceName
        Get
            Return DEVICENAME
        End Get
    End Property

    Public ReadOnly Property DeviceTypeValue() As IDeviceData.ProductTypes Implements Basler.IXSATRO.MainLibrary.IProgramData.DeviceType
        Get
            Return DEVICETYPE
        End Get
    End Property

    ''' <summary>
    ''' The only runtime-writable beta setting. It does not affect InBetaModeValue.
    ''' </summary>
    Public Property DisplayBetaString() As Boolean Implements MainLibrary.IProgramData.DisplayBetaString
        Get
            Return _displayBetaString
        End Get
        Set(ByVal Value As Boolean)
            _displayBetaString = Value
        End Set
    End Property

    Public ReadOnly Property InBetaModeValue() As Boolean Implements Basler.IXSATRO.MainLibrary.IProgramData.InBetaMode
        Get
            Return INBETAMODE
        End Get
    End Property

    ''' <summary>
    ''' Plain stored flag with no side effects on set. Any reaction to the mode change lives in the
    ''' caller.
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
    ''' Unlike the CC constants, this version is writable, and the last value set is what callers
    ''' read.
    ''' </summary>
    Public Property InternalVersion() As Integer Implements Basler.IXSATRO.MainLibrary.IProgramData.InternalVersion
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

    Public ReadOnly Property LogicIsEnabled() As Boolean Implements Basler.IXSATRO.MainLibrary.IProgramData.LogicIsEnabled
        Get
            Return LOGIC_IS_ENABLED
        End Get
    End Property

    Public ReadOnly Property LogicLibraryFileVersionValue() As String Implements MainLibrary.IProgramData.LogicLibraryFileVersion
        Get
            Return LOGICLIBRARYFILEVERSION
        End Get
    End Property

    Public ReadOnly Property LogicPlcCodeVersionValue() As String Implements MainLibrary.IProgramData.LogicPlcCodeVersion
        Get
            Return LOGICPLCCODEVERSION
        End Get
    End Property

    Public ReadOnly Property LogicXmlFileVersionValue() As String Implements Basler.IXSATRO.MainLibrary.IProgramData.LogicXmlFileVersion
        Get
            Return LOGICXMLFILEVERSION
        End Get
    End Property

    Public ReadOnly Property ViewLogicLibraryEnabledValue() As Boolean Implements MainLibrary.IProgramData.ViewLogicLibraryEnabled
        Get
            Return VIEWLOGICLIBRARYENABLED
        End Get
    End Property

    Public ReadOnly Property MeteringIsEnabled() As Boolean Implements Basler.IXSATRO.MainLibrary.IProgramData.MeteringIsEnabled
        Get
            Return METERING_IS_ENABLED
        End Get
    End Property

    Public ReadOnly Property PackageFileCC() As Integer Implements MainLibrary.IProgramData.PackageFileCC
        Get
            Return PACKAGEFILECCVERSION
        End Get
    End Property

    Public ReadOnly Property ProgramCC() As Integer Implements Basler.IXSATRO.MainLibrary.IProgramData.ProgramCC
        Get
            Return PROGRAMCCVERSION
        End Get
    End Property

    Public ReadOnly Property RootNamespace() As String Implements Basler.IXSATRO.MainLibrary.IProgramData.RootNamespace
        Get
            Return ROOT_NAME_SPACE
        End Get
    End Property

    Public ReadOnly Property ShellCCVersionValue() As Integer Implements Basler.IXSATRO.MainLibrary.IProgramData.ShellCCVersion
        Get
            Return SHELLCCVERSION
        End Get
    End Property

    Public ReadOnly Property LiveModeOperation() As Basler.IXSATRO.MainLibrary.IApplication.LiveModeOperations Implements Basler.IXSATRO.MainLibrary.IProgramData.LiveModeOperation
        Get
            Return LIVE_MODE_OP
        End Get
    End Property

    Public ReadOnly Property HasBinaryPoints() As Boolean Implements Basler.IXSATRO.MainLibrary.IProgramData.HasBinaryPoints
        Get
            Return HAS_BINARY_POINTS
        End Get
    End Property

    ''' <summary>
    ''' Hard-coded True with no backing constant, unlike the other read-only flags.
    ''' </summary>
    Public ReadOnly Property DeviceRebootRequired() As Boolean Implements Basler.IXSATRO.MainLibrary.IProgramData.DeviceRebootRequired
        Get
            Return True
        End Get
    End Property

    Public Property UpgradeDataFileVersion() As String Implements Basler.IXSATRO.MainLibrary.IProgramData.UpgradeDataFileVersion
        Get
            Return _upgradeDataFileVersion
        End Get
        Set(ByVal Value As String)
            _upgradeDataFileVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands out the stored instance itself, so a caller adding to it changes this
    ''' object's state. The setter swaps the reference rather than copying items.
    ''' </summary>
    Public Property UpgradeFileDetails() As DataLibrary.DeviceRangeInfoCollection Implements Basler.IXSATRO.MainLibrary.IProgramData.UpgradeFileDetails
        Get
            Return _upgradeFileDetails
        End Get
        Set(ByVal Value As DataLibrary.DeviceRangeInfoCollection)
            _upgradeFileDetails = Value
        End Set
    End Property

    ''' <summary>
    ''' Not derived from UpgradeFileName. Callers must keep the flag and the name consistent
    ''' themselves.
    ''' </summary>
    Public Property UpgradeFileExists() As Boolean Implements Basler.IXSATRO.MainLibrary.IProgramData.UpgradeFileExists
        Get
            Return _upgradeFileExists
        End Get
        Set(ByVal Value As Boolean)
            _upgradeFileExists = Value
        End Set
    End Property

    Public Property UpgradeFileName() As String Implements Basler.IXSATRO.MainLibrary.IProgramData.UpgradeFileName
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
    ''' Builds a new CommSettings on every read. Changes a caller makes to the returned object are
    ''' lost on the next read, and two reads never share an instance.
    ''' </summary>
    Public ReadOnly Property CommSettings() As CommSettings Implements MainLibrary.IProgramData.CommSettings
        Get
            Dim settings As New CommSettings()
            settings.AutoReconnectEnable = AUTO_RECONNECT_ENABLE
            ' Same constant the ConnIPPort property returns, so the two always agree.
            settings.ConnIPPort = CONN_IPPORT
            settings.DownloadAfterInitConnect = DOWNLOAD_AFTER_INIT_CONNECT
            settings.DownloadAfterReconnect = DOWNLOAD_AFTER_RECONNECT
            settings.HasAdvancedConnectProp = HAS_ADVANCED_CONNECT_PROP
            settings.InitConnectOptionEdit = INIT_CONNECT_OPTION_EDIT
            ' Taken from the private IS_USB_VIA_SERIAL, which is False here even though the
            ' connection list above is Ethernet.
            settings.IsUsbViaSerial = IS_USB_VIA_SERIAL

            Return settings
        End Get
    End Property

#End Region

End Class
