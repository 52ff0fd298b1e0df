Imports System.Windows.Forms

''' <summary>
''' A device's logon and access rules (the main library's BaseSecurity and SimpleSecurity implement
''' it): the access levels, the keys that hold users, passwords and port access, and the logon
''' prompts.
''' </summary>
Public Interface ISecurity

    ''' <summary>
    ''' Access levels as the devices number them (the screen library's Gen1 levels use the same
    ''' values). Devices and plug-ins name the same level differently, so several names share a value.
    ''' None is the only level that locks a port. FullManufacture, which the security transfer asks for
    ''' (BEProtocol.AccessAllSecuritySettings), is the level from which the plug-ins hand out and write
    ''' security settings (OEM, Admin, L6).
    ''' </summary>
    Enum AccessLevels As Integer
        None = 0
        NoAccess = 0
        nNoAccess = 0
        NoAccessAllowed = 0
        AccessNone = 0
        Read = 1
        AccessRead = 1
        Guest = 1
        Basic = 1
        Level1 = 1
        LevelOne = 1
        Control = 2
        Diagnostics = 2
        [Operator] = 3
        Maintain = 3
        LevelThree = 3
        Settings = 4
        PROFILE = 4
        Temporary = 4
        Design = 5
        Service = 5
        Admin = 6
        Administrator = 6
        OEM = 6
        AccessOEM = 6
        L6 = 6
        FullManufacture = 6
        Factory = 7
        Engineer = 7
        AccessEngineer = 7
        Manufacture = 7
        ReleaseBoot = 7
        ' Above every level a device numbers: port access offers the levels below it (BaslerIXSATROScreenLibrary PortAccessController) and
        ' shows a port without access as the remote user's (BaslerIXSATROMainLibrary PortAccessConfigRules), which has no name of its own.
        Diagnostic = 8
        DiagnosticOnly = 8
        RemoteUser = 8
    End Enum

    ''' <summary>What a request does with a key, as the security rules and the app rules see it.</summary>
    Enum AccessType As Integer
        Read = 0
        Write = 1
        Edit = 1
        Download = 0
        Upload = 1
        ReadAccess = 0
        WriteAccess = 1
        ReadSettings = 0
        WriteSettings = 1
        RequestRead = 0
        RequestWrite = 1
        pRead = 0
        pWrite = 1
        View = 0
        Send = 1
        Request = 0
        SecurityLogicRead = 2
        SecurityLogicWrite = 3
        AccessSettings = 4
        AccessLogic = 5
        Secured = 6
        Unsecured = 7
    End Enum

    ''' <summary>The access state of the port the program is connected through.</summary>
    Class PortAttributes
        Public Property ActiveAccess As AccessLevels = AccessLevels.Read
        Public Property Locked As Boolean
    End Class

    ''' <summary>A user name and password entered at a logon prompt.</summary>
    Class UserInformation
        Public Property Username As String = String.Empty
        Public Property Password As String = String.Empty
        Public Property IsValidUser As Boolean
    End Class

    ''' <summary>Shows a failed-logon message; only Yes makes the caller prompt again.</summary>
    Delegate Function ShowLoginFailedMsgDelegate(ByVal owner As ContainerControl, ByVal access As AccessLevels) As DialogResult

    ReadOnly Property Port() As PortAttributes
    ReadOnly Property PreviousUserInfo() As UserInformation
    ReadOnly Property EnforceAllCaps() As Boolean
    ReadOnly Property EnforceUsername() As Boolean
    ReadOnly Property AllowCommasInUserNames() As Boolean
    ReadOnly Property RequireAtLeastOneLocalAdmin() As Boolean
    ReadOnly Property HasNonAdminAccessLevels() As Boolean
    ReadOnly Property EmptyUserInfo() As String
    ReadOnly Property NumOfUsers() As Integer
    ReadOnly Property NumofPorts() As Integer
    ReadOnly Property PasswordExpires() As Boolean
    ReadOnly Property PasswordMax() As Integer
    ReadOnly Property PasswordMin() As Integer
    ReadOnly Property UsernameMax() As Integer
    ReadOnly Property UsernameMin() As Integer

    Sub Initialize(ByVal proto As BaseBEProtocol)

    Function ConvertEnumToString(ByVal level As AccessLevels) As String
    Function ConvertStringToEnum(ByVal str As String) As AccessLevels

    Function GetMaxAccessLevelKey(ByVal index As Integer) As String
    Function GetPasswordKey(ByVal index As Integer) As String
    Function GetUserNameKey(ByVal index As Integer) As String
    Function GetExpirationDaysKey(ByVal index As Integer) As String
    Function IsExpirationDaysEnabled() As Boolean
    Function GetPortName(ByVal index As Integer) As String
    Function GetPortNumber(ByVal portName As String) As Integer
    Function GetSecuredAccessKey(ByVal index As Integer) As String
    Function GetUnsecuredAccessKey(ByVal index As Integer) As String
    Function GetSettingNames(ByVal access As AccessType, ByVal deviceCCData As Basler.IXSATRO.DataLibrary.DeviceCCData) As ArrayList
    Function GetCertificateTypes() As List(Of String)

    Function GetAllowedChars() As String
    Function GetAllowedCharsPW() As String
    Function InvalidCharMessage() As String
    Function InvalidCharMessagePW() As String

    Function IsSecureKey(ByVal key As String, ByVal accessType As AccessType) As Boolean
    Function IsSecureKey(ByVal keyAccessLevel As AccessLevels) As Boolean
    Function IsValidEditKey(ByVal key As String) As Boolean
    Function IsValidReadKey(ByVal key As String) As Boolean

    Function RequestPortAccess(Optional ByVal deviceDesc As String = "*EMPTY*", Optional ByVal bypassIsAppConnected As Boolean = False) As Boolean
    Function RequestLogOn(ByVal password As String, Optional ByVal userName As String = "", Optional ByVal bypassIsAppConnected As Boolean = False,
                          Optional ByRef result As DialogResult = DialogResult.None, Optional ByVal owner As ContainerControl = Nothing) As Boolean
    Function RequestLogOff(ByVal save As Boolean, ByVal promptForSave As Boolean, Optional ByVal deviceDesc As String = "*EMPTY*") As Boolean
    Function PromptAndRequestLogOn(ByVal promptText As String, Optional ByVal e As RequestEventArgs = Nothing, Optional ByVal owner As ContainerControl = Nothing,
                                   Optional ByVal userInfo As UserInformation = Nothing) As Boolean
    Function PromptUntilRequiredAccess(ByVal requiredAccess As AccessLevels, Optional ByVal promptText As String = "*EMPTY*", Optional ByVal owner As ContainerControl = Nothing,
                                       Optional ByVal alwaysPromptInitially As Boolean = False, Optional ByVal showFailedMsg As ShowLoginFailedMsgDelegate = Nothing,
                                       Optional ByVal e As RequestEventArgs = Nothing) As Boolean
    Function AccessCheck(ByVal owner As ContainerControl, ByVal requiredAccess As AccessLevels, ByVal loginFailedMsg As String, Optional ByVal e As RequestEventArgs = Nothing) As Boolean
    Function RequiredAccessCheck(ByVal owner As ContainerControl, ByVal requiredAccess As AccessLevels, Optional ByVal e As RequestEventArgs = Nothing) As Boolean

End Interface
