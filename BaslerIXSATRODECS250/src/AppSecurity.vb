' Supplies the device-specific settings that a shared security base class relies on: length limits
' for user names and passwords, 26 user slots, 7 communication ports, and the setting keys for
' each slot's name, password, access level and expiry. Port indexes are translated through a
' display-name table and a separate port-number table, so the two tables must stay aligned in
' order and length. Offline logon scans the stored user slots. Lists of security setting names are
' only produced for writes when the active port has a high enough access level.
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.TracerX

Public Class AppSecurity
	Inherits BaseSecurity

	Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DECS-250.AppSecurity")


	Sub New(ByVal app As IApplication)
		MyBase.New(app)
	End Sub

	Private Const _PASS_MAX As Int32 = 16

	Private Const _PASS_MIN As Int32 = 1

	Private Const _USERNAME_MAX As Int32 = 16

	Private Const _USERNAME_MIN As Integer = 1

	Public Const NUM_USERS As Integer = 26
	Public Const NUM_PORTS As Integer = 7
	''' <summary>
	''' The position in this array is the port index used by GetPortName and GetPortNumber. Entries
	''' must keep the same order as _portNumbers, and there must be NUM_PORTS of them.
	''' </summary>
	Private _portNames() As String = {MLString.ml_string(4692, "Modbus via Serial"), String.Format(MLString.ml_string(4694, "{0} via Ethernet"), "IXSATROPlus®"), MLString.ml_string(4695, "Modbus via Ethernet"), String.Format(MLString.ml_string(4696, "{0} via USB"), "IXSATROPlus®"), MLString.ml_string(5052, "CAN Bus"), MLString.ml_string(4697, "HMI"), MLString.ml_string(7901, "Profibus via Serial")}
	''' <summary>
	''' Maps each port index to a position in the secured and unsecured access-level key lists. For
	''' example, index 4 (CAN Bus) selects entry 9.
	''' </summary>
	Private _portNumbers() As Int32 = {2, 4, 6, 8, 9, 14, 19}

	Public Overrides ReadOnly Property PasswordMax As Int32
		Get
			Return _PASS_MAX
		End Get
	End Property

	Public Overrides ReadOnly Property PasswordMin As Int32
		Get
			Return _PASS_MIN
		End Get
	End Property

	Public Overrides ReadOnly Property UsernameMax As Int32
		Get
			Return _USERNAME_MAX
		End Get
	End Property

	Public Overrides ReadOnly Property UsernameMin As Int32
		Get
			Return _USERNAME_MIN
		End Get
	End Property

	Public Overrides ReadOnly Property EmptyUserInfo As String
		Get
			Return "UNASSIGNED"
		End Get
	End Property

	Public Overrides ReadOnly Property EnforceUsername As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property EnforceAllCaps As Boolean
		Get
			Return False
		End Get
	End Property

	Public Overrides ReadOnly Property NumOfUsers As Integer
		Get
			Return NUM_USERS
		End Get
	End Property

	Public Overrides ReadOnly Property NumofPorts As Integer
		Get
			Return NUM_PORTS
		End Get
	End Property

	Public Overrides Function GetSettingNames(ByVal access As ISecurity.AccessType, ByVal ccData As DataLibrary.DeviceCCData) As ArrayList
		Dim settingNames As New ArrayList

		Try
			' Reads are always allowed. Writes list the security settings only when the port is at
			' L6 or higher; otherwise an empty list is returned, not Nothing.
			If (access = ISecurity.AccessType.WRITE AndAlso Port.ActiveAccess >= ISecurity.AccessLevels.L6) OrElse (access = ISecurity.AccessType.READ) Then
				For Each name In AppCommonKeys.UserNames
					settingNames.Add(App.GetSettingName(name))
				Next
				For Each name In AppCommonKeys.Passwords
					settingNames.Add(App.GetSettingName(name))
				Next
				For Each name In AppCommonKeys.MaxAccessLevels
					settingNames.Add(App.GetSettingName(name))
				Next
				For Each name In AppCommonKeys.ExpirationDays
					settingNames.Add(App.GetSettingName(name))
				Next
				For Each name In AppCommonKeys.SecuredAccessLevels
					settingNames.Add(App.GetSettingName(name))
				Next
				For Each name In AppCommonKeys.UnsecuredAccessLevels
					settingNames.Add(App.GetSettingName(name))
				Next

				For Each name In AppCommonKeys.AccessControl
					settingNames.Add(App.GetSettingName(name))
				Next
			End If
		Catch ex As Exception
			log.Error(ex)
			' Nothing is returned only when an exception occurs, which lets callers tell a failure
			' apart from the empty list of a denied write.
			Return Nothing
		End Try

		Return settingNames
	End Function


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
	''' Returns the array position of the matching display name, not the value from _portNumbers,
	''' and returns -1 when no name matches.
	''' </summary>
	Public Overrides Function GetPortNumber(ByVal portName As String) As Integer
		For i As Integer = 0 To _portNames.Length - 1
			If (_portNames(i) = portName) Then
				Return i
			End If
		Next

		Return -1
	End Function

	Public Overrides Function GetSecuredAccessKey(ByVal index As Integer) As String
		' Here index is a port index from 0 to 6 and is remapped through _portNumbers, unlike the
		' user-slot getters, which use index directly.
		Return AppCommonKeys.SecuredAccessLevels(_portNumbers(index))
	End Function

	Public Overrides Function GetUnsecuredAccessKey(ByVal index As Integer) As String
		Return AppCommonKeys.UnsecuredAccessLevels(_portNumbers(index))
	End Function

	Public Overrides Function GetExpirationDaysKey(ByVal index As Integer) As String
		Return AppCommonKeys.ExpirationDays(index)
	End Function

	Public Overrides Function IsExpirationDaysEnabled() As Boolean
		Return True
	End Function

	''' <summary>
	''' Name and password must match in the same slot, so a correct password under a different name
	''' fails. Slots 0 through 25 are scanned and the first match wins, so with duplicate
	''' credentials the lower slot's level applies.
	''' </summary>
	Protected Overrides Function RequestOfflineLogon(ByVal password As String, Optional ByVal userName As String = "") As Boolean
		Dim idx As Integer = 0
		Dim returnValue As Boolean = False

		'	This is done so we don't overwrite the user if they enter a false password
		Do
			If ((App.GetSettingValueByKey(AppCommonKeys.UserNames(idx)) = userName) AndAlso (App.GetSettingValueByKey(AppCommonKeys.Passwords(idx)) = password)) Then
				' Port access changes only on a match, so a wrong entry leaves the current access
				' untouched. CInt throws if the stored level is not numeric.
				UpdatePortAccess(CInt(App.GetSettingValueByKey(AppCommonKeys.MaxAccessLevels(idx))), Port)
				returnValue = True
				Exit Do
			End If

			idx += 1
		Loop While (idx <= NUM_USERS - 1)

		Return returnValue
	End Function

	Protected Overrides Function CreateLoginString(ByVal password As String, ByVal userName As String) As String
		' For example, user "ADMIN" with password "x1" gives "ADMIN|x1".
		Return String.Format("{0}|{1}", userName, password)
	End Function


	Public Overrides Function ConvertStringToEnum(ByVal str As String) As ISecurity.AccessLevels
		Return BaseConvertStringToEnum(str)
	End Function

	Public Overrides Function ConvertEnumToString(ByVal level As ISecurity.AccessLevels) As String
		Return BaseConvertEnumToString(level)
	End Function

	Public Overrides Function GetAllowedChars() As String
		' Only the listed characters are accepted. The * quantifier also matches an empty string,
		' so this pattern does not check length. The character set must stay in step with the
		' message in InvalidCharMessage.
		Return "^[A-Za-z0-9`~!@#$%^&()\-_=+{}\[\]\\:"";'<>?,./]*$"
	End Function

	Public Overrides Function InvalidCharMessage() As String
		Return MLString.ml_string(7864, "Valid characters include A-Z, a-z, 0-9, `~!@#$%^&()-_=+{}[]\:"";'<>?,./")
	End Function
End Class
