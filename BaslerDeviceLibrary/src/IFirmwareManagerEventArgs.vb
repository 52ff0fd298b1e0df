' Defines the context object passed through a firmware-upload flow. It offers read-only views of
' the host application's connection, device and protocol state, and read/write fields describing
' the package being sent and which post-upload checks to run. Its methods manage connections and
' look up device keys. The Initialize overloads fill the read/write fields in one call from
' package metadata and either a PackageFile or an UpgradePackageFile. Connector and
' connect-methods objects are created and released through paired Create and Destroy methods.
Option Strict On
Option Explicit On

Imports Basler.Communications
Imports Basler.DeviceDataLibrary.IDeviceData
Imports Basler.DeviceDataLibrary.MasterDeviceDirectories.PanelMountDirectory

Public Interface IFirmwareManagerEventArgs

#Region " Interface Properties "

    ' These should be read-only

    ReadOnly Property IsAppConnected() As Boolean
    ReadOnly Property AppComm() As ICommunications
    ReadOnly Property AppRules() As ICustomAppRules
    ReadOnly Property AppSelectedDevice() As DeviceDirectory
    ReadOnly Property Connector() As Basler.DeviceLibrary.Connector
    ReadOnly Property ConnectMethods() As ISimpleConnectMethods
    ReadOnly Property DeviceType() As ProductTypes
    ReadOnly Property DeviceName() As String
    ReadOnly Property AvailableDevices() As AvailableDevices
    ReadOnly Property Trans() As Basler.Communications.Transaction
    ReadOnly Property MaxTxPacketSize() As Integer
    ReadOnly Property Keys() As IFirmwareManagerKeys
    ReadOnly Property Protocol() As BaseBEProtocol
    ReadOnly Property ConnectionList() As IConnection.ConnectionMethod
    ReadOnly Property ConnectionIPPort() As String
    ReadOnly Property IsUsbViaSerial() As Boolean
    ReadOnly Property ColdFireGenIFirmwareType() As IDeviceData.ColdFireGenIFirmwareTypes
    ReadOnly Property Connection() As IConnection
    ReadOnly Property CheckBootCCOnFirmwareUpload() As Boolean
    ReadOnly Property PackageFileCCVersion() As Integer

    ' These should be read/write

    Property SelectedDevice() As DeviceDirectory
    ''' <summary>
    ''' Writable counterpart of the read-only ConnectionList, and both use
    ''' IConnection.ConnectionMethod.
    ''' </summary>
    Property ConnMethod() As IConnection.ConnectionMethod
    Property UserName() As String
    Property Password() As String
    ''' <summary>
    ''' File and UpgradeFile match the file parameter of the two Initialize overloads below.
    ''' </summary>
    Property File() As BasePackageController.PackageFile
    Property UpgradeFile() As BasePackageController.UpgradePackageFile
    Property MetaData() As BasePackageController.PackageMetadata
    Property FileKey() As String
    Property PreVersionKey() As String
    Property PostStatusKey() As String
    Property PostRebootKey() As String
    ''' <summary>
    ''' These flags mirror Initialize's isPreVersionCheck, isPostStatus and isPostReboot parameters,
    ''' whose defaults are True, False and False.
    ''' </summary>
    Property IsPreVersionCheck() As Boolean
    Property IsPostStatus() As Boolean
    Property IsPostReboot() As Boolean
    Property IsLastFile() As Boolean

#End Region


#Region " Interface Methods "


    Sub DoDelayWithSleepOption(ByVal delayTimeMs As Integer, Optional ByVal sleepWhileWaiting As Boolean = False)

    ''' <summary>
    ''' By default the call is marked as not requested, with displayMessage and finalizeWithDevice
    ''' both on.
    ''' </summary>
    Sub AppDisconnect(ByVal description As String, Optional ByVal requested As Boolean = False, Optional ByVal displayMessage As Boolean = True, Optional ByVal finalizeWithDevice As Boolean = True)

    Sub SetConnection(ByVal connection As IConnection)

    Function Initialize(ByVal selectedDevice As DeviceDirectory) As Boolean

    ''' <summary>
    ''' Text parameters default to the literal "*EMPTY*" rather than Nothing, so an implementation
    ''' can compare against that marker to tell an omitted argument from one passed in.
    ''' </summary>
    Function Initialize(ByVal metaData As BasePackageController.PackageMetadata, ByVal file As BasePackageController.PackageFile, Optional ByVal selectedDevice As DeviceDirectory = Nothing, _
        Optional ByVal username As String = "*EMPTY*", Optional ByVal password As String = "*EMPTY*", Optional ByVal fileKey As String = "*EMPTY*", _
        Optional ByVal postStatusKey As String = "*EMPTY*", Optional ByVal postRebootKey As String = "*EMPTY*", _
        Optional ByVal isPostStatus As Boolean = False, Optional ByVal isPostReboot As Boolean = False, Optional ByVal isPreVersionCheck As Boolean = True) As Boolean

    ''' <summary>
    ''' Same as the overload above except that file is an UpgradePackageFile.
    ''' </summary>
    Function Initialize(ByVal metaData As BasePackageController.PackageMetadata, ByVal file As BasePackageController.UpgradePackageFile, Optional ByVal selectedDevice As DeviceDirectory = Nothing, _
    Optional ByVal username As String = "*EMPTY*", Optional ByVal password As String = "*EMPTY*", Optional ByVal fileKey As String = "*EMPTY*", _
    Optional ByVal postStatusKey As String = "*EMPTY*", Optional ByVal postRebootKey As String = "*EMPTY*", _
    Optional ByVal isPostStatus As Boolean = False, Optional ByVal isPostReboot As Boolean = False, Optional ByVal isPreVersionCheck As Boolean = True) As Boolean

    Function Destroy() As Boolean

    Function AppContainsKey(ByVal key As String) As Boolean

    Function GetWriteAccess(ByVal key As String) As ISecurity.AccessLevels

    Function GetDataType(ByVal key As String) As Utilities.DeviceDataType

    ''' <summary>
    ''' The key lookups here take the device's CC string alongside the key or key type.
    ''' </summary>
    Function GetKeyCC(ByVal key As String, ByVal deviceCC As String) As String

    Function GetKey(ByVal keyType As BasePackageController.KeyTypes, ByVal deviceCC As String) As String

    Function GetControlSpecificData(ByVal deviceCC As String) As String()

    ''' <summary>
    ''' Pairs with DestroyConnector, as CreateNewConnectMethodsFromApp pairs with
    ''' DestroyConnectMethods.
    ''' </summary>
    Function CreateNewConnector(ByVal comm As ICommunications, ByVal connMethod As IConnection.ConnectionMethod) As Boolean

    Function DestroyConnector() As Boolean

    Function CreateNewConnectMethodsFromApp() As ISimpleConnectMethods

    Function DestroyConnectMethods() As Boolean

    ''' <summary>
    ''' Every parameter is optional, with request and comm defaulting to Nothing and showTxEvents to
    ''' True.
    ''' </summary>
    Function GetNewRequestArgs(Optional ByVal request As RequestParameters = Nothing, Optional ByVal comm As ICommunications = Nothing, Optional ByVal showTxEvents As Boolean = True) As RequestEventArgs

    ''' <summary>
    ''' fileFilter is ByRef, so an implementation can hand a filter array back to the caller.
    ''' </summary>
    Function AllowMultipleFirmwareFileSelection(Optional ByRef fileFilter As String() = Nothing) As Boolean


#End Region

End Interface
