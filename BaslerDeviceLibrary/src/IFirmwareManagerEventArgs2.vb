Imports Basler.IXSATRO.Communications

''' <summary>
''' The interface containing the event arguments that allow interaction between custom firmware plugins(eg FWM - Firmware Upgrade Tool) and the CP(Connection processsor) 
''' </summary>
''' <remarks></remarks>
Public Interface IFirmwareManagerEventArgs2

#Region "Common Members"
    ''' <summary>
    ''' The supported Device Type.  For MICs plugin use this indicates the type of MIC.  The SEL plugin would use this to indicate MIC or Controller for example.
    ''' </summary>
    ReadOnly Property DeviceType() As Basler.DeviceLibrary.IDeviceData.ProductTypes

    ''' <summary>
    ''' Boolean indicator used by "Version Checking code" to indicate that it is filling in the initialdeviceversion property.
    ''' </summary>
    Property IsPreVersionCheck() As Boolean

    ''' <summary>
    ''' Boolean identifies whether or not an attempt should be made to bypass the version check in order to force the firmware to be uploaded.
    ''' </summary>
    Property SuppressVersionCheck() As Boolean

    ''' <summary>
    ''' The initial firmware version from the actual device, should be filled before install
    ''' </summary>
    Property InitialDeviceVersion() As Utilities.VersionUtils.BaslerVersion

    ''' <summary>
    ''' Boolean indicating "Version Checking code" has finished filling in the initialdeviceversion property.
    ''' </summary>
    Property IsPostStatus() As Boolean

    ''' <summary>
    ''' Boolean indicating "Version Checking code" has finished rebooting the relay before the possible re-install needs to take place
    ''' </summary>
    Property IsPostReboot() As Boolean

    ''' <summary>
    ''' The connector in use by additional plugins that may need to do reads/writes to the device.
    ''' </summary>
    Property Connector() As Connector

    ''' <summary>
    ''' The current category key to use when doing version readback followed by searching for application(firmware) installer
    ''' </summary>
    Property PreVersionKey() As String

    ''' <summary>
    ''' The current category key to use when doing a status readback to confirm successful upload of firmware
    ''' </summary>
    Property PostStatusKey() As String

    ''' <summary>
    ''' The current category key to use when doing a reboot of the device before firmware can be reinstalled.
    ''' </summary>
    Property PostRebootKey() As String

    ''' <summary>
    ''' Undocumented members follow. ReadOnly ones can only be supplied by the implementation;
    ''' the rest may also be set by a plugin during the upgrade.
    ''' </summary>
    ReadOnly Property AppComm() As ICommunications
    ReadOnly Property AppRules() As ICustomAppRules
    ReadOnly Property AppSelectedDevice() As Basler.IXSATRO.Communications.DeviceDirectory
    ReadOnly Property AvailableDevices() As AvailableDevices
    ReadOnly Property CheckBootCCOnFirmwareUpload() As Boolean
    ReadOnly Property ColdFireGenIFirmwareType() As Basler.DeviceLibrary.IDeviceData.ColdFireGenIFirmwareTypes
    ReadOnly Property CommSettings() As Basler.IXSATRO.Communications.CommSettings
    Property Connection() As Basler.IXSATRO.Communications.IConnection
    ReadOnly Property ConnectionIPPort() As String
    ReadOnly Property ConnectionList() As Basler.IXSATRO.Communications.IConnection.ConnectionMethod
    Property ConnectionNeedsInitialized() As Boolean
    ''' <summary>
    ''' Same type that IPackageControllerHelper.CreateNewConnector hands back through its ByRef
    ''' argument, so freshly created connect methods can be stored here.
    ''' </summary>
    Property ConnectMethods() As ISimpleConnectMethods
    Property ConnMethod() As Basler.IXSATRO.Communications.IConnection.ConnectionMethod
    Property DeviceIsInBoot() As Boolean
    ReadOnly Property DeviceName() As String
    ReadOnly Property File() As BasePackageController2.PackageFile
    Property FileKey() As String
    ReadOnly Property IsAppConnected() As Boolean
    ''' <summary>
    ''' Same IFirmwareManagerKeys type that CreateNewConnector takes, so a connector can be
    ''' built from this instance's keys.
    ''' </summary>
    ReadOnly Property Keys() As IFirmwareManagerKeys
    ReadOnly Property MaxTxPacketSize() As Integer
    ReadOnly Property MetaData() As BasePackageController2.PackageMetadata
    ReadOnly Property PackageFileCCVersion() As Integer
    Property Password() As String
    Property PreviousType() As Basler.DeviceLibrary.IDeviceData.ProductTypes
    ReadOnly Property Protocol() As BaseBEProtocol
    Property RequestLogoutOnDisconnect() As Boolean
    Property SelectedDevice() As Basler.IXSATRO.Communications.DeviceDirectory
    ReadOnly Property StatusView() As Basler.Utilities.IStatusView
    ReadOnly Property UpgradeFile() As BasePackageController2.UpgradePackageFile
    Property UserName() As String

    ''' <summary>
    ''' Three overloads: one starts from a selected device, the other two from package metadata
    ''' with either a PackageFile or an UpgradePackageFile. Each returns a Boolean result.
    ''' </summary>
    Function Initialize(ByVal selectedDevice As Basler.IXSATRO.Communications.DeviceDirectory) As Boolean
    Function Initialize(ByVal metaData As BasePackageController2.PackageMetadata, ByVal file As BasePackageController2.PackageFile) As Boolean
    Function Initialize(ByVal metaData As BasePackageController2.PackageMetadata, ByVal upgradeFile As BasePackageController2.UpgradePackageFile) As Boolean
    ''' <summary>
    ''' Declared directly rather than by inheriting IDisposable, so a variable of this interface
    ''' type cannot be used in a Using block; callers must call Dispose themselves.
    ''' </summary>
    Sub Dispose()

#End Region

End Interface
