Imports System.IO
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary

''' <summary>
''' Holds Constant Values Specific To An Individual Device
''' </summary>
''' <remarks>This updated file is to be distributed whenever a new device is implemented or version is updated or changed.</remarks>
Friend NotInheritable Class ProgramData
    Implements IProgramData

#Region " Constants: "
    ''' <summary>
    ''' Current version # for the Data Files that this particular version of BESTlogic understands.
    ''' Change it if you have to incorporate a change into Data File Format that makes it different
    ''' from the previous version of the Data File. You will also need to code in a reverse converter
    ''' in SettingsCollection.vb so that the previous data file can be converted into current version
    ''' data files by BESTcomms updates. And forward converter so that current version data files can
    ''' be converted into previous version data files by BESTcomms to be downloaded in older devices.
    ''' This version # is not user visible. It is for internal consistency checks when reading the data files.
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DATA_FILE_VERSION As String = "VER=8"
    ''' <summary>
    ''' PROGRAMCCVERSION, PACKAGEFILECCVERSION and SHELL_CC_VERSION are integers. The file versions
    ''' below are "VER=nn" strings in the same form as DATA_FILE_VERSION.
    ''' </summary>
    Public Const PROGRAMCCVERSION As Integer = 8
    Public Const PACKAGEFILECCVERSION As Integer = 1
    Public Const SHELL_CC_VERSION As Integer = 1
    Public Const LOGIC_XML_FILE_VERSION As String = "VER=02"
    Public Const LOGIC_PLC_CODE_VERSION As String = "VER=01"
    Public Const LOGIC_LIBRARY_FILE_VERSION As String = "VER=02"
    Public Const WINDOWSWORKSPACEFILEVERSION As String = "VER=01"
    Public Const VIEW_LOGIC_LIBRARY_ENABLED As Boolean = False
    ''' <summary>
    ''' Name of the device. Has to be the same as the file name of this Data file.
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DEVICE_NAME As String = "DGC-2020HD"
    ''' <summary>
    ''' The product type is DGC_2020 even though DEVICE_NAME is DGC-2020HD.
    ''' </summary>
    Public Const DEVICE_TYPE As IDeviceData.ProductTypes = DeviceLibrary.IDeviceData.ProductTypes.DGC_2020
    ''' <summary>
    ''' Database File Name for the specific device.
    ''' </summary>
    ''' <remarks>Database filename has to be packaged with the specific device</remarks>
    Public Const DATABASE_FILENAME As String = "DGC-2020HD.dat"
    ''' <summary>
    ''' Flag set to TRUE if not fully tested and released to production.
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IN_BETA_MODE As Boolean = False
    ''' <summary>
    ''' APP_NAME_SPACE and ROOT_NAME_SPACE differ only by hyphen and underscore. ROOT_NAME_SPACE
    ''' matches the Namespace statement of these files, since a hyphen is not allowed in a VB
    ''' identifier.
    ''' </summary>
    Public Const APP_NAME_SPACE As String = "Basler.IXSATRO.DGC-2020HD"
    Public Const ROOT_NAME_SPACE As String = "Basler.IXSATRO.DGC_2020HD"
    ''' <summary>
    ''' Connection methods are combined as bit flags with Or: serial, TCP/IP and modem.
    ''' </summary>
    Public Const CONN_LIST As IConnection.ConnectionMethod = IConnection.ConnectionMethod.cmSerial Or IConnection.ConnectionMethod.cmBaslerTcpIp Or IConnection.ConnectionMethod.cmModem
    ''' <summary>
    ''' Firmware upload allows only serial and modem. TCP/IP is left out of this set.
    ''' </summary>
    Public Const CONN_LIST_FIRMWARE_UPLOAD As IConnection.ConnectionMethod = IConnection.ConnectionMethod.cmSerial Or IConnection.ConnectionMethod.cmModem
    ''' <summary>
    ''' Private settings such as this one reach callers only through CommSettings.
    ''' </summary>
    Private Const IS_USB_VIA_SERIAL As Boolean = False
    Private Const AUTO_RECONNECT_ENABLE As Boolean = False
    ''' <summary>
    ''' The port is kept as a string and is passed unchanged to CommSettings.ConnIPPort.
    ''' </summary>
    Public Const CONN_IPPORT As String = "2102"
    Public Const CREATE_NEW_FILE_ON_DOWNLOAD As Boolean = True
    Public Const LOGIC_IS_ENABLED As Boolean = True
    Public Const METERING_IS_ENABLED As Boolean = True
    Public Const DEVICE_LANGUAGE_IS_ENABLED As Boolean = False
    Public Const DEVICE_FONT_IS_ENABLED As Boolean = False
    ''' <summary>
    ''' Number of setting groups the device holds.
    ''' </summary>
    Public Const NUM_SETTING_GROUPS As Integer = 4
    Public Const LIVE_MODE_OP As IApplication.LiveModeOperations = IApplication.LiveModeOperations.ByPassEditMode
    Public Const HAS_BINARY_POINTS = True
    Private Const DOWNLOAD_AFTER_INIT_CONNECT As Boolean = True
    Private Const DOWNLOAD_AFTER_RECONNECT As Boolean = True
    Private Const INIT_CONNECT_OPTION_EDIT As Boolean = True
    Private Const HAS_ADVANCED_CONNECT_PROP As Boolean = True
#End Region

#Region " Variables: "
    ''' <summary>
    ''' Set to the Shell CommandConverter version of this version of BESTComms
    ''' </summary>
    ''' <remarks></remarks>
    Private _internalVersion As Integer = 1
    ''' <summary>
    ''' Starts as Nothing, unlike _upgradeFileName, which starts as String.Empty. Readers must allow
    ''' for Nothing until a file has been opened.
    ''' </summary>
    Private _upgradeDataFileVersion As String ' This holds the data file version of the settings file that was opened.
    Private _upgradeFileExists As Boolean = False
    Private _upgradeFileName As String = String.Empty ' This holds the file name of the settings file that was opened.
    ''' <summary>
    ''' Starts as an empty collection, so UpgradeFileDetails is not Nothing unless the setter is
    ''' given Nothing.
    ''' </summary>
    Private _upgradeFileDetails As New DataLibrary.DeviceRangeInfoCollection
    ''' <summary>
    ''' Flag set to TRUE if not fully tested and released to production.
    ''' </summary>
    ''' <remarks></remarks>
    Private _DataFileInBeta As Boolean = True
    ''' <summary>
    ''' Independent of IN_BETA_MODE. It starts True and changes only through DisplayBetaString.
    ''' </summary>
    Private _displayBetaString As Boolean = True

    ''' <summary>
    ''' Determines if setting changes should be propagated down
    ''' </summary>
    ''' <remarks></remarks>
    Private _inEditMode As Boolean = False

    ''' <summary>
    ''' Determines if this application has the capability to enter the BESTtest Test Mode
    ''' </summary>
    ''' <remarks></remarks>
    Private _inTestMode As Boolean = True

#End Region

#Region " Properties: "

    ''' <summary>
    ''' This is for internal version consitency checking
    ''' </summary>
    ''' <value></value> 
    ''' <returns></returns> 
    ''' <remarks>Holds the Shell CommandConverter version of this version of BESTComms</remarks>
    Public Property InternalVersion() As Integer Implements IProgramData.InternalVersion
        Get
            Return _internalVersion
        End Get
        Set(ByVal Value As Integer)
            _internalVersion = Value
        End Set
    End Property


    ''' <summary>
    ''' Holds the version of the Datafile in the settings file that was opened.
    ''' </summary>
    ''' <value></value> 
    ''' <returns></returns> 
    ''' <remarks></remarks>
    Public Property UpgradeDataFileVersion() As String Implements IProgramData.UpgradeDataFileVersion
        Get
            ' Returns Nothing until the setter has been called.
            Return _upgradeDataFileVersion
        End Get
        Set(ByVal Value As String)
            _upgradeDataFileVersion = Value
        End Set
    End Property

    Public Property UpgradeFileDetails() As DataLibrary.DeviceRangeInfoCollection Implements IProgramData.UpgradeFileDetails
        Get
            Return _upgradeFileDetails
        End Get
        Set(ByVal value As DataLibrary.DeviceRangeInfoCollection)
            _upgradeFileDetails = value
        End Set
    End Property

    Public Property UpgradeFileExists() As Boolean Implements IProgramData.UpgradeFileExists
        Get
            Return _upgradeFileExists
        End Get
        Set(ByVal value As Boolean)
            _upgradeFileExists = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the file name of the settings file that was opened
    ''' </summary>
    ''' <value></value> 
    ''' <returns></returns> 
    ''' <remarks></remarks>
    Public Property UpgradeFileName() As String Implements IProgramData.UpgradeFileName
        Get
            Return _upgradeFileName
        End Get
        Set(ByVal Value As String)
            _upgradeFileName = Value
        End Set
    End Property

    Public Property DisplayBetaString As Boolean Implements IProgramData.DisplayBetaString
        Get
            Return _displayBetaString
        End Get
        Set(ByVal Value As Boolean)
            _displayBetaString = Value
        End Set
    End Property

    Public Property InEditMode() As Boolean Implements IProgramData.InEditMode
        Get
            Return _inEditMode
        End Get
        Set(ByVal Value As Boolean)
            _inEditMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Determines if this application has the capability to enter the BESTtest Test Mode
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property InTestMode() As Boolean Implements IProgramData.InTestMode
        Get
            Return _inTestMode
        End Get
        Set(ByVal Value As Boolean)
            _inTestMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the hyphenated name, not ROOT_NAME_SPACE.
    ''' </summary>
    Public ReadOnly Property AppNamespace() As String Implements IProgramData.AppNamespace
        Get
            Return APP_NAME_SPACE
        End Get
    End Property

    ''' <summary>
    ''' Gets default Port number
    ''' </summary>
    Public ReadOnly Property ConnIPPort() As String Implements IProgramData.ConnIPPort
        Get
            Return CONN_IPPORT
        End Get
    End Property

    ''' <summary>
    ''' Gets allowed connection methods
    ''' </summary>
    Public ReadOnly Property ConnList() As IConnection.ConnectionMethod Implements IProgramData.ConnList
        Get
            Return CONN_LIST
        End Get
    End Property

    ''' <summary>
    ''' Gets allowed connection methods during firmware upload
    ''' </summary>
    Public ReadOnly Property ConnListFirmwareUpload() As IConnection.ConnectionMethod Implements IProgramData.ConnListFirmwareUpload
        Get
            Return CONN_LIST_FIRMWARE_UPLOAD
        End Get
    End Property

    ''' <summary>
    ''' Gets Create New File for Upload Option - obsolete
    ''' </summary>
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
    ''' Returns the current data file version which is the one this data file is using 
    ''' and the one BESTcomms understands. Backward conversion of older BESTcomms settings
    ''' must be done from the previous version to this version (upgrade). Forward conversion
    ''' (downgrade) of newer BESTcomms settings must be done from this (downgraded) version 
    ''' to the previous(older) version. Both conversion must be done inside the 
    ''' SettingsCollection.vb module during read and write of data files.
    ''' </summary>
    ''' <value></value> 
    ''' <returns></returns> 
    ''' <remarks></remarks>
    Public ReadOnly Property DataFileVersion() As String Implements IProgramData.DataFileVersion
        Get
            Return DATA_FILE_VERSION
        End Get
    End Property

    ''' <summary>
    ''' Enables/Disables device language
    ''' </summary>
    Public ReadOnly Property DeviceLanguageIsEnabled() As Boolean Implements IProgramData.DeviceLanguageIsEnabled
        Get
            Return DEVICE_LANGUAGE_IS_ENABLED
        End Get
    End Property

    ''' <summary>
    ''' Enables/Disables device font - obsolete
    ''' </summary>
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

    Public ReadOnly Property DeviceType() As DeviceLibrary.IDeviceData.ProductTypes Implements IProgramData.DeviceType
        Get
            Return DEVICE_TYPE
        End Get
    End Property

    Public ReadOnly Property InBetaMode() As Boolean Implements IProgramData.InBetaMode
        Get
            Return IN_BETA_MODE
        End Get
    End Property

    ''' <summary>
    ''' Turns on LogicXML functionality
    ''' </summary>
    Public ReadOnly Property LogicIsEnabled() As Boolean Implements IProgramData.LogicIsEnabled
        Get
            Return LOGIC_IS_ENABLED
        End Get
    End Property

    ''' <summary>
    ''' LogicLibrary file version
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LogicLibraryFileVersion() As String Implements IProgramData.LogicLibraryFileVersion
        Get
            Return LOGIC_LIBRARY_FILE_VERSION
        End Get
    End Property

    ''' <summary>
    ''' The Version number of the PLC C code (relates to digout_resource.h)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LogicPlcCodeVersion() As String Implements IProgramData.LogicPlcCodeVersion
        Get
            Return LOGIC_PLC_CODE_VERSION
        End Get
    End Property

    ''' <summary>
    ''' LogicXML file version
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LogicXmlFileVersion() As String Implements IProgramData.LogicXmlFileVersion
        Get
            Return LOGIC_XML_FILE_VERSION
        End Get
    End Property

    ''' <summary>
    ''' Enables/Disables viewing the logic library
    ''' </summary>
    Public ReadOnly Property ViewLogicLibraryEnabled() As Boolean Implements IProgramData.ViewLogicLibraryEnabled
        Get
            Return VIEW_LOGIC_LIBRARY_ENABLED
        End Get

    End Property

    ''' <summary>
    ''' Turns on Metering functionality
    ''' </summary>
    Public ReadOnly Property MeteringIsEnabled() As Boolean Implements IProgramData.MeteringIsEnabled
        Get
            Return METERING_IS_ENABLED
        End Get
    End Property

    ''' <summary>
    ''' Package file version of the the upgrade package
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PackageFileCC() As Integer Implements IProgramData.PackageFileCC
        Get
            Return PACKAGEFILECCVERSION
        End Get
    End Property

    ''' <summary>
    ''' Program file version of the the upgrade package
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ProgramCC() As Integer Implements IProgramData.ProgramCC
        Get
            Return PROGRAMCCVERSION
        End Get
    End Property

    ''' <summary>
    ''' The namespace for network resources
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property RootNamespace As String Implements IProgramData.RootNamespace
        Get
            Return ROOT_NAME_SPACE
        End Get
    End Property

    ''' <summary>
    ''' Shell file version of the the upgrade package
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ShellCCVersion() As Integer Implements IProgramData.ShellCCVersion
        Get
            Return SHELL_CC_VERSION
        End Get
    End Property

    Public ReadOnly Property LiveModeOperation As IApplication.LiveModeOperations Implements IProgramData.LiveModeOperation
        Get
            Return LIVE_MODE_OP
        End Get
    End Property

    Public ReadOnly Property HasBinaryPoints As Boolean Implements IProgramData.HasBinaryPoints
        Get
            Return HAS_BINARY_POINTS
        End Get
    End Property

    ''' <summary>
    ''' Fixed at False. It is not backed by a constant like the other flags.
    ''' </summary>
    Public ReadOnly Property DeviceRebootRequired As Boolean Implements IProgramData.DeviceRebootRequired
        Get
            Return False  ' The device does not need to be rebooted after a settings file download
        End Get
    End Property

    Public ReadOnly Property WindowWorkspaceFileVersion As String Implements IProgramData.WindowWorkspaceFileVersion
        Get
            Return WINDOWSWORKSPACEFILEVERSION
        End Get
    End Property

    ''' <summary>
    ''' Every read builds a new CommSettings. Changes a caller makes to the returned object are not
    ''' seen by later reads.
    ''' </summary>
    Public ReadOnly Property CommSettings() As CommSettings Implements IProgramData.CommSettings
        Get
            ' UseSpecialModemHandling and ShowSerialPortProperties are literals here, not
            ' constants from the region above.
            Dim ss As New CommSettings With {.AutoReconnectEnable = AUTO_RECONNECT_ENABLE,
                                          .ConnIPPort = CONN_IPPORT,
                                          .DownloadAfterInitConnect = DOWNLOAD_AFTER_INIT_CONNECT,
                                          .DownloadAfterReconnect = DOWNLOAD_AFTER_RECONNECT,
                                          .HasAdvancedConnectProp = HAS_ADVANCED_CONNECT_PROP,
                                          .InitConnectOptionEdit = INIT_CONNECT_OPTION_EDIT,
                                          .IsUsbViaSerial = IS_USB_VIA_SERIAL,
                                          .UseSpecialModemHandling = False,
                                          .ShowSerialPortProperties = True}
            ' Six serial settings are listed from 115200 down to 9600 baud. Every entry uses 8
            ' data bits, no parity, one stop bit and flow control.
            ss.SerialPortParameters.Add(New Communications.SerialPortSettings With {
                .BaudRate = 115200, .DataBits = SerialPortSettings.DataBitSettings.eight_data_bits,
                .Parity = Ports.Parity.None, .StopBits = Ports.StopBits.One,
                .FlowControlEnabled = True})
            ss.SerialPortParameters.Add(New Communications.SerialPortSettings With {
                .BaudRate = 57600, .DataBits = SerialPortSettings.DataBitSettings.eight_data_bits,
                .Parity = Ports.Parity.None, .StopBits = Ports.StopBits.One,
                .FlowControlEnabled = True})
            ss.SerialPortParameters.Add(New Communications.SerialPortSettings With {.BaudRate = 38400, .DataBits = SerialPortSettings.DataBitSettings.eight_data_bits, .Parity = Ports.Parity.None, .StopBits = Ports.StopBits.One, .FlowControlEnabled = True})
            ss.SerialPortParameters.Add(New Communications.SerialPortSettings With {.BaudRate = 28800, .DataBits = SerialPortSettings.DataBitSettings.eight_data_bits, .Parity = Ports.Parity.None, .StopBits = Ports.StopBits.One, .FlowControlEnabled = True})
            ss.SerialPortParameters.Add(New Communications.SerialPortSettings With {.BaudRate = 14400, .DataBits = SerialPortSettings.DataBitSettings.eight_data_bits, .Parity = Ports.Parity.None, .StopBits = Ports.StopBits.One, .FlowControlEnabled = True})
            ss.SerialPortParameters.Add(New Communications.SerialPortSettings With {.BaudRate = 9600, .DataBits = SerialPortSettings.DataBitSettings.eight_data_bits, .Parity = Ports.Parity.None, .StopBits = Ports.StopBits.One, .FlowControlEnabled = True})
            ' Each modem entry is a new SerialPortSettings copied from a serial entry. Both lists
            ' hold six entries, and editing an entry in one list does not change the other.
            For Each sp As SerialPortSettings In ss.SerialPortParameters
                Dim mp = New SerialPortSettings With {.BaudRate = sp.BaudRate, .DataBits = sp.DataBits, .FlowControlEnabled = sp.FlowControlEnabled, .Parity = sp.Parity, .StopBits = sp.StopBits}
                ss.ModemParameters.Add(mp)
            Next
            Return ss
        End Get

    End Property

#End Region

End Class
