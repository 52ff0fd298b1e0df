' Supplies the PCS-250 limits and options to BaseSecurity, and maps user and port indexes to the
' setting keys in AppCommonKeys. User index i addresses position i of the user name, password,
' maximum access level and expiration key arrays. A port index follows the order of _portNames and
' is translated through _portNumbers before it addresses the access-level key arrays. Offline
' logon checks the stored accounts directly, and GetSettingNames gathers the setting names of
' every security key for reading or writing.
Imports Basler.DeviceLibrary

''' <summary>
''' PCS-250 security: 26 user accounts (name, password, maximum access level, expiration days)
''' and per-port secured/unsecured access levels, keys in AppCommonKeys.
''' </summary>
Public Class AppSecurity
    Inherits BaseSecurity

    Private ReadOnly _log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.PCS-250.AppSecurity")

    Private Const _PASS_MAX As Integer = 16
    Private Const _PASS_MIN As Integer = 1
    Private Const _USERNAME_MAX As Integer = 16
    Private Const _USERNAME_MIN As Integer = 1
    ''' <summary>
    ''' Bounds the user scan in RequestOfflineLogon, so it must not exceed the length of the
    ''' AppCommonKeys user arrays.
    ''' </summary>
    Public Const NUM_USERS As Integer = 26

    ''' <summary>The ports in the order of the Access Level tab; _portNumbers maps each to its slot in the access-level key arrays.</summary>
    Private ReadOnly _portNames As String() = {String.Format(MLString.ml_string(5198, "{0} via Ethernet"), "IXSATROPlus®"),
                                               MLString.ml_string(5199, "Modbus via Ethernet"),
                                               String.Format(MLString.ml_string(5200, "{0} via USB"), "IXSATROPlus®")}
    ''' <summary>
    ''' Parallel to _portNames, position for position: port index 1 (Modbus via Ethernet) uses slot
    ''' 6 of the secured and unsecured access-level key arrays. Both arrays must keep the same
    ''' length and order.
    ''' </summary>
    Private ReadOnly _portNumbers As Integer() = {4, 6, 8}

    Public Sub New(ByVal app As IApplication)
        MyBase.New(app)
    End Sub

    Public Overrides ReadOnly Property PasswordMax() As Integer
        Get
            Return _PASS_MAX
        End Get
    End Property

    Public Overrides ReadOnly Property PasswordMin() As Integer
        Get
            Return _PASS_MIN
        End Get
    End Property

    Public Overrides ReadOnly Property UsernameMax() As Integer
        Get
            Return _USERNAME_MAX
        End Get
    End Property

    Public Overrides ReadOnly Property UsernameMin() As Integer
        Get
            Return _USERNAME_MIN
        End Get
    End Property

    Public Overrides ReadOnly Property EmptyUserInfo() As String
        Get
            Return String.Empty
        End Get
    End Property

    Public Overrides ReadOnly Property EnforceUsername() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property EnforceAllCaps() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property NumOfUsers() As Integer
        Get
            Return NUM_USERS
        End Get
    End Property

    Public Overrides ReadOnly Property NumofPorts() As Integer
        Get
            ' Derived from _portNames, so adding a port name also needs a matching entry in
            ' _portNumbers.
            Return _portNames.Length
        End Get
    End Property

    ''' <summary>
    ''' The security settings: all of them to read, and to write only from access level 6 on.
    ''' Nothing when a key has no setting.
    ''' </summary>
    Public Overrides Function GetSettingNames(access As ISecurity.AccessType, ccData As DataLibrary.DeviceCCData) As System.Collections.ArrayList
        Dim names As New ArrayList
        Try
            ' Reading is allowed at any access level, and writing needs an active access of 6 or
            ' more. Any other case returns an empty list rather than Nothing.
            If (access = ISecurity.AccessType.Write AndAlso CInt(Port.ActiveAccess) >= 6) OrElse access = ISecurity.AccessType.Read Then
                For Each keys As String() In New String()() {AppCommonKeys.UserNames, AppCommonKeys.Passwords, AppCommonKeys.MaxAccessLevels,
                                                             AppCommonKeys.ExpirationDays, AppCommonKeys.SecuredAccessLevels,
                                                             AppCommonKeys.UnsecuredAccessLevels, AppCommonKeys.AccessControl}
                    For Each key As String In keys
                        ' Names are added group by group in the order of the array above, each key
                        ' resolved through the application.
                        names.Add(App.GetSettingName(key))
                    Next
                Next
            End If
        Catch ex As Exception
            _log.Error(ex)
            ' Any failure discards the names gathered so far, so callers must handle Nothing.
            names = Nothing
        End Try
        Return names
    End Function

    Public Overrides Function ConvertEnumToString(level As ISecurity.AccessLevels) As String
        Return BaseConvertEnumToString(level)
    End Function

    Public Overrides Function ConvertStringToEnum(str As String) As ISecurity.AccessLevels
        Return BaseConvertStringToEnum(str)
    End Function

    Public Overrides Function GetMaxAccessLevelKey(index As Integer) As String
        ' The index is used directly as the position in the key array.
        Return AppCommonKeys.MaxAccessLevels(index)
    End Function

    Public Overrides Function GetPasswordKey(index As Integer) As String
        Return AppCommonKeys.Passwords(index)
    End Function

    Public Overrides Function GetUserNameKey(index As Integer) As String
        Return AppCommonKeys.UserNames(index)
    End Function

    Public Overrides Function GetPortName(index As Integer) As String
        Return _portNames(index)
    End Function

    ''' <summary>The position of the port name in the list, -1 when unknown.</summary>
    Public Overrides Function GetPortNumber(portName As String) As Integer
        ' Exact match against the localized text, so the caller must pass the name as built above.
        Return Array.IndexOf(_portNames, portName)
    End Function

    Public Overrides Function GetSecuredAccessKey(index As Integer) As String
        ' The port index is translated before it is used: index 2 (USB) reads slot 8.
        Return AppCommonKeys.SecuredAccessLevels(_portNumbers(index))
    End Function

    Public Overrides Function GetUnsecuredAccessKey(index As Integer) As String
        Return AppCommonKeys.UnsecuredAccessLevels(_portNumbers(index))
    End Function

    Public Overrides Function GetExpirationDaysKey(index As Integer) As String
        Return AppCommonKeys.ExpirationDays(index)
    End Function

    Public Overrides Function IsExpirationDaysEnabled() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Logs on against the settings (no device): the first user whose name and password both match
    ''' gets that user's maximum access level on the port.
    ''' </summary>
    Protected Overrides Function RequestOfflineLogon(password As String, Optional userName As String = "") As Boolean
        Try
            ' Accounts are checked in order, and the first one whose name and password both match
            ' wins.
            For index As Integer = 0 To NUM_USERS - 1
                If App.GetSettingValueByKey(AppCommonKeys.UserNames(index)) = userName AndAlso App.GetSettingValueByKey(AppCommonKeys.Passwords(index)) = password Then
                    ' The stored maximum level goes through CInt, so a value that is not numeric
                    ' throws. The catch below then logs it and the logon fails.
                    UpdatePortAccess(CType(CInt(App.GetSettingValueByKey(AppCommonKeys.MaxAccessLevels(index))), ISecurity.AccessLevels), Port)
                    Return True
                End If
            Next
        Catch ex As Exception
            _log.Error(ex)
        End Try
        ' Reached when no account matches or an error occurred; the port's access is not updated
        ' then.
        Return False
    End Function

    ''' <summary>The login text the device takes: "user|password".</summary>
    Protected Overrides Function CreateLoginString(password As String, userName As String) As String
        ' The user name comes first: user "OPER" with password "1234" gives "OPER|1234".
        Return String.Format("{0}|{1}", userName, password)
    End Function

End Class
