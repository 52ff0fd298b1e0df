Option Explicit On
Option Strict On

Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class AppSecurity
    Inherits BaseSecurity

    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DECS-150.AppSecurity")
        
#Region " Class Data "

    ''' <summary>
    ''' Names and passwords are each 1 to 16 characters.
    ''' </summary>
    Private Const _PASS_MAX As Integer = 16
    Public Overrides ReadOnly Property PasswordMax() As Integer
        Get
            Return _PASS_MAX
        End Get
    End Property

    Private Const _PASS_MIN As Integer = 1
    Public Overrides ReadOnly Property PasswordMin() As Integer
        Get
            Return _PASS_MIN
        End Get
    End Property

    Private Const _USERNAME_MAX As Integer = 16
    Public Overrides ReadOnly Property UsernameMax() As Integer
        Get
            Return _USERNAME_MAX
        End Get
    End Property

    Private Const _USERNAME_MIN As Integer = 1
    Public Overrides ReadOnly Property UsernameMin() As Integer
        Get
            Return _USERNAME_MIN
        End Get
    End Property

    Public Overrides ReadOnly Property EmptyUserInfo() As String
        Get
            Return "UNASSIGNED"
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

    Public Const NUM_USERS As Integer = 5
    Public Overrides ReadOnly Property NumOfUsers() As Integer
        Get
            Return NUM_USERS
        End Get
    End Property

    Public Overrides ReadOnly Property NumofPorts() As Integer
        Get
            ' The count depends on the device's CC value: 2 below CC_LEGACY_COMM and 3 otherwise.
            ' NUM_PORTS stays 3 to match the arrays.
            Return If(App.ActiveCCData.CCValue < AppCommDataManager.CC_LEGACY_COMM, 2, 3)
        End Get
    End Property
    Public Const NUM_PORTS As Integer = 3

    ' Each port is listed in the order in which it appears in the Access Level tab
    ' DO NOT move items in this list!
    Private _portNames() As String = _
        {String.Format(MLString.ml_string(4970, "{0} via Ethernet"), "IXSATROPlus®"), _
         String.Format(MLString.ml_string(4971, "{0} via USB"), "IXSATROPlus®"), _
         MLString.ml_string(8089, "Modbus via Ethernet")
        }

    ' This array maps the order of the ports in the "_portNames" array to the order of the ports associated with the
    '   settings in the IED's CDE file. Note that if you set the port number for "Ethernet" to 4, and there is no setting
    '   in the CDE file for "Ethernet Access Level," then you have to set a dummy setting in the CDE file. Alternatively,
    '   if you set the port number for "Modbus" to 3, but there's already a setting in the CDE file for "Ethernet Access Level"
    '   (port 3), then you're hosed.
    Private _portNumbers() As Integer = {4, 8, 6}

#End Region

#Region " Constructors "

    Public Sub New(ByVal app As MainLibrary.IApplication)
        MyBase.New(app)

    End Sub

#End Region

#Region " Methods "

    Public Overrides Function GetSettingNames(ByVal access As ISecurity.AccessType, ByVal ccData As Basler.IXSATRO.DataLibrary.DeviceCCData) As System.Collections.ArrayList
        Dim nameList As New ArrayList

        Try
            ' When connected in the profile mode, the user must be logged in to change the access settings because 
            '   we send the settings directly to the device and they can be seen on the IED's security page.
            If ((access = ISecurity.AccessType.Write) AndAlso CInt(Port.ActiveAccess) >= ISecurity.AccessLevels.PROFILE) OrElse _
               (access = ISecurity.AccessType.Read) Then

                ' Important: When adding a new setting, add its key/name to the end of its associated array in AppCommonKeys.

                ' Add the user names
                For Each key As String In AppCommonKeys.UserNames
                    nameList.Add(App.GetSettingName(key))
                Next
                ' Add the passwords
                For Each key As String In AppCommonKeys.Passwords
                    nameList.Add(App.GetSettingName(key))
                Next

                ' Add the max access levels
                For Each key As String In AppCommonKeys.MaxAccessLevels
                    nameList.Add(App.GetSettingName(key))
                Next
                ' Add the expiration days
                For Each key As String In AppCommonKeys.ExpirationDays
                    nameList.Add(App.GetSettingName(key))
                Next

                ' Add the secured access levels
                For Each key As String In AppCommonKeys.SecuredAccessLevels
                    nameList.Add(App.GetSettingName(key))
                Next
                ' Add the unsecured access levels
                For Each key As String In AppCommonKeys.UnsecuredAccessLevels
                    nameList.Add(App.GetSettingName(key))
                Next
                ' Add access control for communication ports
                For Each key As String In AppCommonKeys.AccessControl
                    nameList.Add(App.GetSettingName(key))
                Next
            End If

        Catch ex As Exception
            log.Error(ex)
            ' On failure callers get Nothing, which is different from the empty list returned when
            ' access is denied.
            nameList = Nothing
        End Try

        Return nameList
    End Function

    Public Overrides Function GetMaxAccessLevelKey(ByVal index As Integer) As String

        ' User-indexed keys use the index directly, with no port mapping; valid slots are 0 to
        ' NUM_USERS - 1.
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

    Public Overrides Function GetPortNumber(ByVal portName As String) As Integer
        ' This returns the display position, not the _portNumbers value. It matches the translated
        ' port text exactly, so the caller must pass the same localized string. It returns -1 when
        ' nothing matches.
        Dim n As Integer = _portNames.Length - 1
        Dim i As Integer
        For i = 0 To n
            If (_portNames(i) = portName) Then
                Return i
            End If
        Next
        Return -1
    End Function

    Public Overrides Function GetSecuredAccessKey(ByVal index As Integer) As String

        ' The index is a position in _portNames, and _portNumbers turns it into a position in the
        ' key array; index 2 ("Modbus via Ethernet") reads SecuredAccessLevels(6). An index past 2
        ' throws.
        Return AppCommonKeys.SecuredAccessLevels(_portNumbers(index))

    End Function

    Public Overrides Function GetUnsecuredAccessKey(ByVal index As Integer) As String

        ' This uses the same mapping as the secured key, so index 1 (USB) reads
        ' UnsecuredAccessLevels(8).
        Return AppCommonKeys.UnsecuredAccessLevels(_portNumbers(index))

    End Function

    Public Overrides Function GetExpirationDaysKey(ByVal index As Integer) As String

        Return AppCommonKeys.ExpirationDays(index)

    End Function

    Public Overrides Function IsExpirationDaysEnabled() As Boolean
        Return True
    End Function


    Protected Overrides Function RequestOfflineLogon(ByVal password As String, Optional ByVal userName As String = "") As Boolean
        Dim loggedIn As Boolean = False
        ' The first user whose name and password both match wins. Duplicate pairs log on with the
        ' lowest slot's max access level.
        For i As Integer = 0 To NUM_USERS - 1
            If (App.GetSettingValueByKey(AppCommonKeys.UserNames(i)) = userName) AndAlso (App.GetSettingValueByKey(AppCommonKeys.Passwords(i)) = password) Then
                'Station is offline so Security has not been updated yet. The access level in the property grid isn't the
                ' same as the access level that we'll get from the IED when we log in. Therefore, we can't use the values
                ' in the settings to update the access level. We have to use the values in the IED's security file to update
                ' the access levels. This only matters in the DECS2100, GCP and DGP. Other products do not have the separate
                ' unsecured access levels. However, the code works the same in all the products.
                UpdatePortAccess(CType(App.GetSettingValueByKey(AppCommonKeys.MaxAccessLevels(i)), ISecurity.AccessLevels), Port)
                loggedIn = True
                Exit For
            End If
        Next

        Return loggedIn

    End Function


    ' Devices such as the M-3925, 3-Phase Feeder protection require the login string to appear in the
    ' order given by this function.  Note that this is the opposite of other devices, which use
    ' < password|username > as the string format.
    ' We changed the string format so it applies to all devices.
    Protected Overrides Function CreateLoginString(ByVal password As String, ByVal userName As String) As String

        ' For user "OPER" and password "abc" this sends "OPER|abc". The character pattern below
        ' has no "|", so a checked name or password cannot add a second delimiter.
        Return String.Format("{0}|{1}", userName, password)

    End Function

    Public Overrides Function ConvertStringToEnum(ByVal str As String) As ISecurity.AccessLevels
        Return BaseConvertStringToEnum(str)
    End Function

    Public Overrides Function ConvertEnumToString(ByVal level As ISecurity.AccessLevels) As String
        Return BaseConvertEnumToString(level)
    End Function

    Public Overrides Function GetAllowedChars() As String
        ' The pattern is anchored with "*", so an empty string passes. Length limits come from the
        ' min and max properties, not from here. Space, "*" and "|" are rejected.
        Return "^[A-Za-z0-9`~!@#$%^&()\-_=+{}\[\]\\:"";'<>?,./]*$"
    End Function

    Public Overrides Function InvalidCharMessage() As String
        ' This list has to be kept in step with the pattern in GetAllowedChars.
        Return MLString.ml_string(4972, "Valid characters include A-Z, a-z, 0-9, `~!@#$%^&()-_=+{}[]\:"";'<>?,./")
    End Function

#End Region

End Class
