Imports Basler.Communications
Imports Basler.DeviceDataLibrary
Imports Basler.DeviceLibrary
Imports Basler.Utilities
''' <summary>
''' Abstraction of the Application Framework that supports firmware-manager related events
''' </summary>
''' <remarks></remarks>
''' <history>
''' 8/28/2006  Created to decouple Package Controller
''' 05/08/09  Multiple package file selection project
''' </history>
Public Class FirmwareManagerEventArgs
  Inherits System.EventArgs
  Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs

  ''' <summary>
  ''' Most pass-through properties read from this application object on every access and cache
  ''' nothing, so they always reflect the application's current state.
  ''' </summary>
  Private _app As IApplication
  ''' <summary>
  ''' One transaction object is created per instance, and every request args object built by
  ''' GetNewRequestArgs shares it.
  ''' </summary>
  Private _trans As Basler.Communications.Transaction
  Private _keys As Basler.DeviceLibrary.IFirmwareManagerKeys
  Private _selectedDevice As Basler.DeviceLibrary.DeviceDirectory
  ''' <summary>
  ''' Neither Initialize overload resets this property, so it keeps its value across packages.
  ''' </summary>
  Public Property ConnMethod() As Basler.Communications.IConnection.ConnectionMethod

  ''' <summary>
  ''' Control specific data of a screen object is split on this character, for example "F, a, b,
  ''' S, R" gives five fields.
  ''' </summary>
  Public Const SPECIAL_KEY_DELIMITER As String = ","

  Private _username As String = String.Empty
  Private _password As String = String.Empty
  Private _file As DeviceLibrary.BasePackageController.PackageFile
  Private _upgradeFile As DeviceLibrary.BasePackageController.UpgradePackageFile
  Private _metadata As DeviceLibrary.BasePackageController.PackageMetadata
  Private _fileKey As String = String.Empty
  Private _isPostStatus As Boolean
  Private _postStatusKey As String = String.Empty
  Private _isPostReboot As Boolean
  ''' <summary>
  ''' This starts True, and no Initialize overload resets it. A caller that never sets it
  ''' therefore treats every file as the last one.
  ''' </summary>
  Private _isLastFile As Boolean = True
  Private _postRebootKey As String = String.Empty
  ''' <summary>
  ''' Both Initialize overloads set this back to True by default, unlike the other flags, which
  ''' reset to False.
  ''' </summary>
  Private _isPreVersionCheck As Boolean = True
  Private _preVersionKey As String = String.Empty
  Private _connectMethods As Basler.DeviceLibrary.ISimpleConnectMethods
  Private _connector As Basler.DeviceLibrary.Connector
  Private _connection As Basler.Communications.IConnection
  ''' <summary>
  ''' Nothing else in this class assigns this field. It is only handed to InitializePackageFile
  ''' along with the package version.
  ''' </summary>
  Private _coldFireGenIFirmwareType As Basler.DeviceDataLibrary.IDeviceData.ColdFireGenIFirmwareTypes = IDeviceData.ColdFireGenIFirmwareTypes.DermotDesign

  ''' <summary>
  ''' Builds the keys from the application's common keys and language setting, then resets the
  ''' per-package state.
  ''' </summary>
  Public Sub New(ByVal app As IApplication)
    _app = app
    _trans = New Basler.Communications.Transaction(False)
    _keys = New FirmwareManagerKeys(_app.CommonKeys, _app.ProgramData.DeviceLanguageIsEnabled)
    ' The return value is ignored, so the instance always starts with the application's selected
    ' device at construction time.
    Initialize(_app.SelectedDevice)
  End Sub

#Region "All of the properties that we have access to"

  ''' <summary>
  ''' Get the setting sent to us by the device. If device does not send the setting we default to the value set in ConfigureDlg, otherwise false.
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 8/8/2007  Created
  ''' </history>
  Public ReadOnly Property CheckBootCCOnFirmwareUpload() As Boolean Implements DeviceLibrary.IFirmwareManagerEventArgs.CheckBootCCOnFirmwareUpload
    Get
      ' This is read from the application on each call and is not captured when the instance is
      ' created.
      Return _app.CheckBootCCOnFirmwareUpload
    End Get
  End Property

  ''' <summary>
  ''' Package File CC Version.  This is sent in by the device from our application
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 5/18/2011 Created
  ''' </history>
  Public ReadOnly Property PackageFileCCVersion() As Integer Implements DeviceLibrary.IFirmwareManagerEventArgs.PackageFileCCVersion
    Get
      Return _app.ProgramData.PackageFileCC
    End Get
  End Property

  ''' <summary>
  ''' Transaction object to use to complete communication
  ''' transactions with a device
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 8/22/2006  Created
  ''' </history>
  Public ReadOnly Property Trans() As Transaction Implements [DeviceLibrary].IFirmwareManagerEventArgs.Trans
    Get
      Return _trans
    End Get
  End Property

  ''' <summary>
  ''' Contains all of the control/setting keys that the main
  ''' application is aware of
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 8/22/2006  Created
  ''' </history>
  Public ReadOnly Property Keys() As DeviceLibrary.IFirmwareManagerKeys Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.Keys
    Get
      Return _keys
    End Get
  End Property

  ''' <summary>
  ''' The current selected device that the application is working with
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/27/2007  Created
  ''' </history>
  Public Property SelectedDevice() As Basler.DeviceLibrary.DeviceDirectory Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.SelectedDevice
    Get
      ' This is a per-package copy set by Initialize and can differ from AppSelectedDevice. It
      ' is Nothing after a package Initialize call that passes no device.
      Return _selectedDevice
    End Get
    Set(ByVal value As Basler.DeviceLibrary.DeviceDirectory)
      _selectedDevice = value
    End Set
  End Property

  ''' <summary>
  ''' Username to login to the device
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 8/22/2006  Created
  ''' 5/18/15 Added override for BE1Application
  ''' </history>
  Public Overridable Property UserName() As String Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.UserName
    Get
      ' This can hold Nothing if a caller passed Nothing to Initialize, because only the
      ' "*EMPTY*" default is mapped to String.Empty.
      Return _username
    End Get
    Set(ByVal value As String)
      _username = value
    End Set
  End Property

  ''' <summary>
  ''' Password to login to the device
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 8/22/2006  Created
  ''' 5/18/15 Added override for BE1Application
  ''' </history>
  Public Overridable Property Password() As String Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.Password
    Get
      Return _password
    End Get
    Set(ByVal value As String)
      _password = value
    End Set
  End Property

  ''' <summary>
  ''' Package file to use to send a file to a device
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 8/22/2006  Created
  ''' </history>
  Public Property File() As DeviceLibrary.BasePackageController.PackageFile Implements [DeviceLibrary].IFirmwareManagerEventArgs.File
    Get
      Return _file
    End Get
    Set(ByVal value As DeviceLibrary.BasePackageController.PackageFile)
      _file = value
    End Set
  End Property

  ''' <summary>
  ''' UpgradePackageFile to use to send a file to a device
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 8/22/2006  Created
  ''' </history>
  Public Property UpgradeFile() As DeviceLibrary.BasePackageController.UpgradePackageFile Implements [DeviceLibrary].IFirmwareManagerEventArgs.UpgradeFile
    Get
      Return _upgradeFile
    End Get
    Set(ByVal value As DeviceLibrary.BasePackageController.UpgradePackageFile)
      _upgradeFile = value
    End Set
  End Property

  ''' <summary>
  ''' The metadata for the selected package file
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 8/22/2006  Created
  ''' </history>
  Public Property MetaData() As DeviceLibrary.BasePackageController.PackageMetadata Implements [DeviceLibrary].IFirmwareManagerEventArgs.MetaData
    Get
      Return _metadata
    End Get
    Set(ByVal value As DeviceLibrary.BasePackageController.PackageMetadata)
      _metadata = value
    End Set
  End Property

  ''' <summary>
  ''' The setting key of the file
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/27/2007  Created
  ''' </history>
  Public Property FileKey() As String Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.FileKey
    Get
      Return _fileKey
    End Get
    Set(ByVal value As String)
      _fileKey = value
    End Set
  End Property

  ''' <summary>
  ''' Does the package file have a post-status command
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/27/2007  Created
  ''' </history>
  Public Property IsPostStatus() As Boolean Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.IsPostStatus
    Get
      Return _isPostStatus
    End Get
    Set(ByVal value As Boolean)
      _isPostStatus = value
    End Set
  End Property

  ''' <summary>
  ''' String for a post-status comparison
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/27/2007  Created
  ''' </history>
  Public Property PostStatusKey() As String Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.PostStatusKey
    Get
      Return _postStatusKey
    End Get
    Set(ByVal value As String)
      _postStatusKey = value
    End Set
  End Property

  ''' <summary>
  ''' Is there a reboot state associated with this file
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/27/2007  Created
  ''' </history>
  Public Property IsPostReboot() As Boolean Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.IsPostReboot
    Get
      Return _isPostReboot
    End Get
    Set(ByVal value As Boolean)
      _isPostReboot = value
    End Set
  End Property

  ''' <summary>
  ''' Is this the last file to be upgraded in a Setting File
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/21/2010 Multi-Screen Setting Files (.bewf)
  ''' </history>
  Public Property IsLastFile() As Boolean Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.IsLastFile
    Get
      Return _isLastFile
    End Get
    Set(ByVal value As Boolean)
      _isLastFile = value
    End Set
  End Property

  ''' <summary>
  ''' Check the device reboot state
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/27/2007  Created
  ''' </history>
  Public Property PostRebootKey() As String Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.PostRebootKey
    Get
      Return _postRebootKey
    End Get
    Set(ByVal value As String)
      _postRebootKey = value
    End Set
  End Property

  ''' <summary>
  ''' Is this a pre CC212 Version Check. After CC212 the android and BE1-851 connection setup wizard sends the version number to IXSATROPlus
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 7/14/2014 Created
  ''' </history>
  Public Property IsPreVersionCheck() As Boolean Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.IsPreVersionCheck
    Get
      Return _isPreVersionCheck
    End Get
    Set(ByVal value As Boolean)
      _isPreVersionCheck = value
    End Set
  End Property

  ''' <summary>
  ''' A flag to see if we set the version in ixsatroPlus as pre 212 style version
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 7/14/2014 Created
  ''' </history>
  Public Property PreVersionKey() As String Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.PreVersionKey
    Get
      Return _preVersionKey
    End Get
    Set(ByVal value As String)
      _preVersionKey = value
    End Set
  End Property

  ''' <summary>
  ''' The connection method to set up the device for a Firmware Upgrade
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/27/2007  Created
  ''' </history>
  Public ReadOnly Property ConnectMethods() As DeviceLibrary.ISimpleConnectMethods Implements DeviceLibrary.IFirmwareManagerEventArgs.ConnectMethods
    Get
      ' This holds whichever of CreateNewConnectMethodsFromApp or CreateNewConnector assigned it
      ' last. It is Nothing after DestroyConnectMethods.
      Return _connectMethods
    End Get
  End Property

  ''' <summary>
  ''' The connector to use to connect to the device
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 8/28/2006  Created
  ''' </history>
  Public ReadOnly Property Connector() As DeviceLibrary.Connector Implements DeviceLibrary.IFirmwareManagerEventArgs.Connector
    Get
      ' This is Nothing until CreateNewConnector succeeds, after it fails, and after Destroy.
      Return _connector
    End Get
  End Property

  ''' <summary>
  ''' The IConnection interface to an the device
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/20/2007  Created
  ''' </history>
  Public ReadOnly Property Connection() As Communications.IConnection Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.Connection
    Get
      ' Only SetConnection assigns this. Initialize, Destroy and the Destroy helpers leave it as
      ' it is.
      Return _connection
    End Get
  End Property

  ''' <summary>
  ''' The name of the device (BE#)
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/27/2007  Created
  ''' </history>
  Public ReadOnly Property DeviceName() As String Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.DeviceName
    Get
      Return _app.ProgramData.DeviceName
    End Get
  End Property

  ''' <summary>
  ''' The device type
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/27/2010  Created
  ''' </history>
  Public ReadOnly Property DeviceType() As IDeviceData.ProductTypes Implements DeviceLibrary.IFirmwareManagerEventArgs.DeviceType
    Get
      Return _app.ProgramData.DeviceType
    End Get
  End Property
  ''' <summary>
  ''' A list of all of the available devices the application is searching for
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/27/2007  Created
  ''' </history>
  Public ReadOnly Property AvailableDevices() As DeviceLibrary.AvailableDevices Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.AvailableDevices
    Get
      Return _app.AvailableDevices
    End Get
  End Property

  ''' <summary>
  ''' The list of connection methods the main app wants to use
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/20/2007  Created
  ''' </history>
  Public ReadOnly Property ConnectionList() As Communications.IConnection.ConnectionMethod Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.ConnectionList
    Get
      Return _app.ProgramData.ConnListFirmwareUpload
    End Get
  End Property

  ''' <summary>
  ''' The Ip:port to setup the TCP connector 
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/20/2007  Created
  ''' </history>
  Public ReadOnly Property ConnectionIPPort() As String Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.ConnectionIPPort
    Get
      Return _app.ProgramData.ConnIPPort
    End Get
  End Property

  ''' <summary>
  ''' Enable tunneling for BE1 connections
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/20/2007  Created
  ''' </history>
  Public ReadOnly Property IsUsbViaSerial() As Boolean Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.IsUsbViaSerial
    Get
      Return _app.ProgramData.IsUsbViaSerial
    End Get
  End Property

  ''' <summary>
  ''' The application communication object
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/27/2007  Created
  ''' </history>
  Public ReadOnly Property AppComm() As DeviceLibrary.ICommunications Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.AppComm
    Get
      Return _app.ServiceManager.Comm
    End Get
  End Property

  ''' <summary>
  ''' The set of API AppRules to get certain information about the package 
  ''' version or to get the package file CC for this File
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 5/31/2007 Created 
  ''' 5/19/2009 Added DeriveFirmwareVersion and DerivePackageVersion
  ''' </history>
  Public ReadOnly Property AppRules() As DeviceLibrary.ICustomAppRules Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.AppRules
    Get
      Return _app.CustomAppRules
    End Get
  End Property

  ''' <summary>
  ''' Access to the application's selected device object
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 8/10/2009 Created
  ''' </history>
  Public ReadOnly Property AppSelectedDevice() As DeviceLibrary.DeviceDirectory Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.AppSelectedDevice
    Get
      ' This always reads the application's current device, unlike SelectedDevice, which holds
      ' the device captured at Initialize.
      Return _app.SelectedDevice
    End Get
  End Property

  ''' <summary>
  ''' Is the application currently connected to the device
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 8/12/2009 Created 
  ''' </history>
  Public ReadOnly Property IsAppConnected() As Boolean Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.IsAppConnected
    Get
      Return _app.IsConnected
    End Get
  End Property

  ''' <summary>
  ''' The maximum size of a write command packet based on the protocol we are using
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 6/24/2010 Multi Screen Setting Files
  ''' </history>
  Public ReadOnly Property MaxTxPacketSize() As Integer Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.MaxTxPacketSize
    Get
      ' This is read live, but CreateNewConnector hands the protocol handler the value current
      ' at that moment.
      Return _app.MaxTxPacketSize
    End Get
  End Property

  ''' <summary>
  ''' The access to set up the BE1 firmware file
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 8/22/2010 Created BE1 Manager
  ''' </history>
  Public ReadOnly Property Protocol() As DeviceLibrary.BaseBEProtocol Implements DeviceLibrary.IFirmwareManagerEventArgs.Protocol
    Get
      Return _app.ServiceManager.BaseProtocol
    End Get
  End Property

  ''' <summary>
  ''' Use ASCII or Compresked 
  ''' </summary>
  ''' <value></value>
  ''' <remarks>
  ''' <history>
  ''' 5/23/2011 BE1-DC Upgrader
  ''' </history>
  Public ReadOnly Property ColdFireGenIFirmwareType() As Basler.DeviceDataLibrary.IDeviceData.ColdFireGenIFirmwareTypes Implements DeviceLibrary.IFirmwareManagerEventArgs.ColdFireGenIFirmwareType
    Get
      Return _coldFireGenIFirmwareType
    End Get
  End Property

#End Region

  ''' <summary>
  ''' Reinitialize the class before being destroyed
  ''' </summary>
  ''' <param name="selectedDevice"></param>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 6/27/2007  Created
  ''' </history>
  Public Overloads Function Initialize(ByVal selectedDevice As DeviceLibrary.DeviceDirectory) As Boolean
    ' This resets the file, metadata, credentials, keys and flags. IsLastFile, ConnMethod, the
    ' connection, the connector and the connect methods are left untouched.
    Dim ret As Boolean = True
    Try
      _selectedDevice = selectedDevice
      _file = Nothing
      _upgradeFile = Nothing
      _metadata = Nothing
      ' Once these are cleared, a following package must supply its own login rather than reuse
      ' the previous one.
      _username = String.Empty
      _password = String.Empty
      _fileKey = String.Empty
      _postStatusKey = String.Empty
      _postRebootKey = String.Empty
      _isPostStatus = False
      _isPostReboot = False
      ' This is reset to True, matching the field's initial value, while the other two flags
      ' reset to False.
      _isPreVersionCheck = True
    Catch ex As Exception
      ret = False
    End Try

    Return ret
  End Function

  ''' <summary>
  ''' Initialize the FMELayer class to its default state
  ''' </summary>
  ''' <param name="metaData">The meta data to associated with the a package file</param>
  ''' <param name="file">The package file to analyze</param>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 6/28/2007  Created
  ''' </history>
  Public Overloads Function Initialize(ByVal metaData As Basler.DeviceLibrary.BasePackageController.PackageMetadata, _
                                       ByVal file As Basler.DeviceLibrary.BasePackageController.PackageFile, _
                                       Optional ByVal selectedDevice As Basler.DeviceLibrary.DeviceDirectory = Nothing, _
                                       Optional ByVal username As String = "*EMPTY*", _
                                       Optional ByVal password As String = "*EMPTY*", _
                                       Optional ByVal fileKey As String = "*EMPTY*", _
                                       Optional ByVal postStatusKey As String = "*EMPTY*", _
                                       Optional ByVal postRebootKey As String = "*EMPTY*", _
                                       Optional ByVal isPostStatus As Boolean = False, _
                                       Optional ByVal isPostReboot As Boolean = False, _
                                       Optional ByVal isPreVersionCheck As Boolean = True) As Boolean

    ' Returns False when package initialization is rejected or any step throws. The exception
    ' itself is discarded.
    Dim ret As Boolean = True
    Try
      ' File and metadata are assigned before the version check. A False return or an exception
      ' leaves them updated while the remaining fields keep their previous values.
      _file = file
      _upgradeFile = Nothing
      _metadata = metaData

      ' A metadata object without a version skips package initialization entirely. A metaData of
      ' Nothing throws here and yields False.
      If Not metaData.Version Is Nothing Then
        If Not _app.CustomAppRules.InitializePackageFile(metaData.Version, _file, _coldFireGenIFirmwareType) Then

          ' This is the only failure that reports to the application's event queue. The early
          ' return also skips the device, credential and key assignments below.
          _app.AddEventToEventQueue(String.Format("Error initializing package file '{0}'", _file.Name))
          Return False
        End If
      End If

      ' Because the parameter defaults to Nothing, omitting it clears any earlier device.
      ' GetNewRequestArgs then fails until SelectedDevice is set again.
      _selectedDevice = selectedDevice

      ' "*EMPTY*" marks an omitted argument and becomes String.Empty. A caller cannot store that
      ' literal text, and passing Nothing stores Nothing because VB string equality treats
      ' Nothing as "".
      If username = "*EMPTY*" Then
        _username = String.Empty
      Else
        _username = username
      End If

      If password = "*EMPTY*" Then
        _password = String.Empty
      Else
        _password = password
      End If

      If fileKey = "*EMPTY*" Then
        _fileKey = String.Empty
      Else
        _fileKey = fileKey
      End If

      If postStatusKey = "*EMPTY*" Then
        _postStatusKey = String.Empty
      Else
        _postStatusKey = postStatusKey
      End If

      If postRebootKey = "*EMPTY*" Then
        _postRebootKey = String.Empty
      Else
        _postRebootKey = postRebootKey
      End If

      ' The flags have no sentinel. Omitted values become False, False and True, overwriting
      ' whatever was set before.
      _isPostStatus = isPostStatus
      _isPostReboot = isPostReboot
      _isPreVersionCheck = isPreVersionCheck

    Catch ex As Exception
      ret = False
    End Try

    Return ret
  End Function

  ''' <summary>
  ''' Initialize the FMELayer class to its default state
  ''' </summary>
  ''' <param name="metaData">The meta data to associated with the an upgrade package file</param>
  ''' <param name="file">The upgrade package file to analyze</param>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 9/20/2011 Created
  ''' </history>
  Public Overloads Function Initialize(ByVal metaData As Basler.DeviceLibrary.BasePackageController.PackageMetadata, _
                                       ByVal file As Basler.DeviceLibrary.BasePackageController.UpgradePackageFile, _
                                       Optional ByVal selectedDevice As Basler.DeviceLibrary.DeviceDirectory = Nothing, _
                                       Optional ByVal username As String = "*EMPTY*", _
                                       Optional ByVal password As String = "*EMPTY*", _
                                       Optional ByVal fileKey As String = "*EMPTY*", _
                                       Optional ByVal postStatusKey As String = "*EMPTY*", _
                                       Optional ByVal postRebootKey As String = "*EMPTY*", _
                                       Optional ByVal isPostStatus As Boolean = False, _
                                       Optional ByVal isPostReboot As Boolean = False, _
                                       Optional ByVal isPreVersionCheck As Boolean = True) As Boolean

    Dim ret As Boolean = True
    Try
      ' After this overload only UpgradeFile is set. After the other overload only File is set,
      ' so exactly one of them is non-Nothing.
      _upgradeFile = file
      _file = Nothing
      _metadata = metaData

      If Not metaData.Version Is Nothing Then
        If Not _app.CustomAppRules.InitializePackageFile(metaData.Version, _upgradeFile, _coldFireGenIFirmwareType) Then

          _app.AddEventToEventQueue(String.Format("Error initializing package file '{0}'", _upgradeFile.Name))
          Return False
        End If
      End If

      ' As in the PackageFile overload, omitting the device clears any earlier one.
      _selectedDevice = selectedDevice

      ' Credentials and keys follow the same "*EMPTY*" mapping as the PackageFile overload.
      If username = "*EMPTY*" Then
        _username = String.Empty
      Else
        _username = username
      End If

      If password = "*EMPTY*" Then
        _password = String.Empty
      Else
        _password = password
      End If

      If fileKey = "*EMPTY*" Then
        _fileKey = String.Empty
      Else
        _fileKey = fileKey
      End If

      If postStatusKey = "*EMPTY*" Then
        _postStatusKey = String.Empty
      Else
        _postStatusKey = postStatusKey
      End If

      If postRebootKey = "*EMPTY*" Then
        _postRebootKey = String.Empty
      Else
        _postRebootKey = postRebootKey
      End If

      _isPostStatus = isPostStatus
      _isPostReboot = isPostReboot
      _isPreVersionCheck = isPreVersionCheck

    Catch ex As Exception
      ret = False
    End Try

    Return ret
  End Function

  ''' <summary>
  ''' Set connection
  ''' </summary>
  ''' <param name="connection"></param>
  ''' <remarks>
  ''' <history>
  ''' 6/27/2007  Created
  ''' </history>
  Public Overloads Sub SetConnection(ByVal connection As Communications.IConnection)
    ' Only the reference is stored. No connect or disconnect happens here.
    _connection = connection
  End Sub

  ''' <summary>
  ''' Sends the App a BeginInvoke Disconnect command
  ''' since we dont want IXSATRO disconnecting while we are
  ''' in a disconnect state.
  ''' </summary>
  ''' <param name="description"></param>
  ''' <remarks>
  ''' <history>
  ''' 2/8/2011 Disconnect Communication State Setting Fix
  ''' </history>
  Public Sub AppDisconnect(ByVal description As String, Optional ByVal requested As Boolean = False, Optional ByVal displayMessage As Boolean = True, Optional ByVal finalizeWithDevice As Boolean = True) Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.AppDisconnect
    ' The call is forwarded unchanged. By default the disconnect is unrequested, shows a message
    ' and finalizes with the device.
    _app.ServiceManager.ForceDisconnect(description, requested, displayMessage, finalizeWithDevice)
  End Sub

  ''' <summary>
  ''' Wait anywhere from 100ms to no more than 2000 ms for a device
  ''' to respond to each new character that is being sent
  ''' </summary>
  ''' <param name="delayTimeMs"></param>
  ''' <remarks>
  ''' <history>
  ''' 11/27/2006  Created
  ''' </history>
  Public Sub DoDelayWithSleepOption(ByVal delayTimeMs As Integer, Optional ByVal sleepWhileWaiting As Boolean = False) Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.DoDelayWithSleepOption
    ' The delay is passed straight to the service manager, and no range check is applied at this
    ' level.
    _app.ServiceManager.DoDelayWithSleepOption(delayTimeMs, sleepWhileWaiting)
  End Sub

  ''' <summary>
  ''' Return a clean request args object that uses the current selected
  ''' device SpecificDescription
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 5/18/2009 Created
  ''' </history>
  Public Function GetNewRequestArgs(Optional ByVal request As Basler.DeviceLibrary.RequestParameters = Nothing, Optional ByVal comm As Basler.DeviceLibrary.ICommunications = Nothing, Optional ByVal showTxEvents As Boolean = True) As Basler.DeviceLibrary.RequestEventArgs Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.GetNewRequestArgs

    ' SelectedDevice must be set, or reading its Description throws. Each call returns a new
    ' args object built on the shared transaction and the service manager's transaction list.
    Return New DeviceLibrary.RequestEventArgs(_trans, _app.ServiceManager.TransList, request, showTxEvents, _selectedDevice.Description)
  End Function

  ''' <summary>
  ''' Does the main application contain a specific setting key
  ''' </summary>
  ''' <param name="key">The key to set up</param>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 8/22/2006  Created
  ''' </history>
  Public Function AppContainsKey(ByVal key As String) As Boolean Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.AppContainsKey
    ' This looks the key up in the service manager's data access setting keys.
    Return _app.ServiceManager.Dac.SettingKeys.ContainsKey(key)
  End Function

  ''' <summary>
  ''' Get the connect methods object from the application
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 8/22/2006  Created
  ''' </history>
  Public Overloads Function CreateNewConnectMethodsFromApp() As Basler.DeviceLibrary.ISimpleConnectMethods Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.CreateNewConnectMethods
    ' This replaces any TempConnector stored by CreateNewConnector with the application's own
    ' connect methods object.
    _connectMethods = _app.SimpleConnectMethods
    Return _connectMethods
  End Function

  ''' <summary>
  ''' Create a new connector object
  ''' </summary>
  ''' <param name="comm">The application communications object</param>
  ''' <param name="connMethod">The communications connection method</param>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 8/22/2006  Created
  ''' 3/12/2012 Be1-TIN
  ''' </history>
  Public Overloads Function CreateNewConnector(ByVal comm As Basler.DeviceLibrary.ICommunications, ByVal connMethod As Basler.Communications.IConnection.ConnectionMethod) As Boolean Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.CreateNewConnector
    ' Builds a security handler, a protocol handler and a connector for firmware upload. It
    ' returns False on any failure, and the exception is discarded.
    Dim ret As Boolean = True
    Try
      Dim transList As Basler.Communications.TransactionList = _app.ServiceManager.TransList
      ' Port access, login and logout each pass as a key plus its data type from GetDataType.
      ' The two Enforce flags are read once, when this runs.
      Dim securityHndlr As New SimpleSecurity(_keys.PortAccess, _
                                              GetDataType(_keys.PortAccess), _
                                              _keys.Login, _
                                              GetDataType(_keys.Login), _
                                              _keys.Logout, _
                                              GetDataType(_keys.Logout), _
                                              _app.Security.EnforceUsername, _
                                              _app.Security.EnforceAllCaps)
      ' The protocol handler receives the security handler at construction, and the security
      ' handler gets the protocol in its Initialize below, so each holds the other.
      Dim protoHndlr As New BEProtocol(_app.Dac, _
                                       securityHndlr, _
                                       _app.CustomAppRules, _
                                       _app.MaxTxPacketSize, _
                                       _app.DatabaseFileNamenPath, _
                                       AddressOf _app.GetCCNumber, False)


      ' The protocol is given the communications object and transaction list before the security
      ' handler is bound to it.
      protoHndlr.Initialize(comm, transList)
      securityHndlr.Initialize(protoHndlr)

      Dim connectionParam As New Basler.DeviceLibrary.Connector.ConnectionParameters
      connectionParam.Method = connMethod
      ' The connection model is the application's current device name, read at this moment.
      connectionParam.Model = _app.ProgramData.DeviceName

      Dim tempConnector As New TempConnector(comm, protoHndlr, securityHndlr, connectionParam, _app.MainView)

      ' The same TempConnector backs the new Connector and becomes ConnectMethods, replacing any
      ' earlier connect methods object.
      _connector = New Basler.DeviceLibrary.Connector(tempConnector)
      _connectMethods = tempConnector
    Catch ex As Exception
      ' Leave connector empty
      DestroyConnector()
      ' After a failure _connector is Nothing, while _connectMethods keeps whatever value it had
      ' before the failing step.
      ret = False
    End Try

    Return ret
  End Function

  ''' <summary>
  ''' Destroy the all the memory allocated
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 8/28/2006  Created
  ''' </history>
  Public Function Destroy() As Boolean Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.Destroy
    ' And, not AndAlso, is used, so DestroyConnectMethods runs even when DestroyConnector
    ' returns False. Both helpers currently always return True.
    Dim ret As Boolean = DestroyConnector()
    ret = ret And DestroyConnectMethods()
    Return ret
  End Function

  ''' <summary>
  ''' Destroy the connect panel objects
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 8/28/2006  Created
  ''' </history>
  Public Function DestroyConnectMethods() As Boolean Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.DestroyConnectMethods
    ' Only the reference is dropped. The connection, file and credentials are not cleared by
    ' this or by Destroy.
    _connectMethods = Nothing
    Return True
  End Function


  ''' <summary>
  '''  Destroy the connector object
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 8/22/2006  Created
  ''' </history>
  Public Function DestroyConnector() As Boolean Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.DestroyConnector
    ' Only the reference is dropped, and no disconnect is sent to the device here.
    _connector = Nothing
    Return True
  End Function

  ''' <summary>
  ''' Returns the data type of the requested setting key
  ''' </summary>
  ''' <param name="key">The key set up to use to search for a data type</param>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 8/22/2006  Created
  ''' </history>
  Public Function GetDataType(ByVal key As String) As Basler.Utilities.DeviceDataType Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.GetDataType
    ' The data type comes from the application's settings for the key.
    Return _app.GetSettingDataType(key)
  End Function

  ''' <summary>
  '''   Get screen object write access level
  ''' </summary>
  ''' <param name="key">Is the key for the screen or control object</param>
  ''' <returns>The screen or control object write access</returns>
  ''' <remarks></remarks>
  ''' <history>
  ''' 8/26/2010 BE1-67N Project
  ''' </history>
  Public Function GetWriteAccess(ByVal key As String) As ISecurity.AccessLevels Implements DeviceLibrary.IFirmwareManagerEventArgs.GetWriteAccess
    Return _app.GetSettingWriteAccess(key)
  End Function

  ''' <summary>
  ''' Returns the device's CC setup for at key setup
  ''' </summary>
  ''' <param name="key">The key to set</param>
  ''' <param name="deviceCC">The device's CC version</param>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 5/18/2007  Created
  ''' </history>
  Public Overloads Function GetKeyCC(ByVal key As String, ByVal deviceCC As String) As String Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.GetKeyCC
    ' Unlike GetKey, this has no exception handling, so a missing key or screen object reaches
    ' the caller. The object is chosen by the key's ObjectId together with the device CC.
    Dim objectId As String = _app.Dac.SettingKeys(key).ObjectId
    Return _app.Dac.ScreenObjects(objectId, deviceCC).CCField
  End Function

  ''' <summary>
  ''' Gets the setting key parameter of the application
  ''' </summary>
  ''' <param name="keyType">Is the key type to search for</param>
  ''' <param name="deviceCC">The device's CC version</param>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 6/20/2007  Created
  ''' </history>
  Public Overloads Function GetKey(ByVal keyType As DeviceLibrary.BasePackageController.KeyTypes, ByVal deviceCC As String) As String Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.GetKey
    ' An empty string means any of these: no match, too few fields, an unhandled key type, or a
    ' failed lookup, including when File is Nothing.
    Dim key As String = String.Empty
    Try
      ' 3/21/2007 changed File.ID to the setting key
      ' 8/8/2007  changed back to the FileID, now the app knows about it
      Dim obj As Basler.DeviceLibrary.ScreenObjectCollection.ScreenObjectItem = _app.Dac.ScreenObjects(_file.ID, deviceCC)
      Select Case keyType
        ' 3/30/2009  for all apps that have key type set up to empty string
        Case DeviceLibrary.BasePackageController.KeyTypes.None
          ' This branch ignores control specific data, so it returns the setting key even when
          ' there are fewer than five fields.
          key = obj.SettingKey

        ' Non Database firmware upgrade requires the setting key to get the device name/version
        ' a file key is not necessary 
        Case DeviceLibrary.BasePackageController.KeyTypes.FileKey
          ' Fields 0, 3 and 4 hold the file, post-status and post-reboot keys. For "F, a, b, S,
          ' R" this gives "F", "S" and "R" after trimming.
          Dim controlSpecificData() As String = obj.ControlSpecificData.Split(SPECIAL_KEY_DELIMITER.ToCharArray)
          ' All three field-based key types need at least five fields, even when they read only
          ' field 0. Empty fields still count, since Split keeps them.
          If controlSpecificData.Length >= 5 Then
            key = controlSpecificData(0).Trim
          End If
          ' 8/8/2007 added removal of whitespace
        Case DeviceLibrary.BasePackageController.KeyTypes.PostStatusKey
          Dim controlSpecificData() As String = obj.ControlSpecificData.Split(SPECIAL_KEY_DELIMITER.ToCharArray)
          If controlSpecificData.Length >= 5 Then
            key = controlSpecificData(3).Trim
          End If
        Case DeviceLibrary.BasePackageController.KeyTypes.PostRebootKey
          Dim controlSpecificData() As String = obj.ControlSpecificData.Split(SPECIAL_KEY_DELIMITER.ToCharArray)
          If controlSpecificData.Length >= 5 Then
            key = controlSpecificData(4).Trim
          End If
      End Select
    Catch ex As Exception

    End Try
    Return key
  End Function

  ''' <summary>
  ''' Returns all of the control specific data
  ''' for a particular screen object
  ''' 
  ''' Assumes all of the control specific data
  ''' are delimited by the SPECIAL_KEY_DELIMITER
  ''' constant.
  ''' </summary>
  ''' <param name="deviceCC">The device's CC version</param>
  ''' <returns></returns>
  ''' <remarks>
  ''' <history>
  ''' 5/4/2009  Created
  ''' </history>
  Public Function GetControlSpecificData(ByVal deviceCC As String) As String() Implements Basler.DeviceLibrary.IFirmwareManagerEventArgs.GetControlSpecificData
    Try
      ' This returns Nothing when File is Nothing or the lookup fails, so callers must check for
      ' Nothing. Fields come back untrimmed, unlike GetKey.
      Dim obj As Basler.DeviceLibrary.ScreenObjectCollection.ScreenObjectItem = _app.Dac.ScreenObjects(_file.ID, deviceCC)

      Return obj.ControlSpecificData.Split(SPECIAL_KEY_DELIMITER.ToCharArray)
    Catch ex As Exception

    End Try

    Return Nothing
  End Function


  ''' <summary>
  ''' Allows or disallows multiple firmware file selection
  ''' </summary>
  ''' <remarks>
  ''' <history>
  ''' 5/8/2009  Multiple package file selection project
  ''' </history>
  Public Overloads Function AllowMultipleFirmwareFileSelection(Optional ByRef fileFilter As String() = Nothing) As Boolean Implements [DeviceLibrary].IFirmwareManagerEventArgs.AllowMultipleFirmwareFileSelection

    ' The filter is passed ByRef, so the application may replace the caller's array.
    Return _app.AllowMultipleFirmwareFileSelection(fileFilter)
  End Function
End Class
