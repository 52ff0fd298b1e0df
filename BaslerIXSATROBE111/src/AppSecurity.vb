' Supplies the device-specific security rules to the base security class: name and password length
' limits, 26 user slots, 8 ports, the allowed characters, and the setting keys that hold each
' user's name, password, access level and expiration days. Several answers depend on
' App.ActiveCCData.CCValue. From 12, names may use lowercase and punctuation. From 14, passwords
' get a wider character set and a local administrator is no longer required. GetSettingNames
' builds the list of security settings, adding key groups as the CC value rises, while port
' indexes are mapped through _portNumbers into the shared access-level key arrays.
Imports AccessLevels = Basler.DeviceLibrary.ISecurity.AccessLevels
Imports AccessType = Basler.DeviceLibrary.ISecurity.AccessType

Public Class AppSecurity : Inherits MainLibrary.BaseSecurity

    ''' <summary>
    ''' Only written to when GetSettingNames catches an exception.
    ''' </summary>
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.BE1-11.AppSecurity")

    ''' <summary>
    ''' Length limits reported to the base class through the overridden Min/Max properties below;
    ''' both names and passwords allow 1 to 16 characters.
    ''' </summary>
    Private Const _PASS_MAX As Integer = 16
    Private Const _PASS_MIN As Integer = 1
    Private Const _USERNAME_MAX As Integer = 16
    Private Const _USERNAME_MIN As Integer = 1

    ''' <summary>
    ''' RequestOfflineLogon reads UserNames, Passwords and MaxAccessLevels at indexes 0 through 25,
    ''' so each of those key arrays needs at least this many entries.
    ''' </summary>
    Public Const NUM_USERS As Integer = 26
    Public Const NUM_PORTS As Integer = 8
    ''' <summary>
    ''' The position in this array is the port index used by GetPortName and GetPortNumber, and it
    ''' must stay parallel to _portNumbers. The entries are localized through ml_string, so
    ''' GetPortNumber must be given the localized text.
    ''' </summary>
    Private _portNames() As String = New String() {ml_string(4270, "Modbus via Serial"), ml_string(4271, "ASCII via Ethernet"),
        String.Format(ml_string(4273, "{0} via Ethernet"), "IXSATROPlus®"), ml_string(4272, "Modbus via Ethernet"),
        String.Format(ml_string(4274, "{0} via USB"), "IXSATROPlus®"), ml_string(4275, "DNP via Ethernet"), ml_string(4276, "DNP via Serial"), ml_string(4277, "HMI")}
    ''' <summary>
    ''' Parallel to _portNames: entry i is the position of port i's keys in the secured and
    ''' unsecured access-level arrays, for example port 1 ("ASCII via Ethernet") uses entry 3 and
    ''' port 7 ("HMI") uses entry 14.
    ''' </summary>
    Private _portNumbers() As Integer = New Integer() {2, 3, 4, 6, 8, 10, 11, 14}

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
            Return "NOT ASSIGNED"
        End Get
    End Property

    Public Overrides ReadOnly Property EnforceUsername() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Returns True below CC 12, which pairs with GetAllowedChars returning the uppercase-only set
    ''' in that same range.
    ''' </summary>
    Public Overrides ReadOnly Property EnforceAllCaps() As Boolean
        Get
            If App.ActiveCCData.CCValue >= 12 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property NumOfUsers() As Integer
        Get
            Return NUM_USERS
        End Get
    End Property

    Public Overrides ReadOnly Property NumofPorts() As Integer
        Get
            Return NUM_PORTS
        End Get
    End Property

    Public Overrides ReadOnly Property AllowCommasInUserNames() As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' A local administrator is required below CC 14 and not from 14 up.
    ''' </summary>
    Public Overrides ReadOnly Property RequireAtLeastOneLocalAdmin() As Boolean
        Get
            If App.ActiveCCData.CCValue >= 14 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property


    Public Sub New(ByVal app As MainLibrary.IApplication)
        MyBase.New(app)
    End Sub

    ''' <summary>
    ''' Gives the names of every security setting, or an empty list when a write is requested
    ''' without Administrator access. Gating uses the ccData argument, not App.ActiveCCData. For
    ''' example, a CCValue of 8 adds ExpirationDays, AccessControl2 and HMILoginRequired but not
    ''' BestsrvrKeys.
    ''' </summary>
    Public Overrides Function GetSettingNames(ByVal access As AccessType, ByVal ccData As DataLibrary.DeviceCCData) As System.Collections.ArrayList
        Dim rtnValue As New ArrayList
        Try
            ' A read always passes. A write also needs the port's active access to be at least
            ' Administrator in the AccessLevels ordering.
            If (access = AccessType.Write AndAlso Port.ActiveAccess >= AccessLevels.Administrator) OrElse access = AccessType.Read Then
                For Each key As String In AppCommonKeys.UserNames
                    rtnValue.Add(App.GetSettingName(key))
                Next
                For Each key As String In AppCommonKeys.Passwords
                    rtnValue.Add(App.GetSettingName(key))
                Next
                For Each key As String In AppCommonKeys.MaxAccessLevels
                    rtnValue.Add(App.GetSettingName(key))
                Next
                ' Expiration days start at CC 2, the same threshold that IsExpirationDaysEnabled
                ' uses.
                If ccData.CCValue >= 2 Then
                    For Each key As String In AppCommonKeys.ExpirationDays
                        rtnValue.Add(App.GetSettingName(key))
                    Next
                End If
                For Each key As String In AppCommonKeys.SecuredAccessLevels
                    rtnValue.Add(App.GetSettingName(key))
                Next
                For Each key As String In AppCommonKeys.UnsecuredAccessLevels
                    rtnValue.Add(App.GetSettingName(key))
                Next
                For Each key As String In AppCommonKeys.AccessControl
                    rtnValue.Add(App.GetSettingName(key))
                Next
                If ccData.CCValue >= 2 Then
                    For Each key As String In AppCommonKeys.AccessControl2
                        rtnValue.Add(App.GetSettingName(key))
                    Next
                End If
                If ccData.CCValue >= 8 Then
                    For Each key As String In AppCommonKeys.HMILoginRequired
                        rtnValue.Add(App.GetSettingName(key))
                    Next
                End If
                ' The threshold of 14 matches the point where the password rules and the
                ' local-admin requirement change.
                If ccData.CCValue >= 14 Then
                    For Each key As String In AppCommonKeys.BestsrvrKeys
                        rtnValue.Add(App.GetSettingName(key))
                    Next
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
            ' Returning Nothing lets callers tell a failure apart from the empty list that a
            ' refused write produces.
            rtnValue = Nothing
        End Try
        Return rtnValue
    End Function


    ''' <summary>
    ''' The index goes straight into the key array with no range check here; the same holds for the
    ''' password, user-name and expiration-day lookups below.
    ''' </summary>
    Public Overrides Function GetMaxAccessLevelKey(ByVal index As Integer) As String
        Return AppCommonKeys.MaxAccessLevels(index)
    End Function

    Public Overrides Function GetPasswordKey(ByVal index As Integer) As String
        Return AppCommonKeys.Passwords(index)
    End Function

    Public Overrides Function GetUserNameKey(ByVal index As Integer) As String
        Return AppCommonKeys.UserNames(index)
    End Function

    Public Overrides Function GetPortName(ByVal index As Integer) As String
        Return _portNames(index)
    End Function

    ''' <summary>
    ''' Returns the position in _portNames, not the value from _portNumbers. It returns -1 when no
    ''' entry equals portName exactly.
    ''' </summary>
    Public Overrides Function GetPortNumber(ByVal portName As String) As Integer
        For x As Integer = 0 To _portNames.Length - 1
            If _portNames(x) = portName Then
                Return x
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' index is a port index (0 to 7) and is translated through _portNumbers, so index 7 reads
    ''' SecuredAccessLevels(14).
    ''' </summary>
    Public Overrides Function GetSecuredAccessKey(ByVal index As Integer) As String
        Return AppCommonKeys.SecuredAccessLevels(_portNumbers(index))
    End Function

    Public Overrides Function GetUnsecuredAccessKey(ByVal index As Integer) As String
        Return AppCommonKeys.UnsecuredAccessLevels(_portNumbers(index))
    End Function

    Public Overrides Function GetExpirationDaysKey(ByVal index As Integer) As String
        Return AppCommonKeys.ExpirationDays(index)
    End Function

    Public Overrides Function IsExpirationDaysEnabled() As Boolean
        If App.ActiveCCData.CCValue >= 2 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Scans the slots in order for one whose stored name equals userName and whose stored password
    ''' equals password. If a name matches but the password does not, the scan continues to later
    ''' slots. The first full match sets the port access and stops the scan; no match leaves the
    ''' access unchanged and returns False.
    ''' </summary>
    Protected Overrides Function RequestOfflineLogon(ByVal password As String, Optional ByVal userName As String = "") As Boolean
        Dim fGoodPassword As Boolean = False
        For i As Int32 = 0 To NUM_USERS - 1
            If (App.GetSettingValueByKey(AppCommonKeys.UserNames(i)) = userName) Then
                If App.GetSettingValueByKey(AppCommonKeys.Passwords(i)) = password Then
                    ' Set the user's access level from the settings.
                    UpdatePortAccess(App.GetSettingValueByKey(AppCommonKeys.MaxAccessLevels(i)), Port)
                    fGoodPassword = True
                    Exit For
                End If
            End If
        Next
        Return fGoodPassword
    End Function

    ''' <summary>
    ''' Joins the two values with a pipe, name first, for example "USER1|PASS1".
    ''' </summary>
    Protected Overrides Function CreateLoginString(ByVal password As String, ByVal userName As String) As String
        Return String.Format("{0}|{1}", userName, password)
    End Function

    Public Overrides Function ConvertStringToEnum(ByVal str As String) As AccessLevels
        Return BaseConvertStringToEnum(str)
    End Function

    Public Overrides Function ConvertEnumToString(ByVal level As AccessLevels) As String
        Return BaseConvertEnumToString(level)
    End Function

    ''' <summary>
    ''' Names get the expanded set without the pipe from CC 12 and only the uppercase set below
    ''' that.
    ''' </summary>
    Public Overrides Function GetAllowedChars() As String
        If App.ActiveCCData.CCValue >= 12 Then
            Return DeviceHelper.AllowCharsExpandedNoPipe
        End If
        Return DeviceHelper.AllowCharsUppercase
    End Function

    ''' <summary>
    ''' From CC 14 passwords get their own expanded set. Below 14 they follow the name rules, so CC
    ''' 12 and 13 use the no-pipe set and lower values use uppercase only.
    ''' </summary>
    Public Overrides Function GetAllowedCharsPW() As String
        If App.ActiveCCData.CCValue >= 14 Then
            Return DeviceHelper.AllowCharsExpandedPlus
        End If
        Return GetAllowedChars()
    End Function

    ''' <summary>
    ''' Its thresholds must stay in step with GetAllowedChars, so that the text matches the set
    ''' actually enforced.
    ''' </summary>
    Public Overrides Function InvalidCharMessage() As String
        If App.ActiveCCData.CCValue >= 12 Then
            Return ml_string(12818, "Valid characters include A-Z, a-z, 0-9, `~!@#$%^&()-_=+{}[]\:"";'<>?./")
        End If
        Return ml_string(12819, "Valid characters include A-Z, 0-9")
    End Function

    ''' <summary>
    ''' Its thresholds must stay in step with GetAllowedCharsPW.
    ''' </summary>
    Public Overrides Function InvalidCharMessagePW() As String
        If App.ActiveCCData.CCValue >= 14 Then
            Return "Valid characters include A-Z, a-z, 0-9, `~!@#$%^&()-_=+{}[]\:"";'<>?./*|,"
        End If
        Return InvalidCharMessage()
    End Function

    ''' <summary>
    ''' A fixed list of three certificate type names, the same for every CC value.
    ''' </summary>
    Public Overrides Function GetCertificateTypes() As List(Of String)
        Return New List(Of String) From {"SSL Certificate", "Certificate Authority 1", "Certificate Authority 2"}
    End Function
End Class
