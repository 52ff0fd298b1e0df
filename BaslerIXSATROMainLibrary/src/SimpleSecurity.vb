' Implements the device security contract with a minimal policy in which the device decides the
' access level and this class only reads it back and mirrors it into one port-attributes object.
' Initialize must supply the protocol before any request method runs, because every device request
' goes through it. A logon sends a credential string to the logon key and a logoff sends a fixed
' value to the logout key. Both then re-read the port-access key so that Port.ActiveAccess
' reflects the device's answer. The prompt methods add dialogs and retry loops on top of these
' calls, while the user-management members return fixed empty or constant values.
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.MachineInterface
Imports Basler.Utilities
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX

Public Class SimpleSecurity
	Implements ISecurity

	Private ReadOnly log As Basler.TracerX.Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.SimpleSecurity")

	''' <summary>
	''' Key and data type read to learn the current access level; the first value the read returns
	''' is parsed as an integer AccessLevels value.
	''' </summary>
	Private ReadOnly _portAccessKey As String
	Private ReadOnly _portAccesstype As DeviceDataType
	''' <summary>
	''' Key written with the credential string built by CreateLoginString.
	''' </summary>
	Private ReadOnly _logonKey As String
	Private ReadOnly _logonType As DeviceDataType
	''' <summary>
	''' Key written with the literal "1" by RequestLogOff.
	''' </summary>
	Private ReadOnly _logoutKey As String
	Private ReadOnly _logoutType As DeviceDataType
	''' <summary>
	''' Assigned only by Initialize, and the request methods use it without a null check.
	''' </summary>
	Private _proto As BaseBEProtocol
	''' <summary>
	''' Single port-attributes object returned by Port; it is handed to
	''' BaseSecurity.UpdatePortAccess after every level read, and its ActiveAccess is what the
	''' prompt methods and IsSecureKey compare against.
	''' </summary>
	Private ReadOnly _port As ISecurity.PortAttributes = New ISecurity.PortAttributes()

	Public ReadOnly Property EnforceUsername() As Boolean Implements ISecurity.EnforceUsername
		Get
			Return _enforceUsername
		End Get
	End Property

	Public ReadOnly Property EnforceAllCaps() As Boolean Implements ISecurity.EnforceAllCaps
		Get
			Return _enforceAllCaps
		End Get
	End Property

	Public ReadOnly Property AllowCommasInUserNames() As Boolean Implements ISecurity.AllowCommasInUserNames
		Get
			Return True
		End Get
	End Property

	Public ReadOnly Property RequireAtLeastOneLocalAdmin As Boolean Implements ISecurity.RequireAtLeastOneLocalAdmin
		Get
			Return True
		End Get
	End Property

	Private ReadOnly _enforceUsername As Boolean
	Private ReadOnly _enforceAllCaps As Boolean
	''' <summary>
	''' Holds the name and password from the last accepted logon dialog, exposed through
	''' PreviousUserInfo; it is overwritten before the device answers, so it also holds credentials
	''' the device later rejects.
	''' </summary>
	Private ReadOnly _prevUserInfo As New ISecurity.UserInformation

	Public ReadOnly Property EmptyUserInfo() As String Implements ISecurity.EmptyUserInfo
		Get
			Return String.Empty
		End Get
	End Property

	Public ReadOnly Property NumOfUsers() As Integer Implements ISecurity.NumOfUsers
		Get
			Return 0
		End Get
	End Property

	Public ReadOnly Property HasNonAdminAccessLevels() As Boolean Implements ISecurity.HasNonAdminAccessLevels
		Get
			Return True
		End Get
	End Property

	Public ReadOnly Property PasswordExpires() As Boolean Implements ISecurity.PasswordExpires
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' Only stores the three key/type pairs and the policy flags; no device traffic happens until
	''' Initialize supplies a protocol.
	''' </summary>
	Public Sub New(portAccessKey As String, portAccessType As DeviceDataType, logonKey As String, logonType As DeviceDataType, _
								 logoutKey As String, logoutType As DeviceDataType, enforceUsername As Boolean, enforceAllCaps As Boolean)
		_portAccessKey = portAccessKey
		_portAccesstype = portAccessType
		_logonKey = logonKey
		_logonType = logonType
		_logoutKey = logoutKey
		_logoutType = logoutType
		_enforceUsername = enforceUsername
		_enforceAllCaps = enforceAllCaps
	End Sub


	''' <summary>
	''' Starts the mirrored level at Operator without contacting the device, so Port.ActiveAccess
	''' has a defined value before the first RequestPortAccess.
	''' </summary>
	Public Sub Initialize(proto As Basler.DeviceLibrary.BaseBEProtocol) Implements ISecurity.Initialize
		_proto = proto

		'set to be always at operator level
		BaseSecurity.UpdatePortAccess(ISecurity.AccessLevels.Operator, _port)
	End Sub

	''' <summary>
	''' On a successful read, the first key/value pair's value goes through CInt and is cast to
	''' AccessLevels, so a returned "2" becomes AccessLevels value 2. A non-numeric value makes CInt
	''' throw, and this method does not catch that. On a failed read the level falls back to
	''' Operator, so a higher level from an earlier read is not kept.
	''' </summary>
	Public Function RequestPortAccess(Optional deviceDesc As String = "*EMPTY*", Optional bypassIsAppConnected As Boolean = False) As Boolean Implements ISecurity.RequestPortAccess
		' "*EMPTY*" marks that no description was given and is replaced by the localized default
		' text.
		If (deviceDesc = "*EMPTY*") Then deviceDesc = MLString.ml_string(51, "Device")

		Dim accessParams As New RequestParameters("RequestPortAccess", New SendDataEventArgs.DeviceData(String.Empty, _portAccessKey, _portAccesstype))
		Dim accessEventArg As New RequestEventArgs(accessParams, True, deviceDesc)
		Dim success As Boolean = _proto.RequestReadKey(accessEventArg, False, True)

		If (success = True) Then
			BaseSecurity.UpdatePortAccess(CType(CInt(accessParams.GetKVP(0).Value), ISecurity.AccessLevels), _port)
			Return success
		Else
			log.Info("Device Access Not Granted; Unable to Retrieve Access Level Status!")
			BaseSecurity.UpdatePortAccess(ISecurity.AccessLevels.Operator, _port)
			Return success
		End If

	End Function

	''' <summary>
	''' Signature used to re-enter PromptAndRequestLogOn on the owner's thread; it carries only
	''' three arguments, so userInfo is not forwarded on that path.
	''' </summary>
	Public Delegate Function PromptAndRequestLogOnDelegate(promptText As String, e As RequestEventArgs, owner As ContainerControl) As Boolean
	''' <summary>
	''' Shows the logon dialog, sends the entered credentials through RequestLogOn, and repeats
	''' while the error handling sets result to Retry. Cancelling the dialog leaves without a device
	''' request and marks e cancelled. The return value is the success of the last RequestLogOn
	''' call, or False if the dialog is cancelled on the first pass.
	''' </summary>
	Public Function PromptAndRequestLogOn(promptText As String, Optional e As RequestEventArgs = Nothing, Optional owner As ContainerControl = Nothing, Optional userInfo As ISecurity.UserInformation = Nothing) As Boolean Implements ISecurity.PromptAndRequestLogOn
		If (Not (owner Is Nothing)) Then
			' The dialog must be shown on the thread that owns owner, so a call from another
			' thread is marshalled there and that call's result is returned.
			If (owner.InvokeRequired) Then
				Return CBool(owner.Invoke(New PromptAndRequestLogOnDelegate(AddressOf PromptAndRequestLogOn), New Object() {promptText, e, owner}))
			End If
		End If

		Dim result As DialogResult = DialogResult.None
		Dim success As Boolean = False

		If promptText = "*EMPTY*" Then promptText = MLString.ml_string(4662, "Log in")

		Do
			Dim userName As String = ""
			Dim password As String = ""
			Using view As New LogonView(_enforceUsername)
				view.Text = promptText
				result = view.ShowDialog(owner)

				If (result = DialogResult.OK) Then
					userName = view.UserName
					password = view.Password

					_prevUserInfo.Username = userName
					_prevUserInfo.Password = password

					If Not (e Is Nothing) Then e.Cancelled = False
				Else
					If Not (e Is Nothing) Then e.Cancelled = True
					Exit Do
				End If
			End Using

			' Reset so that only a value written by BaseSecurity.HandleErrorCodes inside
			' RequestLogOn decides the next step: Retry loops back to the dialog and Cancel marks
			' e cancelled.
			result = DialogResult.None
			success = RequestLogOn(password, userName, False, result, owner)

			If ((Not (e Is Nothing)) AndAlso (result = DialogResult.Cancel)) Then e.Cancelled = True
		Loop While result = DialogResult.Retry

		Return success
	End Function

	''' <summary>
	''' Writes the credential string to the logon key with every save flag False, lets
	''' BaseSecurity.HandleErrorCodes turn the device reply into result, then re-reads the access
	''' level.
	''' </summary>
	Public Function RequestLogOn(password As String, Optional userName As String = "", Optional bypassIsAppConnected As Boolean = False, Optional ByRef result As DialogResult = Nothing, Optional owner As ContainerControl = Nothing) As Boolean Implements ISecurity.RequestLogOn
		Dim success As Boolean = True

		Try
			Dim logonData As New SendDataEventArgs.DeviceData(CreateLoginString(password, userName), _logonKey, _logonType)
			Dim logonParams As New RequestParameters("Requesting Logon", logonData)
			Dim logonEvent As New RequestEventArgs(logonParams, True, "*EMPTY*")
			Dim saveArgs As New BaseBEProtocol.RequestSaveArgs(False, False, False, False)

			success = _proto.RequestEditKey(logonEvent, saveArgs, False, True, owner)

			BaseSecurity.HandleErrorCodes(logonEvent, result, owner)

			' And, not AndAlso, evaluates both sides, so the level is re-read and Port updated
			' even when the logon write failed; success stays True only if both calls succeed.
			success = success And RequestPortAccess(bypassIsAppConnected:=bypassIsAppConnected)
		Catch ex As Exception
			log.Error(ex)
			success = False
		End Try

		Return success
	End Function


	Public Delegate Function PromptUntilRequiredAccessDelgate(requiredAccess As ISecurity.AccessLevels, promptText As String, owner As ContainerControl, alwaysPromptInitially As Boolean, showFailedMsg As ISecurity.ShowLoginFailedMsgDelegate, e As RequestEventArgs) As Boolean
	''' <summary>
	''' Returns True once Port.ActiveAccess is at least requiredAccess. The level is read first, and
	''' if it already suffices and alwaysPromptInitially is False, no dialog appears. Otherwise the
	''' user is prompted, and after each insufficient attempt is asked whether to retry; any answer
	''' other than Yes returns False.
	''' </summary>
	Public Function PromptUntilRequiredAccess(requiredAccess As ISecurity.AccessLevels, Optional promptText As String = "*EMPTY*", Optional owner As ContainerControl = Nothing, Optional alwaysPromptInitially As Boolean = False, Optional showFailedMsg As ISecurity.ShowLoginFailedMsgDelegate = Nothing, Optional e As RequestEventArgs = Nothing) As Boolean Implements ISecurity.PromptUntilRequiredAccess
		If (Not (owner Is Nothing)) Then
			If (owner.InvokeRequired) Then
				Return CBool(owner.Invoke(New PromptUntilRequiredAccessDelgate(AddressOf PromptUntilRequiredAccess), New Object() {requiredAccess, promptText, owner, alwaysPromptInitially, showFailedMsg, e}))
			End If
		End If

		If promptText = "*EMPTY*" Then promptText = MLString.ml_string(4662, "Log in")

		Dim hasRequiredAccess As Boolean = False
		Dim initialLoginSufficed As Boolean = True

		' Holds whether the initial level read succeeded; when it did not, the loop below stops
		' after a single prompt and the result depends only on the level that prompt reached.
		initialLoginSufficed = RequestPortAccess()
		' Example: if the device reports exactly requiredAccess, this comparison holds, and with
		' alwaysPromptInitially False the method returns True without any dialog.
		If (Port.ActiveAccess >= requiredAccess) Then hasRequiredAccess = True

		If (hasRequiredAccess = False) OrElse (alwaysPromptInitially = True) Then
			'now that we have an answer on whether the last-used password would be sufficient or not, 
			' prompt the user for a password
			Dim promptResult As DialogResult = DialogResult.Yes
			' With alwaysPromptInitially True the loop runs at least once even when access already
			' suffices, and it ends on the first pass where the level is sufficient.
			Do While (promptResult = DialogResult.Yes) AndAlso ((hasRequiredAccess = False) OrElse (alwaysPromptInitially = True))
				PromptAndRequestLogOn(promptText, e, owner)

				If Not (e Is Nothing) Then
					' Either a cancelled dialog or a Cancel result from the logon's error handling
					' ends the loop with False.
					If e.Cancelled Then
						hasRequiredAccess = False
						Exit Do
					End If
				End If

				If Port.ActiveAccess >= requiredAccess Then hasRequiredAccess = True

				If (initialLoginSufficed = False) OrElse (hasRequiredAccess = True) Then
					Exit Do
				End If

				If (hasRequiredAccess = False) Then
					' Without a caller-supplied delegate a Yes/No/Cancel box is shown, and No and
					' Cancel both lead to the False return below.
					If (showFailedMsg Is Nothing) Then
						promptResult = MessageBox.Show(owner, MLString.ml_string(735, "Your password was either insufficient or invalid.  ") & ControlChars.CrLf & ControlChars.CrLf & _
							MLString.ml_string(601, "Do you want to retry entering a valid password?"), _
							MLString.ml_string(602, "Retry Entering Password?"), _
							MessageBoxButtons.YesNoCancel, MessageBoxIcon.Stop)
					Else
						' The caller's delegate receives the level actually reached, and its
						' DialogResult drives the retry decision in the same way.
						promptResult = showFailedMsg(owner, Port.ActiveAccess)
					End If
				End If
				If (promptResult <> DialogResult.Yes) Then Return False
			Loop
		End If

		Return hasRequiredAccess
	End Function

	''' <summary>
	''' Under this policy the key-based overload reports no key as secure.
	''' </summary>
	Public Function IsSecureKey(key As String, accessType As ISecurity.AccessType) As Boolean Implements ISecurity.IsSecureKey
		Return False
	End Function

	''' <summary>
	''' Returns True when keyAccessLevel does not exceed the current level; a key needing a level
	''' above Port.ActiveAccess gives False.
	''' </summary>
	Public Function IsSecureKey(keyAccessLevel As ISecurity.AccessLevels) As Boolean Implements ISecurity.IsSecureKey
		Dim canEdit As Boolean = True
		If (keyAccessLevel > Port.ActiveAccess) Then canEdit = False
		Return canEdit
	End Function

	Public Function IsValidEditKey(key As String) As Boolean Implements ISecurity.IsValidEditKey
		Return True
	End Function

	Public Function IsValidReadKey(key As String) As Boolean Implements ISecurity.IsValidReadKey
		Return True
	End Function

	''' <summary>
	''' ret is never assigned, so this returns 0, as do PasswordMin, UsernameMax and UsernameMin.
	''' </summary>
	Public ReadOnly Property PasswordMax() As Integer Implements ISecurity.PasswordMax
		Get
			Dim ret As Integer
			Return ret
		End Get
	End Property

	Public ReadOnly Property PasswordMin() As Integer Implements ISecurity.PasswordMin
		Get
			Dim ret As Integer
			Return ret
		End Get
	End Property

	Public ReadOnly Property Port() As Basler.DeviceLibrary.ISecurity.PortAttributes Implements Basler.DeviceLibrary.ISecurity.Port
		Get
			Return _port
		End Get
	End Property

	Public Function RequestLogOff(save As Boolean, promptForSave As Boolean, Optional deviceDesc As String = "*EMPTY*") As Boolean Implements ISecurity.RequestLogOff
		If (deviceDesc = "*EMPTY*") Then deviceDesc = MLString.ml_string(51, "Device")
		Dim success As Boolean = True

		Try
			Dim logoutData As New SendDataEventArgs.DeviceData("1", _logoutKey, _logoutType)
			Dim logoutParams As New RequestParameters("Requesting Logoff", logoutData)
			Dim logoutEvent As New RequestEventArgs(logoutParams, True, "*EMPTY*")
			Dim saveArgs As New BaseBEProtocol.RequestSaveArgs(False, False, save, promptForSave)

			success = _proto.RequestEditKey(logoutEvent, saveArgs)

			success = success And RequestPortAccess(deviceDesc)
		Catch ex As Exception
			log.Error(ex)
			success = False
		End Try

		Return success
	End Function

	''' <summary>
	''' Returns Nothing for Edit and Read; for any other AccessType value, the empty ArrayList
	''' created here is returned.
	''' </summary>
	Public Function GetSettingNames(access As ISecurity.AccessType, deviceCCData As DataLibrary.DeviceCCData) As ArrayList Implements ISecurity.GetSettingNames
		Dim dataStores As New ArrayList

		Try
			If (access = ISecurity.AccessType.Edit) Then
				dataStores = Nothing
			ElseIf (access = ISecurity.AccessType.Read) Then
				dataStores = Nothing
			End If
		Catch ex As Exception
			log.Error(ex)
			dataStores = Nothing
		End Try

		Return dataStores
	End Function


	Public ReadOnly Property UsernameMax() As Integer Implements ISecurity.UsernameMax
		Get
			Dim ret As Integer
			Return ret
		End Get
	End Property

	Public ReadOnly Property UsernameMin() As Integer Implements ISecurity.UsernameMin
		Get
			Dim ret As Integer
			Return ret
		End Get
	End Property

	Public ReadOnly Property PreviousUserInfo() As ISecurity.UserInformation Implements ISecurity.PreviousUserInfo
		Get
			Return _prevUserInfo
		End Get
	End Property

	Public Function ConvertEnumToString(level As ISecurity.AccessLevels) As String Implements ISecurity.ConvertEnumToString
		Return BaseSecurity.BaseConvertEnumToString(level)
	End Function

	Public Function ConvertStringToEnum(str As String) As ISecurity.AccessLevels Implements ISecurity.ConvertStringToEnum
		Return BaseSecurity.BaseConvertStringToEnum(str)
	End Function

	Public Function GetMaxAccessLevelKey(ByVal index As Integer) As String Implements ISecurity.GetMaxAccessLevelKey
		Return String.Empty
	End Function

	Public Function GetPasswordKey(ByVal index As Integer) As String Implements ISecurity.GetPasswordKey
		Return String.Empty
	End Function

	Public Function GetExpirationDaysKey(ByVal index As Integer) As String Implements ISecurity.GetExpirationDaysKey
		Return String.Empty
	End Function

	Public Function IsExpirationDaysEnabled() As Boolean Implements ISecurity.IsExpirationDaysEnabled
		Return True
	End Function

	Public Overridable Function GetAllowedChars() As String Implements ISecurity.GetAllowedChars
		Return String.Empty
	End Function

	Public Function GetAllowedCharsPW() As String Implements ISecurity.GetAllowedCharsPW
		Return String.Empty
	End Function

	Public Overridable Function InvalidCharMessage() As String Implements ISecurity.InvalidCharMessage
		Return String.Empty
	End Function

	Public Function InvalidCharMessagePW() As String Implements ISecurity.InvalidCharMessagePW
		Return String.Empty
	End Function

	Public Function GetUserNameKey(ByVal index As Integer) As String Implements ISecurity.GetUserNameKey
		Return String.Empty
	End Function

	Public Function GetPortName(index As Integer) As String Implements ISecurity.GetPortName
		Return String.Empty
	End Function

	Public Function GetPortNumber(portName As String) As Integer Implements ISecurity.GetPortNumber
		Return -1
	End Function

	Public Function GetSecuredAccessKey(index As Integer) As String Implements ISecurity.GetSecuredAccessKey
		Return String.Empty
	End Function

	Public Function GetUnsecuredAccessKey(index As Integer) As String Implements ISecurity.GetUnsecuredAccessKey
		Return String.Empty
	End Function

	Public ReadOnly Property NumofPorts() As Integer Implements ISecurity.NumofPorts
		Get
			' Returning Nothing from an Integer property yields 0.
			Return Nothing
		End Get
	End Property

	''' <summary>
	''' First prompts without forcing a dialog, then shows the level reached together with
	''' loginFailedMsg and asks whether to proceed. Yes ends the loop, No repeats with alwaysPrompt
	''' True so the logon dialog reappears, and Cancel marks e cancelled and ends it. The result is
	''' the last PromptUntilRequiredAccess value, whichever answer ended the loop.
	''' </summary>
	Public Function AccessCheck(owner As ContainerControl, requiredAccess As ISecurity.AccessLevels, loginFailedMsg As String, Optional e As RequestEventArgs = Nothing) As Boolean Implements ISecurity.AccessCheck
		Dim devLoginOK As Boolean = True

		Dim result As DialogResult = DialogResult.No
		Dim alwaysPrompt As Boolean = False

		While (result = DialogResult.No)
			devLoginOK = PromptUntilRequiredAccess(requiredAccess, MLString.ml_string(4662, "Log in"), owner, alwaysPrompt, Nothing, e)

			If Not (e Is Nothing) Then
				If e.Cancelled Then Exit While
			End If

			' The confirmation is shown even when the required level was reached.
			Dim curLevel As String = ConvertEnumToString(Port.ActiveAccess)
			result = CustomMessageBoxController.ShowMessage(owner, String.Format(MLString.ml_string(736, "You are currently logged in with {0} access. {1}"), curLevel, loginFailedMsg) & ControlChars.CrLf & MLString.ml_string(662, "Do you want to proceed with this current login access?"), "", _
											String.Format(MLString.ml_string(395, "{0} Access Granted"), curLevel), _
											MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, False)

			If ((result = DialogResult.Cancel) AndAlso (Not (e Is Nothing))) Then e.Cancelled = True

			alwaysPrompt = True
		End While

		Return devLoginOK
	End Function

	''' <summary>
	''' Prompts until the required level is reached, e is marked cancelled, or the prompt
	''' sequence gives up.
	''' </summary>
	Public Function RequiredAccessCheck(owner As ContainerControl, requiredAccess As ISecurity.AccessLevels, Optional e As RequestEventArgs = Nothing) As Boolean Implements ISecurity.RequiredAccessCheck
		Dim hasReqAccess As Boolean
		Dim alwaysPrompt As Boolean = False

		' A True result ends the While condition and a False result takes Exit While, so the
		' method returns the outcome of one PromptUntilRequiredAccess call made with
		' alwaysPromptInitially False.
		While hasReqAccess = False
			hasReqAccess = PromptUntilRequiredAccess(requiredAccess, MLString.ml_string(4662, "Log in"), owner, alwaysPromptInitially:=alwaysPrompt, e:=e)
			If Not (e Is Nothing) Then
				If (e.Cancelled) Then Exit While
			End If
			If Not hasReqAccess Then Exit While
			alwaysPrompt = True
		End While

		Return hasReqAccess
	End Function

	''' <summary>
	''' Without a user name only the password is sent; otherwise name and password are joined by a
	''' pipe, so "admin" and "pw" give "admin|pw".
	''' </summary>
	Private Function CreateLoginString(password As String, Optional ByVal userName As String = "") As String
		If (userName = String.Empty) Then
			Return password
		Else
			Return String.Format("{0}|{1}", userName, password)
		End If
	End Function

	''' <summary>
	''' Reports a single certificate type name.
	''' </summary>
	Public Function GetCertificateTypes() As List(Of String) Implements ISecurity.GetCertificateTypes
		Return New List(Of String) From {"SSL Certificate"}
	End Function

End Class
