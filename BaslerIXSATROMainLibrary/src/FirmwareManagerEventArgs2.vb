' Carries the state of one firmware-upload operation for an IApplication. Read-only properties
' pass the application's communication, rules, program-data and device values straight through,
' while auto-properties hold per-run state such as the connection, credentials, phase flags and
' keys. After construction, one of three Initialize overloads binds the operation to a selected
' device, a package file or an upgrade package file. Only the package-file overload can fail,
' because it asks the application's custom rules to accept the file. Dispose clears the connector,
' connect methods and status view.
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
Imports Basler.TracerX

Public Class FirmwareManagerEventArgs2
    Inherits EventArgs
    Implements IFirmwareManagerEventArgs2, IDisposable

    ''' <summary>
    ''' Logger named after this class's full name, so its entries can be filtered apart from the
    ''' rest of the library.
    ''' </summary>
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.FirmwareManagerEventArgs2")
    Private _app As IApplication
    Private _keys As IFirmwareManagerKeys
    ''' <summary>
    ''' Each instance starts with its own SimpleFileTransferView, which StatusView returns until
    ''' Dispose sets it to Nothing.
    ''' </summary>
    Private _view As IStatusView = New SimpleFileTransferView
    Private _metaData As BasePackageController2.PackageMetadata
    Private _file As BasePackageController2.PackageFile
    Private _upgradeFile As BasePackageController2.UpgradePackageFile
    ''' <summary>
    ''' Starts at 1 and is handed to the rules call in the package-file Initialize;
    ''' ColdFireGenIFirmwareType reports whatever value it holds afterwards.
    ''' </summary>
    Private _coldFireGenIFirmwareType As IDeviceData.ColdFireGenIFirmwareTypes = 1 '// default

    Public Sub New(ByVal app As IApplication)
        _app = app
        ' The keys are built once, from the language and font enable flags as they stand at
        ' construction, so later changes to those flags are not reflected here.
        _keys = New FirmwareManagerKeys(_app.CommonKeys, _app.ProgramData.DeviceLanguageIsEnabled, _app.ProgramData.DeviceFontIsEnabled)
    End Sub

    ''' <summary>
    ''' Sets only the device and clears IsPreVersionCheck; metadata, file and upgrade file keep
    ''' whatever a previous Initialize on this instance left, or Nothing.
    ''' </summary>
    Public Function Initialize(ByVal selectedDevice As DeviceDirectory) As Boolean Implements IFirmwareManagerEventArgs2.Initialize
        Me.IsPreVersionCheck = False
        Me.SelectedDevice = selectedDevice
        Return True
    End Function

    Public Function Initialize(ByVal metaData As BasePackageController2.PackageMetadata, ByVal file As BasePackageController2.PackageFile) As Boolean Implements IFirmwareManagerEventArgs2.Initialize
        ' Metadata and file are stored before validation, so they stay set even when this overload
        ' returns False.
        _metaData = metaData
        _file = file
        Me.IsPreVersionCheck = False

        ' The rules check runs only when the metadata carries a version; with a Nothing version
        ' the file is accepted unchecked and True is returned.
        If metaData.Version IsNot Nothing AndAlso Not _app.CustomAppRules.InitializePackageFile(metaData.Version, file, _coldFireGenIFirmwareType) Then
            ' A rejected file is logged at Info level, not as an error, and the caller only learns
            ' of it through the False result.
            log.InfoFormat("Error initializing package file '{0}'", file.Name)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' The upgrade-package overload does no validation and always returns True.
    ''' </summary>
    Public Function Initialize(ByVal metaData As BasePackageController2.PackageMetadata, ByVal upgradeFile As BasePackageController2.UpgradePackageFile) As Boolean Implements IFirmwareManagerEventArgs2.Initialize
        _metaData = metaData
        _upgradeFile = upgradeFile
        Me.IsPreVersionCheck = False
        Return True
    End Function

    ''' <summary>
    ''' This and the other pass-through properties read _app on every access, so they report the
    ''' application's current values rather than a snapshot.
    ''' </summary>
    ReadOnly Property AppComm() As DeviceLibrary.ICommunications Implements IFirmwareManagerEventArgs2.AppComm
        Get
            Return _app.ServiceManager.Comm
        End Get
    End Property

    ReadOnly Property AppRules() As DeviceLibrary.ICustomAppRules Implements IFirmwareManagerEventArgs2.AppRules
        Get
            Return _app.CustomAppRules
        End Get
    End Property

    ReadOnly Property AppSelectedDevice() As DeviceDirectory Implements IFirmwareManagerEventArgs2.AppSelectedDevice
        Get
            Return _app.SelectedDevice
        End Get
    End Property

    ReadOnly Property AvailableDevices() As AvailableDevices Implements IFirmwareManagerEventArgs2.AvailableDevices
        Get
            Return _app.AvailableDevices
        End Get
    End Property

    ReadOnly Property CheckBootCCOnFirmwareUpload() As Boolean Implements IFirmwareManagerEventArgs2.CheckBootCCOnFirmwareUpload
        Get
            Return _app.CheckBootCCOnFirmwareUpload
        End Get
    End Property

    ReadOnly Property CommSettings() As CommSettings Implements IFirmwareManagerEventArgs2.CommSettings
        Get
            Return _app.ProgramData.CommSettings
        End Get
    End Property

    ReadOnly Property ConnectionList() As IConnection.ConnectionMethod Implements IFirmwareManagerEventArgs2.ConnectionList
        Get
            Return _app.ProgramData.ConnListFirmwareUpload
        End Get
    End Property

    ReadOnly Property ConnectionIPPort() As String Implements IFirmwareManagerEventArgs2.ConnectionIPPort
        Get
            Return _app.ProgramData.ConnIPPort
        End Get
    End Property

    ReadOnly Property DeviceType() As IDeviceData.ProductTypes Implements IFirmwareManagerEventArgs2.DeviceType
        Get
            Return _app.ProgramData.DeviceType
        End Get
    End Property

    ReadOnly Property DeviceName() As String Implements IFirmwareManagerEventArgs2.DeviceName
        Get
            Return _app.ProgramData.DeviceName
        End Get
    End Property

    ReadOnly Property IsAppConnected() As Boolean Implements IFirmwareManagerEventArgs2.IsAppConnected
        Get
            Return _app.IsConnected
        End Get
    End Property

    ReadOnly Property MaxTxPacketSize() As Integer Implements IFirmwareManagerEventArgs2.MaxTxPacketSize
        Get
            Return _app.MaxTxPacketSize
        End Get
    End Property

    ''' <summary>
    ''' Comes from program data, not from the package metadata bound by Initialize.
    ''' </summary>
    ReadOnly Property PackageFileCCVersion() As Integer Implements IFirmwareManagerEventArgs2.PackageFileCCVersion
        Get
            Return _app.ProgramData.PackageFileCC
        End Get
    End Property

    ReadOnly Property Protocol() As BaseBEProtocol Implements IFirmwareManagerEventArgs2.Protocol
        Get
            Return _app.ServiceManager.BaseProtocol
        End Get
    End Property

    Public ReadOnly Property ColdFireGenIFirmwareType As IDeviceData.ColdFireGenIFirmwareTypes Implements IFirmwareManagerEventArgs2.ColdFireGenIFirmwareType
        Get
            Return _coldFireGenIFirmwareType
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing when the operation was set up through the device or upgrade-package overload.
    ''' </summary>
    Public ReadOnly Property File As BasePackageController2.PackageFile Implements IFirmwareManagerEventArgs2.File
        Get
            Return _file
        End Get
    End Property

    Public ReadOnly Property Keys As IFirmwareManagerKeys Implements IFirmwareManagerEventArgs2.Keys
        Get
            Return _keys
        End Get
    End Property

    Public ReadOnly Property MetaData As BasePackageController2.PackageMetadata Implements IFirmwareManagerEventArgs2.MetaData
        Get
            Return _metaData
        End Get
    End Property

    Public ReadOnly Property StatusView() As IStatusView Implements IFirmwareManagerEventArgs2.StatusView
        Get
            Return _view
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing unless the upgrade-package overload of Initialize was used.
    ''' </summary>
    Public ReadOnly Property UpgradeFile As BasePackageController2.UpgradePackageFile Implements IFirmwareManagerEventArgs2.UpgradeFile
        Get
            Return _upgradeFile
        End Get
    End Property

    ''' <summary>
    ''' One method serves both the interface's Dispose and IDisposable.Dispose. It clears only the
    ''' connector, connect methods and view; Connection, _app and the package fields stay
    ''' referenced.
    ''' </summary>
    Public Sub Dispose() Implements IFirmwareManagerEventArgs2.Dispose, IDisposable.Dispose
        Connector = Nothing
        ConnectMethods = Nothing
        _view = Nothing
    End Sub

    Public Property Connection As IConnection Implements IFirmwareManagerEventArgs2.Connection
    ''' <summary>
    ''' Defaults to True, so a new operation treats its connection as needing setup until a caller
    ''' clears the flag.
    ''' </summary>
    Public Property ConnectionNeedsInitialized As Boolean = True Implements IFirmwareManagerEventArgs2.ConnectionNeedsInitialized
    Public Property ConnectMethods As ISimpleConnectMethods Implements IFirmwareManagerEventArgs2.ConnectMethods
    Public Property Connector As DeviceLibrary.Connector Implements IFirmwareManagerEventArgs2.Connector
    Public Property ConnMethod As IConnection.ConnectionMethod Implements IFirmwareManagerEventArgs2.ConnMethod
    ''' <summary>
    ''' The device is assumed to be running normally, not in boot, until this is set.
    ''' </summary>
    Public Property DeviceIsInBoot As Boolean = False Implements IFirmwareManagerEventArgs2.DeviceIsInBoot
    Public Property FileKey As String Implements IFirmwareManagerEventArgs2.FileKey
    ''' <summary>
    ''' Stays Nothing until a caller records the device's version.
    ''' </summary>
    Public Property InitialDeviceVersion As Utilities.VersionUtils.BaslerVersion = Nothing Implements IFirmwareManagerEventArgs2.InitialDeviceVersion
    Public Property IsPostReboot As Boolean Implements IFirmwareManagerEventArgs2.IsPostReboot
    Public Property IsPostStatus As Boolean Implements IFirmwareManagerEventArgs2.IsPostStatus
    ''' <summary>
    ''' Every Initialize overload resets this to False, whatever it held before.
    ''' </summary>
    Public Property IsPreVersionCheck As Boolean Implements IFirmwareManagerEventArgs2.IsPreVersionCheck
    Public Property Password As String Implements IFirmwareManagerEventArgs2.Password
    Public Property PostRebootKey As String Implements IFirmwareManagerEventArgs2.PostRebootKey
    Public Property PostStatusKey As String Implements IFirmwareManagerEventArgs2.PostStatusKey
    Public Property PreVersionKey As String Implements IFirmwareManagerEventArgs2.PreVersionKey
    Public Property PreviousType As IDeviceData.ProductTypes Implements IFirmwareManagerEventArgs2.PreviousType
    Public Property RequestLogoutOnDisconnect As Boolean Implements IFirmwareManagerEventArgs2.RequestLogoutOnDisconnect
    Public Property SelectedDevice As DeviceDirectory Implements IFirmwareManagerEventArgs2.SelectedDevice
    ''' <summary>
    ''' Version checking is on by default; callers must set this explicitly to skip it.
    ''' </summary>
    Public Property SuppressVersionCheck As Boolean = False Implements IFirmwareManagerEventArgs2.SuppressVersionCheck
    Public Property UserName As String Implements IFirmwareManagerEventArgs2.UserName

End Class
