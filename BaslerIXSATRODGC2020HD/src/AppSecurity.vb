Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary

''' <summary>
''' AppSecurity Class
''' </summary>
''' <remarks></remarks>
Public Class AppSecurity
    Inherits BaseSecurity

    ''' <summary>
    ''' The maximum length of an user password
    ''' </summary>
    ''' <remarks></remarks>
    Private Const _PASS_MAX As Integer = 16 'use password max for screen limits

    ''' <summary>
    ''' The minimum length of an user password
    ''' </summary>
    ''' <remarks></remarks>
    Private Const _PASS_MIN As Integer = 1

    ''' <summary>
    ''' The maximum length of an user name
    ''' </summary>
    ''' <remarks></remarks>
    Private Const _USERNAME_MAX As Integer = 16 'UH38

    ''' <summary>
    ''' The minimum length of an user name
    ''' </summary>
    ''' <remarks></remarks>
    Private Const _USERNAME_MIN As Integer = 1 'UH38

    ''' <summary>
    ''' The number of users
    ''' </summary>
    ''' <remarks></remarks>
    Public Const NUM_USERS As Integer = 26

    ''' <summary>
    ''' The number of Ports
    ''' </summary>
    ''' <remarks></remarks>
    Public Const NUM_PORTS As Integer = 6

    ''' <summary>
    ''' The port names
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _portNames As String() = {MLString.ml_string(5197, "Modbus via Serial"), _
                                               String.Format(MLString.ml_string(5198, "{0} via Ethernet"), "IXSATROPlus®"), _
                                               MLString.ml_string(5199, "Modbus via Ethernet"), _
                                               String.Format(MLString.ml_string(5200, "{0} via USB"), "IXSATROPlus®"), _
                                               String.Format(MLString.ml_string(11220, "{0} via RS232"), "IXSATROPlus®"), _
                                               MLString.ml_string(5202, "HMI")} 'R128

    ''' <summary>
    ''' The port numbers
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _portNumbers As Integer() = {2, 4, 6, 8, 13, 14}

    ''' <summary>
    ''' Logger
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _log As TracerX.Logger = TracerX.Logger.GetLogger("DGC-2020HD:AppSecurity")

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="app"></param>
    ''' <remarks></remarks>
    Public Sub New(app As IApplication)
        MyBase.New(app)
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Property that returns text that represents an empty user info structure
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property EmptyUserInfo() As String
        Get
            Return "UNASSIGNED"
        End Get
    End Property

    ''' <summary>
    ''' Returns True if the device has to enforce all Caps User Names and Passwords
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property EnforceAllCaps As Boolean
        Get
            Return False
        End Get
    End Property


    ''' <summary>
    ''' Determines if the device forces the user name to be entered for enrollment
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property EnforceUsername As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Given a slot number gets the keyname of the data item 
    ''' </summary>
    ''' <param name="index">slot number </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetMaxAccessLevelKey(index As Integer) As String
        ' The index is a zero-based user slot, 0 to NUM_USERS - 1, the same range
        ' RequestOfflineLogon walks; an index past the key array throws.
        Return AppCommonKeys.MaxAccessLevels(index)
    End Function

    ''' <summary>
    ''' Given a slot number gets the key name of the data stored in the device that represents the Password 
    ''' </summary>
    ''' <param name="index">slot number </param>
    ''' <returns>the key name for a password at the specified slot number</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetPasswordKey(index As Integer) As String
        Return AppCommonKeys.Passwords(index)
    End Function

    ''' <summary>
    ''' Given a slot number gets the key name of the data stored in the device
    ''' </summary>
    ''' <param name="index">slot number </param>
    ''' <returns>The keyname of the username at that index for this device</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetUserNameKey(index As Integer) As String
        Return AppCommonKeys.UserNames(index)
    End Function

    ''' <summary>
    ''' Returns the number of communication/Hmi/screen Ports on the device 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property NumofPorts() As Integer
        Get
            ' This must equal the length of _portNames and _portNumbers, which GetPortName and the
            ' access-key methods index by the same position.
            Return NUM_PORTS
        End Get
    End Property

    ''' <summary>
    ''' Returns the number of users (User Names, Passwords and Max Access Levels) on the device 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property NumOfUsers() As Integer
        Get
            ' RequestOfflineLogon reads exactly this many slots, so each AppCommonKeys user array
            ' needs at least 26 entries.
            Return NUM_USERS
        End Get
    End Property

    ''' <summary>
    ''' Put the max for password length value here  
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property PasswordMax() As Integer
        Get
            ' Passwords and user names both allow 1 to 16 characters. The character rule in
            ' GetAllowedChars is separate and accepts an empty string.
            Return _PASS_MAX
        End Get
    End Property

    ''' <summary>
    ''' Put the Min for password length value here 
    ''' </summary>
    ''' <value> </value>
    ''' <returns> </returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property PasswordMin() As Integer
        Get
            Return _PASS_MIN
        End Get
    End Property

    ''' <summary>
    '''  Put the max for username length here
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property UsernameMax() As Integer
        Get
            Return _USERNAME_MAX
        End Get
    End Property

    ''' <summary>
    '''  Put the min for username length here
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property UsernameMin() As Integer
        Get
            Return _USERNAME_MIN
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Get a list of the application setting names which are used for this class.
    ''' This allows the app to keep the setting names in one place.
    ''' </summary>
    ''' <param name="access">read or write</param>
    ''' <param name="ccData">The CCData set from the getCCData Function</param>
    ''' <returns>the list of setting names</returns>
    ''' <remarks>
    ''' The ccData parameter is for any classes that derive from this one. This is needed if the
    ''' class wants to provide a different set of setting names, depending on the CC in the device 
    ''' </remarks>
    Public Overrides Function GetSettingNames(access As ISecurity.AccessType, ccData As DataLibrary.DeviceCCData) As System.Collections.ArrayList
        ' This returns an empty list when write access is asked for below level 6, and Nothing if
        ' building the list throws; callers must handle both.
        Dim settingNamesList As New ArrayList

        Try
            'You can only write data if you have the Config settings level
            If (access = ISecurity.AccessType.Write AndAlso CInt(Port.ActiveAccess) >= 6) OrElse access = ISecurity.AccessType.Read Then

                'User Names
                For Each userName As String In AppCommonKeys.UserNames
                    ' Groups are appended in a fixed order: names, passwords, max access levels,
                    ' expiration days, secured, unsecured, then access control.
                    settingNamesList.Add(App.GetSettingName(userName))
                Next

                'Passwords
                For Each password As String In AppCommonKeys.Passwords
                    settingNamesList.Add(App.GetSettingName(password))
                Next

                'MaxAccessLevels 
                For Each maxAccess As String In AppCommonKeys.MaxAccessLevels
                    settingNamesList.Add(App.GetSettingName(maxAccess))
                Next

                'Expiration Days 
                For Each expirationDays As String In AppCommonKeys.ExpirationDays
                    settingNamesList.Add(App.GetSettingName(expirationDays))
                Next

                'Secured Levels 
                For Each securedAccessLevels As String In AppCommonKeys.SecuredAccessLevels
                    settingNamesList.Add(App.GetSettingName(securedAccessLevels))
                Next

                'Unsecured Levels 
                For Each unsecuredAccessLevel As String In AppCommonKeys.UnsecuredAccessLevels
                    settingNamesList.Add(App.GetSettingName(unsecuredAccessLevel))
                Next

                'Access Control
                For Each accessControl As String In AppCommonKeys.AccessControl
                    settingNamesList.Add(App.GetSettingName(accessControl))
                Next
            End If

        Catch ex As Exception
            _log.Error(ex)
            ' Nothing is returned instead of a partly built list.
            settingNamesList = Nothing
        End Try

        Return settingNamesList
    End Function

    ''' <summary>
    ''' This function is used to turn an Access Level Enumeration into an appropriate String representation</summary>
    ''' <param name="level">The enum you want to convert</param>
    ''' <remarks></remarks>
    ''' <returns>A string representation of the provided enumeration</returns>
    Public Overrides Function ConvertEnumToString(level As ISecurity.AccessLevels) As String
        Return BaseConvertEnumToString(level)
    End Function

    ''' <summary>
    ''' Converts the string to Enum
    ''' </summary>
    ''' <param name="str">strings to convert to enum</param>
    ''' <returns>Enum Converted AccessLevel</returns>
    ''' <remarks></remarks>
    Public Overrides Function ConvertStringToEnum(str As String) As ISecurity.AccessLevels
        Return BaseConvertStringToEnum(str)
    End Function


    ''' <summary>
    ''' Returns the name of the Port according to index accepted
    ''' </summary>
    ''' <param name="index">The index of the port</param>
    ''' <returns>The name of the port</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetPortName(index As Integer) As String
        ' The index is a position in _portNames, 0 to 5; any other index throws. Names are
        ' localized, so they change with the display language.
        Return _portNames(index)
    End Function

    ''' <summary>
    ''' Given a port name gets the value for the Communication Port  based on its name
    ''' </summary>
    ''' <param name="portName">port name</param>
    ''' <returns>name of the given port at the given slot number</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetPortNumber(portName As String) As Integer
        ' The result is the position in _portNames, not the value from _portNumbers; it is -1 when
        ' no name matches. Matching is exact against the localized text, so portName must come
        ' from GetPortName.
        Dim index As Integer
        For index = 0 To _portNames.Length - 1 'dgc2020hd use 0 for maxportnames
            If _portNames(index) = portName Then
                Return index
            End If
        Next

        Return -1
    End Function

    ''' <summary>
    ''' Provides the access key for a provided index
    ''' </summary>
    ''' <param name="index">The index</param>
    ''' <returns>The access key (Contains secured access levels)</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetSecuredAccessKey(index As Integer) As String
        ' The index goes through _portNumbers first: index 0 (Modbus via Serial) gives key slot 2,
        ' and index 4 (RS232) gives key slot 13.
        Return AppCommonKeys.SecuredAccessLevels(_portNumbers(index))
    End Function

    ''' <summary>
    ''' Provides the access key for a provided index
    ''' </summary>
    ''' <param name="index">The index</param>
    ''' <returns>The access key (Contains Unsecured access levels)</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetUnsecuredAccessKey(index As Integer) As String
        ' This uses the same mapping as GetSecuredAccessKey.
        Return AppCommonKeys.UnsecuredAccessLevels(_portNumbers(index))
    End Function

    ''' <summary>
    ''' Returns the ExpirationDays key
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetExpirationDaysKey(index As Integer) As String
        Return AppCommonKeys.ExpirationDays(index)
    End Function

    ''' <summary>
    ''' Returns true if you want to show ExpirationDays. Invisible to users
    ''' </summary>
    ''' <returns> True if show, False otherwise</returns>
    ''' <remarks></remarks>
    Public Overrides Function IsExpirationDaysEnabled() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Requests Logon services. Queries for User information and compares with the provided 
    ''' user name and password.
    ''' </summary>
    ''' <param name="password">password of user</param>
    ''' <returns>true if the provided user information matches what is in the device. False if it doesn't match</returns>
    ''' <remarks></remarks>
    Protected Overrides Function RequestOfflineLogon(password As String, Optional userName As String = "") As Boolean
        Dim logonSuccess As Boolean = False

        Try
            ' This checks the loaded settings, not the device. The first slot whose user name and
            ' password both match sets the port access from that slot's max access level; later
            ' duplicates are ignored.
            For index As Integer = 0 To AppSecurity.NUM_USERS - 1  'DGC uses NUM_USERS
                If (App.GetSettingValueByKey(AppCommonKeys.UserNames(index)) = userName) AndAlso (App.GetSettingValueByKey(AppCommonKeys.Passwords(index)) = password) Then
                    ' The stored level is converted with CInt, so a non-numeric value throws and
                    ' ends in the catch below.
                    UpdatePortAccess(CType(CInt(App.GetSettingValueByKey(AppCommonKeys.MaxAccessLevels(index))), ISecurity.AccessLevels), Port)
                    logonSuccess = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' Any exception is logged and reported as a failed logon.
            _log.Error(ex)
        End Try

        Return logonSuccess
    End Function

    ''' <summary>
    ''' Returns the valid character set for username and passwords
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>This method should validate that whatever string is returned matches (IsMatch)</remarks>
    Public Overrides Function GetAllowedChars() As String
        ' The pattern is anchored at both ends and uses *, so it checks only the characters, not
        ' the length. Space, '*' and '|' are not in the set; '|' is the separator in
        ' CreateLoginString, so allowing it would make the login string ambiguous. Within the VB
        ' literal, "" is a single double quote.
        Return "^[A-Za-z0-9`~!@#$%^&()\-_=+{}\[\]\\:"";'<>?,./]*$"
    End Function

    ''' <summary>
    ''' Returns the message to show when provided invalid character set for username and passwords
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function InvalidCharMessage() As String
        ' This must list the same characters as GetAllowedChars whenever either one changes.
        Return MLString.ml_string(5203, "Valid characters include A-Z, a-z, 0-9, `~!@#$%^&()-_=+{}[]\:"";'<>?,./") 'R128
    End Function

    ''' <summary>
    ''' Builds the TCP login string. Uses userName + "|" + password instead of just password
    ''' </summary>
    ''' <param name="password">The provided password</param>
    ''' <param name="userName">The provided username</param>
    ''' <returns>A login string containing the username|password</returns>
    ''' <remarks>Tests have specific usage for the username|password. Breaking that will break tests</remarks>
    Protected Overrides Function CreateLoginString(password As String, userName As String) As String
        ' Example: user "admin" with password "abc" gives "admin|abc".
        Return String.Format("{0}|{1}", userName, password)
    End Function
End Class
