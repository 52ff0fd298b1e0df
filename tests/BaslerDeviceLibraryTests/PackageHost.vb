' Builds the host objects a package upload job needs, each answering only what that job calls and
' throwing NotSupportedException elsewhere. TestFirmwareManagerArgs carries the device name,
' package CC version, keys and optional program link; its File and MetaData stay Nothing until
' Initialize(metaData, file) is called. TestPackageControllerHelper hands back the program's link
' and methods and builds fresh connections over a TestProtocol. TestSecurity logs on through the
' protocol it is constructed with, and TestKeys gives the key names, sharing the logon and port
' access constants that TestSecurity writes and reads.
Imports Basler.IXSATRO.DataLibrary

' The host side of the package uploader for the tests, standing where the main library's
' FirmwareManagerEventArgs2, PackageControllerHelper, SimpleSecurity, FirmwareManagerKeys and a
' plug-in's rules stand in the program: the selected stand-in, its keys and logon, the manifest
' parser, rules that accept the file, and the program's link to the stand-in. What the package
' jobs do not call is not supported here.

Friend Class TestFirmwareManagerArgs
    Implements IFirmwareManagerEventArgs2

    ''' <summary>A new upload's arguments; with appDevice, the program is connected to that device.</summary>
    Public Sub New(ByVal deviceName As String, ByVal packageCCVersion As Integer, Optional ByVal keys As IFirmwareManagerKeys = Nothing,
                   Optional ByVal appDevice As Basler.IXSATRO.Communications.DeviceDirectory = Nothing)
        ' The device name is fixed at construction; every read-only property not assigned here or
        ' in Initialize keeps its type's default.
        _DeviceName = deviceName
        ' IsAppConnected depends only on whether appDevice was given, so omitting it reports the
        ' program as not connected.
        _IsAppConnected = appDevice IsNot Nothing
        _AppSelectedDevice = appDevice
        ' Starts True so the uploader sees a connection still to be set up; being writable, the
        ' uploader can clear it afterwards.
        ConnectionNeedsInitialized = True
        _PackageFileCCVersion = packageCCVersion
        ' Keys is Nothing when the argument is omitted.
        _Keys = keys
        ' Each argument object gets its own TestAppRules, which accepts the firmware and language
        ' files it is asked about.
        _AppRules = New TestAppRules()
        ' The packet size is fixed at 512 whatever device is named.
        _MaxTxPacketSize = 512
    End Sub

    ''' <summary>
    ''' Never assigned, so DeviceType is the enum's default value.
    ''' </summary>
    Public ReadOnly Property DeviceType As Basler.DeviceLibrary.IDeviceData.ProductTypes Implements IFirmwareManagerEventArgs2.DeviceType
    ''' <summary>
    ''' The writable properties from here on start at their defaults and are left for the upload job
    ''' to set and read back.
    ''' </summary>
    Public Property IsPreVersionCheck As Boolean Implements IFirmwareManagerEventArgs2.IsPreVersionCheck
    Public Property SuppressVersionCheck As Boolean Implements IFirmwareManagerEventArgs2.SuppressVersionCheck
    Public Property InitialDeviceVersion As VersionUtils.BaslerVersion Implements IFirmwareManagerEventArgs2.InitialDeviceVersion
    Public Property IsPostStatus As Boolean Implements IFirmwareManagerEventArgs2.IsPostStatus
    Public Property IsPostReboot As Boolean Implements IFirmwareManagerEventArgs2.IsPostReboot
    Public Property Connector As Connector Implements IFirmwareManagerEventArgs2.Connector
    Public Property PreVersionKey As String Implements IFirmwareManagerEventArgs2.PreVersionKey
    Public Property PostStatusKey As String Implements IFirmwareManagerEventArgs2.PostStatusKey
    Public Property PostRebootKey As String Implements IFirmwareManagerEventArgs2.PostRebootKey
    ''' <summary>
    ''' AppComm, AvailableDevices, CommSettings, Protocol, StatusView and UpgradeFile are never
    ''' assigned, so each returns Nothing.
    ''' </summary>
    Public ReadOnly Property AppComm As ICommunications Implements IFirmwareManagerEventArgs2.AppComm
    Public ReadOnly Property AppRules As ICustomAppRules Implements IFirmwareManagerEventArgs2.AppRules
    Public ReadOnly Property AppSelectedDevice As Basler.IXSATRO.Communications.DeviceDirectory Implements IFirmwareManagerEventArgs2.AppSelectedDevice
    Public ReadOnly Property AvailableDevices As AvailableDevices Implements IFirmwareManagerEventArgs2.AvailableDevices
    ''' <summary>
    ''' Never assigned, so no boot CC check is asked for on a firmware upload.
    ''' </summary>
    Public ReadOnly Property CheckBootCCOnFirmwareUpload As Boolean Implements IFirmwareManagerEventArgs2.CheckBootCCOnFirmwareUpload
    Public ReadOnly Property ColdFireGenIFirmwareType As Basler.DeviceLibrary.IDeviceData.ColdFireGenIFirmwareTypes Implements IFirmwareManagerEventArgs2.ColdFireGenIFirmwareType
    Public ReadOnly Property CommSettings As Basler.IXSATRO.Communications.CommSettings Implements IFirmwareManagerEventArgs2.CommSettings
    Public Property Connection As Basler.IXSATRO.Communications.IConnection Implements IFirmwareManagerEventArgs2.Connection
    Public ReadOnly Property ConnectionIPPort As String Implements IFirmwareManagerEventArgs2.ConnectionIPPort
    Public ReadOnly Property ConnectionList As Basler.IXSATRO.Communications.IConnection.ConnectionMethod Implements IFirmwareManagerEventArgs2.ConnectionList
    Public Property ConnectionNeedsInitialized As Boolean Implements IFirmwareManagerEventArgs2.ConnectionNeedsInitialized
    Public Property ConnectMethods As ISimpleConnectMethods Implements IFirmwareManagerEventArgs2.ConnectMethods
    Public Property ConnMethod As Basler.IXSATRO.Communications.IConnection.ConnectionMethod Implements IFirmwareManagerEventArgs2.ConnMethod
    Public Property DeviceIsInBoot As Boolean Implements IFirmwareManagerEventArgs2.DeviceIsInBoot
    Public ReadOnly Property DeviceName As String Implements IFirmwareManagerEventArgs2.DeviceName
    ''' <summary>
    ''' File and MetaData return Nothing until the metadata-and-file Initialize overload has run.
    ''' </summary>
    Public ReadOnly Property File As BasePackageController2.PackageFile Implements IFirmwareManagerEventArgs2.File
    Public Property FileKey As String Implements IFirmwareManagerEventArgs2.FileKey
    Public ReadOnly Property IsAppConnected As Boolean Implements IFirmwareManagerEventArgs2.IsAppConnected
    Public ReadOnly Property Keys As IFirmwareManagerKeys Implements IFirmwareManagerEventArgs2.Keys
    Public ReadOnly Property MaxTxPacketSize As Integer Implements IFirmwareManagerEventArgs2.MaxTxPacketSize
    Public ReadOnly Property MetaData As BasePackageController2.PackageMetadata Implements IFirmwareManagerEventArgs2.MetaData
    Public ReadOnly Property PackageFileCCVersion As Integer Implements IFirmwareManagerEventArgs2.PackageFileCCVersion
    Public Property Password As String Implements IFirmwareManagerEventArgs2.Password
    Public Property PreviousType As Basler.DeviceLibrary.IDeviceData.ProductTypes Implements IFirmwareManagerEventArgs2.PreviousType
    Public ReadOnly Property Protocol As BaseBEProtocol Implements IFirmwareManagerEventArgs2.Protocol
    Public Property RequestLogoutOnDisconnect As Boolean Implements IFirmwareManagerEventArgs2.RequestLogoutOnDisconnect
    Public Property SelectedDevice As Basler.IXSATRO.Communications.DeviceDirectory Implements IFirmwareManagerEventArgs2.SelectedDevice
    Public ReadOnly Property StatusView As Basler.Utilities.IStatusView Implements IFirmwareManagerEventArgs2.StatusView
    Public ReadOnly Property UpgradeFile As BasePackageController2.UpgradePackageFile Implements IFirmwareManagerEventArgs2.UpgradeFile
    Public Property UserName As String Implements IFirmwareManagerEventArgs2.UserName
    ''' <summary>
    ''' Only the metadata-and-file overload is supported; this one throws.
    ''' </summary>
    Public Function Initialize(ByVal selectedDevice As Basler.IXSATRO.Communications.DeviceDirectory) As Boolean Implements IFirmwareManagerEventArgs2.Initialize
        Throw New NotSupportedException("Initialize")
    End Function
    ''' <summary>
    ''' Stores both references without checking them and always reports success; a second call
    ''' replaces the first pair.
    ''' </summary>
    Public Function Initialize(ByVal metaData As BasePackageController2.PackageMetadata, ByVal file As BasePackageController2.PackageFile) As Boolean Implements IFirmwareManagerEventArgs2.Initialize
        _MetaData = metaData
        _File = file
        Return True
    End Function
    ''' <summary>
    ''' Upgrade files are not supported, so UpgradeFile stays Nothing.
    ''' </summary>
    Public Function Initialize(ByVal metaData As BasePackageController2.PackageMetadata, ByVal upgradeFile As BasePackageController2.UpgradePackageFile) As Boolean Implements IFirmwareManagerEventArgs2.Initialize
        Throw New NotSupportedException("Initialize")
    End Function
    ''' <summary>
    ''' Releases nothing; the object holds only references it was handed.
    ''' </summary>
    Public Sub Dispose() Implements IFirmwareManagerEventArgs2.Dispose
    End Sub

End Class

''' <summary>
''' Answers the upload job's questions about the program: full write access, no ignored errors, one
''' file at a time, and connections built from the communications object it is given.
''' </summary>
Friend Class TestPackageControllerHelper
    Implements IPackageControllerHelper

    ''' <summary>The program's own link to the device (connected), and the file key of the package's files.</summary>
    Public Property AppConnector As Connector
    ''' <summary>
    ''' Returned as is by CreateNewConnectMethodsFromApp; if left unset, that call returns Nothing.
    ''' </summary>
    Public Property AppMethods As ISimpleConnectMethods
    ''' <summary>
    ''' Read only by GetKey, and only for the UploadFile key type.
    ''' </summary>
    Public Property FileKey As String
    ' The form that owns a link the uploader opens itself (the program's main view).
    Public Property Owner As ContainerControl

    ''' <summary>
    ''' Every key, whatever its name, reports Admin write access.
    ''' </summary>
    Public Function GetWriteAccess(key As String) As ISecurity.AccessLevels Implements IPackageControllerHelper.GetWriteAccess
        Return ISecurity.AccessLevels.Admin
    End Function
    ''' <summary>
    ''' No upload error is ever ignored, and reason is left as passed in.
    ''' </summary>
    Public Function IgnoreError(package As BasePackageController2.PackageFile, fMArgs As IFirmwareManagerEventArgs2, ByRef reason As String) As Boolean Implements IPackageControllerHelper.IgnoreError
        Return False
    End Function
    ''' <summary>
    ''' Returns the same AppMethods instance on every call instead of building a new one.
    ''' </summary>
    Public Function CreateNewConnectMethodsFromApp() As ISimpleConnectMethods Implements IPackageControllerHelper.CreateNewConnectMethodsFromApp
        Return AppMethods
    End Function
    ''' <summary>
    ''' Only a single firmware file may be chosen; fileFilter is left unchanged.
    ''' </summary>
    Public Function AllowMultipleFirmwareFileSelection(Optional ByRef fileFilter As String() = Nothing) As Boolean Implements IPackageControllerHelper.AllowMultipleFirmwareFileSelection
        Return False
    End Function
    ''' <summary>
    ''' A new parser on each call, so no parse state carries from one package to the next.
    ''' </summary>
    Public Function GetMetadataParser() As FirmwareMetaDataParser Implements IPackageControllerHelper.GetMetadataParser
        Return New FirmwareMetaDataParser()
    End Function
    ''' <summary>
    ''' The returned Connector and outConnectMethods wrap one and the same TestConnector, so closing
    ''' the link through either acts on the same handler; keys is not used.
    ''' </summary>
    Public Function CreateNewConnector(ByVal comm As ICommunications, ByVal connMethod As Basler.IXSATRO.Communications.IConnection.ConnectionMethod, ByVal keys As IFirmwareManagerKeys, ByRef outConnectMethods As ISimpleConnectMethods) As Connector Implements IPackageControllerHelper.CreateNewConnector
        ' As the main library's helper does: a protocol and a connection handler of this link's own.
        Dim proto As New TestProtocol(Nothing)
        ' The CType needs comm to implement IBEProtocolService; any other object throws
        ' InvalidCastException before a connector is built.
        proto.Initialize(CType(comm, IBEProtocolService))
        ' Owner is passed through unchanged and may be Nothing if the test never set it.
        Dim handler As New TestConnector(comm, proto, Owner)
        outConnectMethods = handler
        Return New Connector(handler)
    End Function
    ''' <summary>
    ''' The description and every flag are ignored; AppConnector must be set first or Disconnect
    ''' throws NullReferenceException.
    ''' </summary>
    Public Sub AppDisconnect(ByVal description As String, Optional ByVal requested As Boolean = False, Optional ByVal displayMessage As Boolean = True, Optional ByVal finalizeWithDevice As Boolean = True) Implements IPackageControllerHelper.AppDisconnect
        AppConnector.Disconnect()
    End Sub
    ''' <summary>
    ''' Blocks the calling thread for the full delay whether or not sleepWhileWaiting is set; 500
    ''' means half a second of waiting.
    ''' </summary>
    Public Sub DoDelayWithSleepOption(ByVal delayTimeMs As Integer, Optional ByVal sleepWhileWaiting As Boolean = False) Implements IPackageControllerHelper.DoDelayWithSleepOption
        Threading.Thread.Sleep(delayTimeMs)
    End Sub
    ''' <summary>
    ''' Every key is reported as known to the program.
    ''' </summary>
    Public Function AppContainsKey(ByVal key As String) As Boolean Implements IPackageControllerHelper.AppContainsKey
        Return True
    End Function
    ''' <summary>
    ''' The comm argument is ignored; request may be Nothing and is passed to RequestEventArgs as it
    ''' stands.
    ''' </summary>
    Public Function GetNewRequestArgs(Optional ByVal description As String = "", Optional ByVal request As Basler.IXSATRO.Communications.RequestParameters = Nothing, Optional ByVal comm As ICommunications = Nothing, Optional ByVal showTxEvents As Boolean = True) As RequestEventArgs Implements IPackageControllerHelper.GetNewRequestArgs
        Return New RequestEventArgs(request, showTxEvents, description)
    End Function
    ''' <summary>
    ''' No control has any specific data.
    ''' </summary>
    Public Function GetControlSpecificData(ByVal deviceCCData As Basler.IXSATRO.DataLibrary.DeviceCCData, ByVal controlId As String) As String() Implements IPackageControllerHelper.GetControlSpecificData
        Return New String() {}
    End Function
    ''' <summary>
    ''' Only UploadFile yields a key, the FileKey property (Nothing if unset); every other key type
    ''' gives an empty string, and deviceCCData and controlId are ignored.
    ''' </summary>
    Public Function GetKey(ByVal keyType As BasePackageController2.KeyTypes, ByVal deviceCCData As Basler.IXSATRO.DataLibrary.DeviceCCData, ByVal controlId As String) As String Implements IPackageControllerHelper.GetKey
        Return If(keyType = BasePackageController2.KeyTypes.UploadFile, FileKey, "")
    End Function
    ''' <summary>
    ''' Throws on every call.
    ''' </summary>
    Public Function GetKeyCC(ByVal key As String, ByVal deviceCCData As Basler.IXSATRO.DataLibrary.DeviceCCData) As String Implements IPackageControllerHelper.GetKeyCC
        Throw New NotSupportedException("GetKeyCC")
    End Function
    ''' <summary>
    ''' Every key is typed as String, so values are written as text whatever the key.
    ''' </summary>
    Public Function GetDataType(key As String) As Basler.Utilities.DeviceDataType Implements IPackageControllerHelper.GetDataType
        Return DeviceDataType.String
    End Function

End Class

''' <summary>Logon as the main library's SimpleSecurity does it: the logon key, then the port's access read back.</summary>
Friend Class TestSecurity
    Implements ISecurity

    ''' <summary>
    ''' Set once by the constructor; every logon request goes through this protocol, and Initialize
    ''' does not replace it.
    ''' </summary>
    Private ReadOnly _proto As BaseBEProtocol
    ''' <summary>
    ''' One PortAttributes instance for the object's lifetime; Port hands out this same instance, so
    ''' a caller holding it sees ActiveAccess change after each logon.
    ''' </summary>
    Private ReadOnly _port As New ISecurity.PortAttributes()
    ''' <summary>
    ''' Nothing until the first successful logon.
    ''' </summary>
    Private _previous As ISecurity.UserInformation

    Public Sub New(ByVal proto As BaseBEProtocol)
        _proto = proto
    End Sub

    ''' <summary>
    ''' Writes the logon key as userName, a bar, then password ("op" and "pw" give "op|pw"), then
    ''' reads the port access key back; either request failing returns False with _port and
    ''' _previous left unchanged, even if the logon write already succeeded.
    ''' </summary>
    Private Function LogOn(ByVal password As String, ByVal userName As String) As Boolean
        If Not _proto.RequestEditKey(Args("Logon", Pair(LOGIN_KEY, userName & "|" & password, DeviceDataType.String)), New BaseBEProtocol.RequestSaveArgs()) Then Return False
        Dim read As RequestEventArgs = Args("Port access", Pair(PORT_ACCESS_KEY, "", DeviceDataType.Byte))
        ' The second argument is left at its default and the third is passed as True.
        If Not _proto.RequestReadKey(read, , True) Then Return False
        ' The first pair of the read request carries the level; "3" becomes the AccessLevels value
        ' 3, while a value that is not an integer makes CInt throw InvalidCastException.
        _port.ActiveAccess = CType(CInt(read.Request.GetKVP(0).Value), ISecurity.AccessLevels)
        ' Records the user only after both requests succeed, so PreviousUserInfo reflects the
        ' latest successful logon.
        _previous = New ISecurity.UserInformation With {.Username = userName, .Password = password, .IsValidUser = True}
        Return True
    End Function

    Public ReadOnly Property Port As ISecurity.PortAttributes Implements ISecurity.Port
        Get
            Return _port
        End Get
    End Property
    Public ReadOnly Property PreviousUserInfo As ISecurity.UserInformation Implements ISecurity.PreviousUserInfo
        Get
            Return _previous
        End Get
    End Property
    ''' <summary>
    ''' Not assigned, so all-caps is not enforced; the other plain read-only settings below likewise
    ''' return False, 0 or Nothing.
    ''' </summary>
    Public ReadOnly Property EnforceAllCaps As Boolean Implements ISecurity.EnforceAllCaps
    ''' <summary>
    ''' A user name is always required.
    ''' </summary>
    Public ReadOnly Property EnforceUsername As Boolean Implements ISecurity.EnforceUsername
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property AllowCommasInUserNames As Boolean Implements ISecurity.AllowCommasInUserNames
    Public ReadOnly Property RequireAtLeastOneLocalAdmin As Boolean Implements ISecurity.RequireAtLeastOneLocalAdmin
    Public ReadOnly Property HasNonAdminAccessLevels As Boolean Implements ISecurity.HasNonAdminAccessLevels
    Public ReadOnly Property EmptyUserInfo As String Implements ISecurity.EmptyUserInfo
    Public ReadOnly Property NumOfUsers As Integer Implements ISecurity.NumOfUsers
    Public ReadOnly Property NumofPorts As Integer Implements ISecurity.NumofPorts
    Public ReadOnly Property PasswordExpires As Boolean Implements ISecurity.PasswordExpires
    Public ReadOnly Property PasswordMax As Integer Implements ISecurity.PasswordMax
    Public ReadOnly Property PasswordMin As Integer Implements ISecurity.PasswordMin
    Public ReadOnly Property UsernameMax As Integer Implements ISecurity.UsernameMax
    Public ReadOnly Property UsernameMin As Integer Implements ISecurity.UsernameMin
    ''' <summary>
    ''' Does nothing; the protocol given here is not used, only the one from the constructor.
    ''' </summary>
    Public Sub Initialize(ByVal proto As BaseBEProtocol) Implements ISecurity.Initialize
    End Sub
    ''' <summary>
    ''' Throws on every call, as do the other key, port, character and validity lookups below that
    ''' throw NotSupportedException.
    ''' </summary>
    Public Function ConvertEnumToString(ByVal level As ISecurity.AccessLevels) As String Implements ISecurity.ConvertEnumToString
        Throw New NotSupportedException("ConvertEnumToString")
    End Function
    ''' <summary>
    ''' Enum.Parse is case-sensitive, throws ArgumentException for a name that is not a member, and
    ''' accepts a numeric string even if no member has that value.
    ''' </summary>
    Public Function ConvertStringToEnum(ByVal str As String) As ISecurity.AccessLevels Implements ISecurity.ConvertStringToEnum
        Return CType([Enum].Parse(GetType(ISecurity.AccessLevels), str), ISecurity.AccessLevels)
    End Function
    Public Function GetMaxAccessLevelKey(ByVal index As Integer) As String Implements ISecurity.GetMaxAccessLevelKey
        Throw New NotSupportedException("GetMaxAccessLevelKey")
    End Function
    Public Function GetPasswordKey(ByVal index As Integer) As String Implements ISecurity.GetPasswordKey
        Throw New NotSupportedException("GetPasswordKey")
    End Function
    Public Function GetUserNameKey(ByVal index As Integer) As String Implements ISecurity.GetUserNameKey
        Throw New NotSupportedException("GetUserNameKey")
    End Function
    Public Function GetExpirationDaysKey(ByVal index As Integer) As String Implements ISecurity.GetExpirationDaysKey
        Throw New NotSupportedException("GetExpirationDaysKey")
    End Function
    Public Function IsExpirationDaysEnabled() As Boolean Implements ISecurity.IsExpirationDaysEnabled
        Throw New NotSupportedException("IsExpirationDaysEnabled")
    End Function
    Public Function GetPortName(ByVal index As Integer) As String Implements ISecurity.GetPortName
        Throw New NotSupportedException("GetPortName")
    End Function
    Public Function GetPortNumber(ByVal portName As String) As Integer Implements ISecurity.GetPortNumber
        Throw New NotSupportedException("GetPortNumber")
    End Function
    Public Function GetSecuredAccessKey(ByVal index As Integer) As String Implements ISecurity.GetSecuredAccessKey
        Throw New NotSupportedException("GetSecuredAccessKey")
    End Function
    Public Function GetUnsecuredAccessKey(ByVal index As Integer) As String Implements ISecurity.GetUnsecuredAccessKey
        Throw New NotSupportedException("GetUnsecuredAccessKey")
    End Function
    Public Function GetSettingNames(ByVal access As ISecurity.AccessType, ByVal deviceCCData As Basler.IXSATRO.DataLibrary.DeviceCCData) As ArrayList Implements ISecurity.GetSettingNames
        Throw New NotSupportedException("GetSettingNames")
    End Function
    Public Function GetCertificateTypes() As List(Of String) Implements ISecurity.GetCertificateTypes
        Throw New NotSupportedException("GetCertificateTypes")
    End Function
    Public Function GetAllowedChars() As String Implements ISecurity.GetAllowedChars
        Throw New NotSupportedException("GetAllowedChars")
    End Function
    Public Function GetAllowedCharsPW() As String Implements ISecurity.GetAllowedCharsPW
        Throw New NotSupportedException("GetAllowedCharsPW")
    End Function
    Public Function InvalidCharMessage() As String Implements ISecurity.InvalidCharMessage
        Throw New NotSupportedException("InvalidCharMessage")
    End Function
    Public Function InvalidCharMessagePW() As String Implements ISecurity.InvalidCharMessagePW
        Throw New NotSupportedException("InvalidCharMessagePW")
    End Function
    Public Function IsSecureKey(ByVal key As String, ByVal accessType As ISecurity.AccessType) As Boolean Implements ISecurity.IsSecureKey
        Throw New NotSupportedException("IsSecureKey")
    End Function
    ''' <summary>
    ''' Any access level counts as secure.
    ''' </summary>
    Public Function IsSecureKey(ByVal keyAccessLevel As ISecurity.AccessLevels) As Boolean Implements ISecurity.IsSecureKey
        Return True
    End Function
    Public Function IsValidEditKey(ByVal key As String) As Boolean Implements ISecurity.IsValidEditKey
        Throw New NotSupportedException("IsValidEditKey")
    End Function
    Public Function IsValidReadKey(ByVal key As String) As Boolean Implements ISecurity.IsValidReadKey
        Throw New NotSupportedException("IsValidReadKey")
    End Function
    Public Function RequestPortAccess(Optional ByVal deviceDesc As String = "*EMPTY*", Optional ByVal bypassIsAppConnected As Boolean = False) As Boolean Implements ISecurity.RequestPortAccess
        Throw New NotSupportedException("RequestPortAccess")
    End Function
    ''' <summary>
    ''' Logs on with the given credentials and ignores bypassIsAppConnected and owner; result is
    ''' left as passed in, and an omitted userName sends "|" followed by the password.
    ''' </summary>
    Public Function RequestLogOn(ByVal password As String, Optional ByVal userName As String = "", Optional ByVal bypassIsAppConnected As Boolean = False, Optional ByRef result As DialogResult = DialogResult.None, Optional ByVal owner As ContainerControl = Nothing) As Boolean Implements ISecurity.RequestLogOn
        Return LogOn(password, userName)
    End Function
    ''' <summary>
    ''' Reports success without sending any request and keeps PreviousUserInfo and the port level as
    ''' they were.
    ''' </summary>
    Public Function RequestLogOff(ByVal save As Boolean, ByVal promptForSave As Boolean, Optional ByVal deviceDesc As String = "*EMPTY*") As Boolean Implements ISecurity.RequestLogOff
        Return True
    End Function
    Public Function PromptAndRequestLogOn(ByVal promptText As String, Optional ByVal e As RequestEventArgs = Nothing, Optional ByVal owner As ContainerControl = Nothing, Optional ByVal userInfo As ISecurity.UserInformation = Nothing) As Boolean Implements ISecurity.PromptAndRequestLogOn
        Throw New NotSupportedException("PromptAndRequestLogOn")
    End Function
    ''' <summary>
    ''' Fails at once without prompting, so any path that must raise access this way fails.
    ''' </summary>
    Public Function PromptUntilRequiredAccess(ByVal requiredAccess As ISecurity.AccessLevels, Optional ByVal promptText As String = "*EMPTY*", Optional ByVal owner As ContainerControl = Nothing, Optional ByVal alwaysPromptInitially As Boolean = False, Optional ByVal showFailedMsg As ISecurity.ShowLoginFailedMsgDelegate = Nothing, Optional ByVal e As RequestEventArgs = Nothing) As Boolean Implements ISecurity.PromptUntilRequiredAccess
        Return False
    End Function
    Public Function AccessCheck(ByVal owner As ContainerControl, ByVal requiredAccess As ISecurity.AccessLevels, ByVal loginFailedMsg As String, Optional ByVal e As RequestEventArgs = Nothing) As Boolean Implements ISecurity.AccessCheck
        Throw New NotSupportedException("AccessCheck")
    End Function
    Public Function RequiredAccessCheck(ByVal owner As ContainerControl, ByVal requiredAccess As ISecurity.AccessLevels, Optional ByVal e As RequestEventArgs = Nothing) As Boolean Implements ISecurity.RequiredAccessCheck
        Throw New NotSupportedException("RequiredAccessCheck")
    End Function

End Class

''' <summary>
''' Plug-in rules that let an upload through: pre-upload and file compatibility checks accept, the
''' post-upload check passes the upload's own result through, and the settings and logic hooks do
''' nothing.
''' </summary>
Friend Class TestAppRules
    Implements ICustomAppRules

    ''' <summary>
    ''' Can be set, but no method here reads it.
    ''' </summary>
    Public Property Protocol As BaseBEProtocol Implements ICustomAppRules.Protocol
    ''' <summary>
    ''' Never assigned, so it is always False.
    ''' </summary>
    Public ReadOnly Property SendAllValidFirmwareFiles As Boolean Implements ICustomAppRules.SendAllValidFirmwareFiles
    ''' <summary>
    ''' Throws on every call, as does each rule below that throws NotSupportedException.
    ''' </summary>
    Public Function AppCCVerChangedRules(Optional ByVal displayUploadsMessage As Boolean = False) As DialogResult Implements ICustomAppRules.AppCCVerChangedRules
        Throw New NotSupportedException("AppCCVerChangedRules")
    End Function
    Public Function ApplicationOptionCheck(ByVal applicationStyle As String, ByVal applicationField As String) As Boolean Implements ICustomAppRules.ApplicationOptionCheck
        Throw New NotSupportedException("ApplicationOptionCheck")
    End Function
    Public Function CCIsIncludedInCCField(ByVal ccExpression As String, ByVal ccData As DeviceCCData, Optional ByVal appOption As String = "") As Boolean Implements ICustomAppRules.CCIsIncludedInCCField
        Throw New NotSupportedException("CCIsIncludedInCCField")
    End Function
    Public Function GenerateUpdatedStyleNumber(ByVal currentStyle As String, ByVal upgradeStyle As String, ByVal deviceVersion As VersionUtils.BaslerVersion, ByVal upgradeFileVersion As VersionUtils.BaslerVersion, ByRef newStyle As String) As Boolean Implements ICustomAppRules.GenerateUpdatedStyleNumber
        Throw New NotSupportedException("GenerateUpdatedStyleNumber")
    End Function
    Public Function GetFirmwareUploadController() As FirmwareColdFireGenI Implements ICustomAppRules.GetFirmwareUploadController
        Throw New NotSupportedException("GetFirmwareUploadController")
    End Function
    ''' <summary>
    ''' Always the normal method, whatever the device's application version.
    ''' </summary>
    Public Function GetLangFileUploadMethod(ByVal deviceAppVer As VersionUtils.BaslerVersion) As BasePackageController2.LanguageUploadMethods Implements ICustomAppRules.GetLangFileUploadMethod
        Return BasePackageController2.LanguageUploadMethods.Normal
    End Function
    Public Function GetMetadataParser() As FirmwareMetaDataParser Implements ICustomAppRules.GetMetadataParser
        Throw New NotSupportedException("GetMetadataParser")
    End Function
    Public Function GetRequiredBPIMaskLength(ByVal settingsKey As String, ByVal mode As ICustomAppRules.UpdateSOEMaskMode) As Integer Implements ICustomAppRules.GetRequiredBPIMaskLength
        Throw New NotSupportedException("GetRequiredBPIMaskLength")
    End Function
    Public Function IgnorePackageUploadError(ByVal package As BasePackageController2.PackageFile, ByVal fMArgs As IFirmwareManagerEventArgs2, ByRef reason As String) As Boolean Implements ICustomAppRules.IgnorePackageUploadError
        Throw New NotSupportedException("IgnorePackageUploadError")
    End Function
    Public Function InitializePackageFile(ByVal packageVersion As VersionUtils.BaslerVersion, ByRef file As BasePackageController2.PackageFile, Optional ByRef coldFireGenIFirmwareType As IDeviceData.ColdFireGenIFirmwareTypes = IDeviceData.ColdFireGenIFirmwareTypes.Enet) As Boolean Implements ICustomAppRules.InitializePackageFile
        Throw New NotSupportedException("InitializePackageFile")
    End Function
    ''' <summary>
    ''' Does nothing, so success keeps the value the caller passed in; the five hooks after this one
    ''' behave the same.
    ''' </summary>
    Public Sub PreAccessSettingsRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean, ByVal enableLogicAccess As Boolean, Optional ByVal settingsCollection As SettingsCollection = Nothing) Implements ICustomAppRules.PreAccessSettingsRules
    End Sub
    Public Sub PostAccessSettingsRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean) Implements ICustomAppRules.PostAccessSettingsRules
    End Sub
    Public Sub PreAccessLogicRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean) Implements ICustomAppRules.PreAccessLogicRules
    End Sub
    Public Sub PostAccessLogicRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean) Implements ICustomAppRules.PostAccessLogicRules
    End Sub
    Public Sub PreAccessSecurityRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean) Implements ICustomAppRules.PreAccessSecurityRules
    End Sub
    Public Sub PostAccessSecurityRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean) Implements ICustomAppRules.PostAccessSecurityRules
    End Sub
    Public Function PreConnectionOnlyRules(ByVal owner As ContainerControl) As Boolean Implements ICustomAppRules.PreConnectionOnlyRules
        Throw New NotSupportedException("PreConnectionOnlyRules")
    End Function
    ''' <summary>
    ''' Always lets the upload start.
    ''' </summary>
    Public Function PreFirmwareUploadRules(ByVal fmArgs As IFirmwareManagerEventArgs2, ByVal owner As ContainerControl) As Boolean Implements ICustomAppRules.PreFirmwareUploadRules
        Return True
    End Function
    ''' <summary>
    ''' Adds no rule of its own: a failed upload stays failed and a successful one stays successful.
    ''' </summary>
    Public Function PostFirmwareUploadRules(ByVal manager As FirmwareManager2, ByVal fmArgs As IFirmwareManagerEventArgs2, ByVal uploadWasSuccessful As Boolean) As Boolean Implements ICustomAppRules.PostFirmwareUploadRules
        Return uploadWasSuccessful
    End Function
    Public Function PostSettingsFileUpdateRules(ByVal settingsFile As DataFile) As Boolean Implements ICustomAppRules.PostSettingsFileUpdateRules
        Throw New NotSupportedException("PostSettingsFileUpdateRules")
    End Function
    Public Function ReadAppVerNum(ByRef value As String) As Boolean Implements ICustomAppRules.ReadAppVerNum
        Throw New NotSupportedException("ReadAppVerNum")
    End Function
    Public Function ReadCCField(ByRef ccField As String) As Boolean Implements ICustomAppRules.ReadCCField
        Throw New NotSupportedException("ReadCCField")
    End Function
    Public Function ReadSettingKey(ByVal key As String, ByVal message As String, ByRef value As String) As Boolean Implements ICustomAppRules.ReadSettingKey
        Throw New NotSupportedException("ReadSettingKey")
    End Function
    Public Function ReadSettingKey(ByVal key As String, ByVal dataType As DeviceDataType, ByVal message As String, ByRef value As String) As Boolean Implements ICustomAppRules.ReadSettingKey
        Throw New NotSupportedException("ReadSettingKey")
    End Function
    Public Function ReadStyleNumber(ByRef value As String) As Boolean Implements ICustomAppRules.ReadStyleNumber
        Throw New NotSupportedException("ReadStyleNumber")
    End Function
    Public Function ReadUnitDefaultedSetting() As Boolean Implements ICustomAppRules.ReadUnitDefaultedSetting
        Throw New NotSupportedException("ReadUnitDefaultedSetting")
    End Function
    Public Function WriteUnitDefaultedSetting() As Boolean Implements ICustomAppRules.WriteUnitDefaultedSetting
        Throw New NotSupportedException("WriteUnitDefaultedSetting")
    End Function
    Public Function RequestExtraDeviceInfo(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean Implements ICustomAppRules.RequestExtraDeviceInfo
        Throw New NotSupportedException("RequestExtraDeviceInfo")
    End Function
    Public Function SaveDeviceInfo(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean Implements ICustomAppRules.SaveDeviceInfo
        Throw New NotSupportedException("SaveDeviceInfo")
    End Function
    Public Function UpdateToLatestVersion(ByVal ccMatch As Boolean, ByVal enableLogicAccess As Boolean) As Boolean Implements ICustomAppRules.UpdateToLatestVersion
        Throw New NotSupportedException("UpdateToLatestVersion")
    End Function
    Public Function UpdateStyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.SettingsData) As Boolean Implements ICustomAppRules.UpdateStyleNumber
        Throw New NotSupportedException("UpdateStyleNumber")
    End Function
    Public Function GetCompatibleLogicVersion(ByVal activeCCVersion As Integer) As Integer Implements ICustomAppRules.GetCompatibleLogicVersion
        Throw New NotSupportedException("GetCompatibleLogicVersion")
    End Function
    Public Function HMICheckedTreeViewCustomAppRuleCheck(ByVal ccExpression As String, ByVal ccData As DeviceCCData) As Boolean Implements ICustomAppRules.HMICheckedTreeViewCustomAppRuleCheck
        Throw New NotSupportedException("HMICheckedTreeViewCustomAppRuleCheck")
    End Function
    ''' <summary>
    ''' Every firmware file is taken as compatible with any device version.
    ''' </summary>
    Public Function VerifyFirmwareFileCompatibility(ByVal firmwareFile As BasePackageController2.PackageFile, ByVal deviceAppVer As VersionUtils.BaslerVersion) As Boolean Implements ICustomAppRules.VerifyFirmwareFileCompatibility
        Return True
    End Function
    Public Function VerifyFontFileCompatibility(ByVal package As BasePackageController2.PackageFile, ByVal deviceFontVersion As VersionUtils.BaslerVersion, ByVal deviceVersion As VersionUtils.BaslerVersion) As Boolean Implements ICustomAppRules.VerifyFontFileCompatibility
        Throw New NotSupportedException("VerifyFontFileCompatibility")
    End Function
    ''' <summary>
    ''' Every language file is taken as compatible, whatever the device's versions.
    ''' </summary>
    Public Function VerifyLangFileCompatibility(ByVal langFile As BasePackageController2.PackageFile, ByVal deviceLangCompVer As VersionUtils.BaslerVersion, ByVal deviceAppVer As VersionUtils.BaslerVersion) As Boolean Implements ICustomAppRules.VerifyLangFileCompatibility
        Return True
    End Function

End Class

''' <summary>
''' Key names for the upload job: four given by the test, three fixed, the rest Nothing.
''' </summary>
Friend Class TestKeys
    Implements IFirmwareManagerKeys

    ''' <summary>
    ''' The four arguments are stored as given; Login, PortAccess and Save come from LOGIN_KEY,
    ''' PORT_ACCESS_KEY and SAVE_KEY, the first two being the same keys TestSecurity.LogOn writes
    ''' and reads.
    ''' </summary>
    Public Sub New(ByVal appVersion As String, ByVal languageVersion As String, ByVal languageCompatibility As String, ByVal portConnection As String)
        _AppVersionInfo = appVersion
        _LanguageVer = languageVersion
        _LanguageCompatibilityVer = languageCompatibility
        _PortConnection = portConnection
        _Login = LOGIN_KEY
        _PortAccess = PORT_ACCESS_KEY
        _Save = SAVE_KEY
    End Sub

    Public ReadOnly Property Save As String Implements IFirmwareManagerKeys.Save
    ''' <summary>
    ''' Never assigned, so it is Nothing, as are Logout, BootVersionInfo, FontVer,
    ''' DefaultGraphicsModuleLoad, Language1, StyleNumber and SerialNumber.
    ''' </summary>
    Public ReadOnly Property ActiveGraphicsModule As String Implements IFirmwareManagerKeys.ActiveGraphicsModule
    Public ReadOnly Property PortConnection As String Implements IFirmwareManagerKeys.PortConnection
    Public ReadOnly Property PortAccess As String Implements IFirmwareManagerKeys.PortAccess
    Public ReadOnly Property Login As String Implements IFirmwareManagerKeys.Login
    Public ReadOnly Property Logout As String Implements IFirmwareManagerKeys.Logout
    Public ReadOnly Property AppVersionInfo As String Implements IFirmwareManagerKeys.AppVersionInfo
    Public ReadOnly Property BootVersionInfo As String Implements IFirmwareManagerKeys.BootVersionInfo
    Public ReadOnly Property LanguageCompatibilityVer As String Implements IFirmwareManagerKeys.LanguageCompatibilityVer
    Public ReadOnly Property LanguageVer As String Implements IFirmwareManagerKeys.LanguageVer
    Public ReadOnly Property FontVer As String Implements IFirmwareManagerKeys.FontVer
    Public ReadOnly Property DefaultGraphicsModuleLoad As String Implements IFirmwareManagerKeys.DefaultGraphicsModuleLoad
    Public ReadOnly Property Language1 As String Implements IFirmwareManagerKeys.Language1
    Public ReadOnly Property StyleNumber As String Implements IFirmwareManagerKeys.StyleNumber
    Public ReadOnly Property SerialNumber As String Implements IFirmwareManagerKeys.SerialNumber

End Class
