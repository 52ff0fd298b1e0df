' Provides the shared logon, log-off and access-level logic that device-specific security classes
' inherit, keeping the current port's access level and lock state in one PortAttributes object.
' Port state is refreshed by reading the device's port-access key through the protocol object and
' storing the reply via UpdatePortAccess. The IsSecureKey and IsValid checks compare a setting's
' required level against that stored level. Interactive logon runs PromptUntilRequiredAccess,
' which loops through PromptAndRequestLogOn and RequestLogOn until the level suffices or the user
' cancels. Derived classes supply level names, limits, key names and the login string format.
Imports System.Windows.Forms
Imports Basler.TracerX
Imports Basler.Utilities
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.Communications

Public MustInherit Class BaseSecurity
    Implements ISecurity

    ''' <summary>
    ''' Sentinel default for optional text parameters: when a caller leaves the argument at this
    ''' value, the method substitutes localized default text ("Device" or "Log in"). Callers also
    ''' pass it on to mean "use the default" rather than showing it to the user.
    ''' </summary>
    Private Const EMTPY_DEVICE_DESCRIPTOR As String = "*EMPTY*"

    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseSecurity")
    Public Const USERNAME_PASSWD_DELIMITER As String = "|"

    ''' <summary>
    ''' Single access state read by every check in this class; set to unlocked Read by the
    ''' constructor and rewritten here through ResetPort and UpdatePortAccess.
    ''' </summary>
    Private _port As ISecurity.PortAttributes = New ISecurity.PortAttributes
    ''' <summary>
    ''' Last credentials taken from the logon dialog or the default-credential attempt, exposed by
    ''' PreviousUserInfo; Nothing until one such pass completes.
    ''' </summary>
    Private _prevUserInfo As ISecurity.UserInformation
    Private _Proto As BaseBEProtocol

    Private _App As IApplication

    Public ReadOnly Property Port As ISecurity.PortAttributes Implements ISecurity.Port
        Get
            Return _port
        End Get
    End Property

    Public MustOverride Function ConvertEnumToString(ByVal level As ISecurity.AccessLevels) As String Implements ISecurity.ConvertEnumToString
    Public MustOverride Function ConvertStringToEnum(ByVal str As String) As ISecurity.AccessLevels Implements ISecurity.ConvertStringToEnum
    Public MustOverride ReadOnly Property EnforceAllCaps() As Boolean Implements ISecurity.EnforceAllCaps
    Public MustOverride ReadOnly Property EnforceUsername() As Boolean Implements ISecurity.EnforceUsername
    Public MustOverride ReadOnly Property EmptyUserInfo() As String Implements ISecurity.EmptyUserInfo
    Public MustOverride Function GetMaxAccessLevelKey(ByVal index As Integer) As String Implements ISecurity.GetMaxAccessLevelKey
    Public MustOverride Function GetPasswordKey(ByVal index As Integer) As String Implements ISecurity.GetPasswordKey
    Public MustOverride Function GetPortName(ByVal index As Integer) As String Implements ISecurity.GetPortName
    Public MustOverride Function GetPortNumber(ByVal portName As String) As Integer Implements ISecurity.GetPortNumber
    Public MustOverride Function GetSecuredAccessKey(ByVal index As Integer) As String Implements ISecurity.GetSecuredAccessKey
    Public MustOverride Function GetSettingNames(
        ByVal access As ISecurity.AccessType, ByVal deviceCCData As DataLibrary.DeviceCCData
    ) As System.Collections.ArrayList Implements ISecurity.GetSettingNames
    Public MustOverride Function GetUnsecuredAccessKey(ByVal index As Integer) As String Implements ISecurity.GetUnsecuredAccessKey
    Public MustOverride Function GetUserNameKey(ByVal index As Integer) As String Implements ISecurity.GetUserNameKey
    Public MustOverride ReadOnly Property NumofPorts() As Integer Implements ISecurity.NumofPorts
    Public MustOverride ReadOnly Property NumOfUsers() As Integer Implements ISecurity.NumOfUsers

    Public Enum LoginResponseCodes As Integer
        Success = 0
        Failed = 1
        RestrictedByChannel = 2
        RestrictedByOtherUser = 3
        RestrictedByChannelAndUser = 4
        FailedMustLogin = 5
    End Enum

    Public MustOverride ReadOnly Property PasswordMax() As Integer Implements ISecurity.PasswordMax
    Public MustOverride ReadOnly Property PasswordMin() As Integer Implements ISecurity.PasswordMin
    ''' <summary>
    ''' Called by PromptAndRequestLogOn instead of RequestLogOn whenever App.IsConnected is False.
    ''' </summary>
    Protected MustOverride Function RequestOfflineLogon(ByVal password As String, Optional ByVal userName As String = "") As Boolean
    Public MustOverride ReadOnly Property UsernameMax() As Integer Implements ISecurity.UsernameMax
    Public MustOverride ReadOnly Property UsernameMin() As Integer Implements ISecurity.UsernameMin

    ''' <summary>
    ''' Builds display items for the AccessType values: the array is sized from the enum's value
    ''' count, and slots 0 and 1 receive the localized Read and Write text.
    ''' </summary>
    Public Shared Function GetAccessTypeItems() As Object()
        Dim result As Object() = New Object(System.Enum.GetValues(GetType(ISecurity.AccessType)).Length - 1) {}
        result(0) = MLString.ml_string(754, "Read")
        result(1) = MLString.ml_string(755, "Write")

        Return result
    End Function

    ''' <summary>
    ''' Returns a port to the unlocked Read state; the constructor applies it to the fresh
    ''' PortAttributes.
    ''' </summary>
    Public Shared Sub ResetPort(ByVal port As ISecurity.PortAttributes)
        port.ActiveAccess = ISecurity.AccessLevels.Read
        port.Locked = False
    End Sub

    ''' <summary>
    ''' Matches an enum member name (not localized text) by asking Enum.GetName for each underlying
    ''' value from 0 through count-1. A name that matches none of those values leaves result at the
    ''' enum's zero value.
    ''' </summary>
    Public Shared Function GetDeviceSecurity(ByVal enumAccessLevelName As String) As ISecurity.AccessLevels
        Dim result As ISecurity.AccessLevels

        For i As Integer = 0 To System.Enum.GetValues(GetType(ISecurity.AccessLevels)).Length - 1
            If enumAccessLevelName = System.Enum.GetName(GetType(ISecurity.AccessLevels), i) Then
                result = CType(i, ISecurity.AccessLevels)
                Exit For
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Update the active access and locked status based on the given access level.
    ''' </summary>
    ''' <param name="accessValue">The access level to be applied to the device.</param>
    ''' <param name="port">The port access settings to be updated.</param>
    ''' <remarks>
    ''' If the given access level is None, indicating access denied, then we lock the device.
    ''' Otherwise the device is unlocked, and access is allowed for the given security level
    ''' </remarks>
    Public Shared Sub UpdatePortAccess(ByVal accessValue As ISecurity.AccessLevels, ByVal port As ISecurity.PortAttributes)
        ' First, Update the current port:
        port.ActiveAccess = accessValue
        ' Shared members cannot reach the instance log field, so both branches fetch the same
        ' named logger.
        If accessValue = ISecurity.AccessLevels.None Then
            port.Locked = True
            Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseSecurity").InfoFormat("Device Access Not Granted: {0}", port.ActiveAccess.ToString)
        Else
            port.Locked = False
            Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseSecurity").InfoFormat("Device Access is Secure and Permission Granted: {0}", port.ActiveAccess.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Case Else turns None, and any value without its own case, into the localized None text. The
    ''' message ids here are the same ones BaseConvertStringToEnum matches, so the two round-trip in
    ''' the current language.
    ''' </summary>
    Public Shared Function BaseConvertEnumToString(ByVal level As ISecurity.AccessLevels) As String
        Select Case level
            Case ISecurity.AccessLevels.Factory
                Return MLString.ml_string(144, "Factory")
            Case ISecurity.AccessLevels.Admin
                Return MLString.ml_string(145, "Admin")
            Case ISecurity.AccessLevels.Design
                Return MLString.ml_string(146, "Design")
            Case ISecurity.AccessLevels.Settings
                Return MLString.ml_string(147, "Settings")
            Case ISecurity.AccessLevels.Operator
                Return MLString.ml_string(148, "Operator")
            Case ISecurity.AccessLevels.Control
                Return MLString.ml_string(149, "Control")
            Case ISecurity.AccessLevels.Read
                Return MLString.ml_string(123, "Read")
            Case Else
                Return MLString.ml_string(150, "None")
        End Select
    End Function

    ''' <summary>
    ''' Compares against localized text, so it recognizes only strings produced in the current UI
    ''' language. A string that matches no case reaches End Function, and the function returns the
    ''' enum's zero value.
    ''' </summary>
    Public Shared Function BaseConvertStringToEnum(ByVal str As String) As ISecurity.AccessLevels
        Select Case str
            Case MLString.ml_string(144, "Factory")
                Return ISecurity.AccessLevels.Factory
            Case MLString.ml_string(145, "Admin")
                Return ISecurity.AccessLevels.Admin
            Case MLString.ml_string(146, "Design")
                Return ISecurity.AccessLevels.Design
            Case MLString.ml_string(147, "Settings")
                Return ISecurity.AccessLevels.Settings
            Case MLString.ml_string(148, "Operator")
                Return ISecurity.AccessLevels.Operator
            Case MLString.ml_string(149, "Control")
                Return ISecurity.AccessLevels.Control
            Case MLString.ml_string(123, "Read")
                Return ISecurity.AccessLevels.Read
            Case MLString.ml_string(150, "None")
                Return ISecurity.AccessLevels.None
        End Select
    End Function

    ''' <summary>
    ''' Turns device error codes from a finished request into dialogs and a ByRef DialogResult that
    ''' callers loop on. Names are trimmed and upper-cased before matching. A failed login asks
    ''' Retry/Cancel and returns at once with the user's choice. A restricted-user error shows a
    ''' notice and forces Cancel, but later codes are still examined. Any other code leaves result
    ''' unchanged.
    ''' </summary>
    Public Shared Sub HandleErrorCodes(ByVal e As RequestEventArgs, ByRef result As DialogResult, ByVal owner As System.Windows.Forms.ContainerControl)
        If e.Diagnostics.DeviceErrorCount > 0 Then
            For Each errcode As ErrorCodeCollection.ErrorCode In e.Diagnostics.DeviceErrorCodes
                Select Case errcode.Name.Trim.ToUpper
                    Case "LOGIN FAILED"
                        Dim text As String = (MLString.ml_string(600, "Your password was invalid.") + ControlChars.NewLine _
                            + ControlChars.NewLine + MLString.ml_string(601, "Do you want to retry entering a valid password?"))
                        Dim caption As String = MLString.ml_string(602, "Retry Entering Password?")
                        result = CustomMessageBoxController.ShowMessage(owner, text, "", caption, MessageBoxButtons.RetryCancel, MessageBoxIcon.Question, False, True)
                        Exit Sub
                    Case "OTHER RESTRICTED USER ONLINE"
                        Dim lead As String = MLString.ml_string(1240, "Write Access Not Allowed")
                        Dim msg1 As String = MLString.ml_string(1241, "Another user on another port already has write access permission.")
                        Dim msg2 As String = MLString.ml_string(1242, "Please try again in a few minutes.")
                        Dim msg3 As String = MLString.ml_string(5033, "To close access from the front panel press the Reset button while any non-settings screen is displayed.")

                        Dim text As String = String.Format("{0}  {1}  {2}", msg1, msg2, msg3)
                        Call CustomMessageBoxController.ShowMessage(owner, text, "", lead, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
                        ' Forced Cancel so that a caller looping on Retry stops instead of asking
                        ' for the password again.
                        result = DialogResult.Cancel
                End Select
            Next
        End If
    End Sub

    ''' <summary>
    ''' Starts with the port unlocked at Read access, before any device query has run.
    ''' </summary>
    Public Sub New(ByVal app As IApplication)
        ResetPort(_port)
        Me.App = app
    End Sub

    ''' <summary>
    ''' Reads the device's port-access key and stores the returned level in _port. On success, the
    ''' first key/value pair's value is converted to an access level, so a None reply locks the
    ''' port. On failure, the port falls back to unlocked Read rather than keeping a higher level
    ''' from earlier.
    ''' </summary>
    Public Overridable Function RequestPortAccess(ByVal portAccessKey As String, ByVal portAccessType As DeviceDataType,
        ByVal deviceDesc As String
    ) As Boolean
        Dim request As New RequestParameters(
            "RequestPortAccess", New SendDataEventArgs.DeviceData("", portAccessKey, portAccessType), 10000, True)
        Dim e As New RequestEventArgs(request, True, deviceDesc)
        Dim success As Boolean = Proto.RequestReadKey(e, False, True)
        If success Then
            UpdatePortAccess(request.GetKVP(0).Value, _port)
            Return True
        Else
            log.Info("Device Access Not Granted; Unable to Retrieve Access Level Status!")
            UpdatePortAccess(ISecurity.AccessLevels.Read, _port)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Ends the session in one of two ways: by saving through RequestSave (with e.Request cleared
    ''' and optional prompting), or by writing "1" to the log-off key without saving.
    ''' </summary>
    Public Overridable Function RequestLogOff(ByVal save As Boolean, ByVal promptForSave As Boolean, ByVal logOffKey As String, ByVal logOffType As DeviceDataType,
        ByVal deviceDesc As String
    ) As Boolean
        Dim success As Boolean = False
        Dim request As New RequestParameters(
            "RequestLogOff", New SendDataEventArgs.DeviceData("1", logOffKey, logOffType), 10000, True)
        Dim e As New RequestEventArgs(request, True, deviceDesc)
        If save Then
            e.Request = Nothing
            success = Proto.RequestSave(e, False, False, True, 3000, promptForSave, Nothing)
        Else
            Dim saveArgs As BaseBEProtocol.RequestSaveArgs = New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
            success = Proto.RequestEditKey(e, saveArgs, False, True, Nothing)
        End If

        ' The port drops to Read whether or not the device accepted the log-off, so local checks
        ' stop granting higher access immediately.
        UpdatePortAccess(ISecurity.AccessLevels.Read, _port)

        Return success
    End Function

    ''' <summary>
    ''' Writes the login string built by CreateLoginString to the login key and lets
    ''' HandleErrorCodes set the ByRef result. It then re-reads port access, so _port reflects
    ''' whatever level the device granted.
    ''' </summary>
    Public Overridable Function RequestLogOn(ByVal password As String, Optional ByVal userName As String = "",
        Optional ByVal bypassIsAppConnected As Boolean = False, Optional ByRef result As System.Windows.Forms.DialogResult = DialogResult.None,
        Optional ByVal owner As System.Windows.Forms.ContainerControl = Nothing
    ) As Boolean Implements ISecurity.RequestLogOn

        Dim success As Boolean = True
        Try
            ' Set login password first:
            Dim data As New SendDataEventArgs.DeviceData(CreateLoginString(password, userName), App.CommonKeys.Login, App.GetSettingDataType(App.CommonKeys.Login))
            Dim request As New RequestParameters("Requesting Logon", data, 10000, True)
            Dim e As RequestEventArgs = App.ServiceManager.GetNewRequestArgs(request, True)
            Dim saveArgs As New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
            success = Proto.RequestEditKey(e, saveArgs, False, True, Nothing)
            HandleErrorCodes(e, result, owner)
            ' And, not AndAlso, so the port query still runs after a failed login edit and the
            ' stored level is refreshed either way. The sentinel makes the optional overload use
            ' its default description, and bypassIsAppConnected lets the query run even when
            ' App.IsConnected is False.
            success = success And RequestPortAccess(EMTPY_DEVICE_DESCRIPTOR, bypassIsAppConnected)
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Ensures the required level, then, if information prompts are on, shows the current level and
    ''' asks whether to proceed. Yes ends the loop; Cancel ends it and marks e cancelled. No loops
    ''' again with alwaysPrompt set, so the next pass shows the logon dialog even when the level
    ''' already suffices. With prompts off, the answer counts as Yes and one pass runs. The return
    ''' value comes from the last PromptUntilRequiredAccess call, not from the user's answer.
    ''' </summary>
    Public Function AccessCheck(ByVal owner As System.Windows.Forms.ContainerControl, ByVal requiredAccess As ISecurity.AccessLevels, ByVal infoMsg As String, Optional ByVal e As DeviceLibrary.RequestEventArgs = Nothing) As Boolean Implements ISecurity.AccessCheck

        Dim success As Boolean = True
        Dim promptResult As DialogResult = DialogResult.No
        Dim alwaysPrompt As Boolean = False

        While promptResult = DialogResult.No
            success = PromptUntilRequiredAccess(requiredAccess, MLString.ml_string(4662, "Log in"), owner, alwaysPrompt, Nothing, e)
            If e IsNot Nothing AndAlso e.Cancelled Then Exit While
            ' Uses the derived class's ConvertEnumToString rather than the shared base helper, so
            ' subclass wording appears in the message.
            Dim access As String = ConvertEnumToString(Me.Port.ActiveAccess)
            If App.ShowInformationPrompts Then
                promptResult = CustomMessageBoxController.ShowMessage(owner,
                                                           String.Format(MLString.ml_string(736, "You are currently logged in with {0} access. {1}"), access, infoMsg) +
                                                           ControlChars.NewLine + MLString.ml_string(662, "Do you want to proceed with this current login access?"),
                                                           "",
                                                           String.Format(MLString.ml_string(395, "{0} Access Granted"), access),
                                                           MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, False, True)
            Else
                promptResult = System.Windows.Forms.DialogResult.Yes
            End If
            If promptResult = DialogResult.Cancel AndAlso e IsNot Nothing Then
                e.Cancelled = True
            End If

            alwaysPrompt = True
        End While
        Return success
    End Function

    ''' <summary>
    ''' Each path leaves after one pass: a failure exits inside the loop and a success fails the
    ''' While test. The single call therefore runs with alwaysPrompt False and prompts only when the
    ''' current level is too low.
    ''' </summary>
    Public Function RequiredAccessCheck(ByVal owner As System.Windows.Forms.ContainerControl, ByVal requiredAccess As ISecurity.AccessLevels, Optional ByVal e As DeviceLibrary.RequestEventArgs = Nothing) As Boolean Implements ISecurity.RequiredAccessCheck

        Dim success As Boolean
        Dim alwaysPrompt As Boolean = False

        ' The loop ends when requiredAccess is reached, e is marked cancelled, or the prompt sequence gives up.
        While (Not success) ' If Not success the user did not get the required access level
            success = PromptUntilRequiredAccess(requiredAccess, MLString.ml_string(4662, "Log in"), owner, alwaysPrompt, Nothing, e)
            If e IsNot Nothing AndAlso e.Cancelled Then Exit While
            If Not success Then Exit While
            alwaysPrompt = True
        End While
        Return success
    End Function

    ''' <summary>
    ''' Must run before any method that sends requests, because RequestLogOn, RequestLogOff and
    ''' RequestPortAccess all go through Proto.
    ''' </summary>
    Public Sub Initialize(ByVal proto As BaseBEProtocol) Implements ISecurity.Initialize
        Me.Proto = proto
    End Sub

    Public Property Proto() As BaseBEProtocol
        Get
            Return _Proto
        End Get
        Set(ByVal value As BaseBEProtocol)
            _Proto = value
        End Set
    End Property

    Public Property App() As IApplication
        Get
            Return _App
        End Get
        Set(ByVal value As IApplication)
            _App = value
        End Set
    End Property

    ''' <summary>
    ''' Grants access when the setting's required read or write level is at or below the port's
    ''' active level, so levels rank by their numeric enum order. Unknown keys are refused. Because
    ''' result starts True, an accessType that matches neither case returns True.
    ''' </summary>
    Public Function IsSecureKey(ByVal key As String, ByVal accessType As ISecurity.AccessType) As Boolean Implements ISecurity.IsSecureKey
        Dim result As Boolean = True

        If Not App.Dac.SettingKeys.ContainsKey(key) Then Return False

        Select Case accessType
            Case ISecurity.AccessType.Read
                If App.GetSettingReadAccess(key) <= Port.ActiveAccess Then
                    result = True
                Else
                    result = False
                End If
            Case ISecurity.AccessType.Write
                If App.GetSettingWriteAccess(key) <= Port.ActiveAccess Then
                    result = True
                Else
                    result = False
                End If
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Same ranking comparison without a setting lookup; a level equal to the active one counts as
    ''' allowed.
    ''' </summary>
    Public Function IsSecureKey(ByVal keyAccessLevel As ISecurity.AccessLevels) As Boolean Implements ISecurity.IsSecureKey
        Dim result As Boolean = True
        If keyAccessLevel <= Port.ActiveAccess Then
            result = True
        Else
            result = False
        End If
        Return result
    End Function

    ''' <summary>
    ''' Unlike IsSecureKey, a key whose write level is None is refused outright, whatever None's
    ''' position in the level order. Otherwise, the write level must not exceed the active level.
    ''' </summary>
    Public Function IsValidEditKey(ByVal key As String) As Boolean Implements ISecurity.IsValidEditKey
        Dim result As Boolean = True
        If Not App.Dac.SettingKeys.ContainsKey(key) Then
            result = False
        ElseIf App.GetSettingWriteAccess(key) = ISecurity.AccessLevels.None Then
            result = False
        ElseIf App.GetSettingWriteAccess(key) > Port.ActiveAccess Then
            result = False
        End If
        Return result
    End Function

    ''' <summary>
    ''' Read counterpart of IsValidEditKey with the same three refusals: unknown key, a None read
    ''' level, or a read level above the active one.
    ''' </summary>
    Public Function IsValidReadKey(ByVal key As String) As Boolean Implements ISecurity.IsValidReadKey
        Dim result As Boolean = True
        If Not App.Dac.SettingKeys.ContainsKey(key) Then
            result = False
        ElseIf App.GetSettingReadAccess(key) = ISecurity.AccessLevels.None Then
            result = False
        ElseIf App.GetSettingReadAccess(key) > Port.ActiveAccess Then
            result = False
        End If
        Return result
    End Function

    Public ReadOnly Property PreviousUserInfo As ISecurity.UserInformation Implements ISecurity.PreviousUserInfo
        Get
            Return _prevUserInfo
        End Get
    End Property

    ''' <summary>
    ''' Signature used to re-enter PromptUntilRequiredAccess on the owner's UI thread through
    ''' Control.Invoke.
    ''' </summary>
    Public Delegate Function PromptUntilRequiredAccessDelgate(ByVal requiredAccess As ISecurity.AccessLevels,
        ByVal promptText As String, ByVal owner As System.Windows.Forms.ContainerControl, ByVal alwaysPromptInitially As Boolean,
        ByVal showFailedMsg As ISecurity.ShowLoginFailedMsgDelegate, ByVal e As DeviceLibrary.RequestEventArgs
        ) As Boolean

    ''' <summary>
    ''' Makes sure the port has at least requiredAccess, prompting for logon as needed. It refreshes
    ''' the port level first and returns False without prompting if that query fails. If the level
    ''' already suffices and alwaysPromptInitially is False, no dialog appears. Otherwise it loops:
    ''' PromptAndRequestLogOn, re-check the level, and on a shortfall ask Retry/Cancel. Every exit
    ''' other than a sufficient level returns False, including cancellation through e.
    ''' </summary>
    Public Function PromptUntilRequiredAccess(ByVal requiredAccess As ISecurity.AccessLevels,
        Optional ByVal promptText As String = EMTPY_DEVICE_DESCRIPTOR, Optional ByVal owner As System.Windows.Forms.ContainerControl = Nothing,
        Optional ByVal alwaysPromptInitially As Boolean = False,
        Optional ByVal showFailedMsg As ISecurity.ShowLoginFailedMsgDelegate = Nothing, Optional ByVal e As RequestEventArgs = Nothing
    ) As Boolean Implements ISecurity.PromptUntilRequiredAccess

        ' Off the UI thread, the whole call is marshalled to the owner's thread with the same
        ' arguments and its result is returned, because the dialogs must run on that thread.
        If owner IsNot Nothing AndAlso owner.InvokeRequired Then
            Return owner.Invoke(New PromptUntilRequiredAccessDelgate(AddressOf PromptUntilRequiredAccess),
                requiredAccess, promptText, owner, alwaysPromptInitially, showFailedMsg, e)
        End If

        ' Real-time polling is paused while dialogs and requests run, and the earlier pause state
        ' is restored before returning. A caller that had already paused it therefore keeps it
        ' paused.
        Dim wasPaused As Boolean = App.ServiceManager.PauseRealTimeService
        App.ServiceManager.PauseRealTimeService = True

        If promptText = EMTPY_DEVICE_DESCRIPTOR Then
            promptText = MLString.ml_string(4662, "Log in")
        End If

        Dim success As Boolean = False
        Dim portSuccess As Boolean = True
        ' When disconnected, the optional overload returns True without querying, so offline
        ' checks use the level already held in _port.
        portSuccess = RequestPortAccess(EMTPY_DEVICE_DESCRIPTOR)

        Try
            If portSuccess Then
                If Port.ActiveAccess >= requiredAccess Then
                    success = True
                End If

                ' Should prompt the user to log in, not directly ask for credentials - this is done in PromptAndRequestLogOn:
                If Not success OrElse alwaysPromptInitially Then
                    Dim promptResult As DialogResult = DialogResult.Retry
                    'Keep prompting until we are shown an error code other than incorrect password
                    While promptResult = DialogResult.Retry AndAlso (Not success OrElse alwaysPromptInitially)
                        PromptAndRequestLogOn(promptText, e, owner)
                        If e IsNot Nothing AndAlso e.Cancelled Then
                            success = False
                            Exit While
                        End If
                        ' When connected, Port.ActiveAccess was refreshed by the port query inside
                        ' RequestLogOn.
                        If Port.ActiveAccess >= requiredAccess Then
                            success = True
                        Else
                            success = False
                        End If
                        If portSuccess AndAlso Not success Then
                            Dim text As String = MLString.ml_string(761, "Your password was either insufficient or invalid.") + ControlChars.NewLine + ControlChars.NewLine +
                                                 MLString.ml_string(601, "Do you want to retry entering a valid password?")
                            Dim caption As String = MLString.ml_string(602, "Retry Entering Password?")
                            promptResult = CustomMessageBoxController.ShowMessage(owner, text, "", caption, MessageBoxButtons.RetryCancel, MessageBoxIcon.Question, False, True)
                        ElseIf success Then
                            Exit While ' give up the loop
                        End If
                        If promptResult <> DialogResult.Retry Then
                            ' If we were cancelled during the logon sequence
                            ' (such as during re-login when restoring a config)
                            ' make sure that we exit this routine with essentially
                            ' a 'Failed' status so that the re-login
                            ' failure can be detected further up the chain
                            success = False
                            Exit While
                        End If
                    End While
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
            portSuccess = False
        End Try

        App.ServiceManager.PauseRealTimeService = wasPaused

        Return success
    End Function

    Public Delegate Function PromptAndRequestLogOnDelgate(ByVal promptText As String, ByVal e As DeviceLibrary.RequestEventArgs,
        ByVal owner As System.Windows.Forms.ContainerControl
        ) As Boolean

    ''' <summary>
    ''' Obtains credentials and logs on, returning whether the logon call succeeded. A valid
    ''' userInfo is tried first, without any dialog. Otherwise the loop shows LogonView (or, on the
    ''' first pass when the device reports defaults loaded, uses fixed default credentials instead).
    ''' It stores the entry, then calls RequestLogOn when connected or RequestOfflineLogon when not.
    ''' </summary>
    Public Function PromptAndRequestLogOn(ByVal promptText As String, Optional ByVal e As RequestEventArgs = Nothing,
        Optional ByVal owner As System.Windows.Forms.ContainerControl = Nothing, Optional ByVal userInfo As ISecurity.UserInformation = Nothing
    ) As Boolean Implements ISecurity.PromptAndRequestLogOn
        ' With no owner (e.g. the log off as a connection closes) the document's window marshals a call from another thread:
        ' a dialog run on that thread takes the UI thread's window events (Mono), and a screen then opened never paints.
        If owner Is Nothing Then owner = App.MainView
        ' Invoke with a closure re-runs the method on the owner's thread, passing the owner
        ' already resolved above.
        If owner IsNot Nothing AndAlso owner.InvokeRequired Then
            Return owner.Invoke(New Func(Of Boolean)(Function() PromptAndRequestLogOn(promptText, e, owner, userInfo)))
        End If

        Dim result As DialogResult = DialogResult.None
        Dim success As Boolean = False
        Dim defaultsAttempt As Boolean

        ' If logged in, test if unit has defaults loaded and we are trying to use default usernames/opasswords first
        If App.IsConnected Then
            ' And evaluates both properties, and both must be True for the first pass to skip the
            ' dialog.
            defaultsAttempt = App.ServiceManager.Comm.DeviceInfo.TryDefaultUsernamePasswordFirst _
                And App.ServiceManager.Comm.DeviceInfo.UnitHasDefaultsLoaded
        Else
            defaultsAttempt = False
        End If

        If userInfo IsNot Nothing AndAlso userInfo.IsValidUser Then
            If App.IsConnected Then
                result = DialogResult.None
                success = RequestLogOn(userInfo.Password, userInfo.Username, False, result, owner)
                ' A Cancel chosen in HandleErrorCodes is passed on to the caller through e.
                If e IsNot Nothing AndAlso result = DialogResult.Cancel Then e.Cancelled = True
            Else
                success = RequestOfflineLogon(userInfo.Password, userInfo.Username)
            End If
        End If

        If Not success Then ' There were no 'userInfo' provided, or attempts to use the 'userInfo' failed:
            If promptText = EMTPY_DEVICE_DESCRIPTOR Then
                promptText = MLString.ml_string(4662, "Log in")
            End If

            ' result is reset to None before each RequestLogOn, so the loop repeats only when
            ' HandleErrorCodes leaves Retry after a failed login. An offline attempt leaves result
            ' at OK, which ends the loop.
            Do ' While (result = DialogResult.Retry)
                Dim USERNAME As String = ""
                Dim PASSWORD As String = ""
                Dim logonform As New LogonView(EnforceUsername)
                logonform.Text = promptText
                If defaultsAttempt Then
                    ' Treats the skipped dialog as confirmed, so the default credentials go
                    ' through the same logon path as typed ones.
                    result = DialogResult.OK
                Else
                    result = logonform.ShowDialog(owner)
                End If
                If result = DialogResult.OK Then
                    If defaultsAttempt Then
                        USERNAME = "A"
                        PASSWORD = "A"
                        defaultsAttempt = False ' Turn that off here so we won't loop if this fails
                    Else
                        ' Entries are trimmed before they are stored and sent.
                        USERNAME = logonform.UserName.Trim()
                        PASSWORD = logonform.Password.Trim()
                    End If
                    ' A new UserInformation is created each pass, so PreviousUserInfo is a
                    ' separate object from the caller's userInfo.
                    Dim newUserInfo As New ISecurity.UserInformation
                    newUserInfo.Username = USERNAME
                    newUserInfo.Password = PASSWORD
                    _prevUserInfo = newUserInfo
                    ' The caller's userInfo is overwritten with the entry and marked valid before
                    ' the logon result is known, so a later call will try it first without a
                    ' dialog.
                    If userInfo IsNot Nothing Then
                        userInfo.Username = USERNAME
                        userInfo.Password = PASSWORD
                        userInfo.IsValidUser = True
                    End If
                    logonform.Dispose()
                    ' Clears any cancellation left on e from an earlier pass.
                    If e IsNot Nothing Then e.Cancelled = False
                Else
                    logonform.Dispose()
                    ' Closing or cancelling the dialog ends the loop, marking e cancelled when one
                    ' was given.
                    If e Is Nothing Then
                        Exit Do
                    Else
                        e.Cancelled = True
                        Exit Do
                    End If
                End If
                ' when request password, if in connected, do connected work
                If App.IsConnected Then
                    result = DialogResult.None
                    success = RequestLogOn(PASSWORD, USERNAME, False, result, owner)
                    If e IsNot Nothing AndAlso result = DialogResult.Cancel Then
                        e.Cancelled = True
                    End If
                Else
                    ' do offline login
                    success = RequestOfflineLogon(PASSWORD, USERNAME)
                End If
            Loop While (result = DialogResult.Retry)
        End If

        Return success
    End Function

    ''' <summary>
    ''' Interface entry point: fills in the default description and the application's log-out key
    ''' and data type, then calls the overridable overload.
    ''' </summary>
    Public Function RequestLogOff(ByVal save As Boolean, ByVal promptForSave As Boolean, Optional ByVal deviceDesc As String = EMTPY_DEVICE_DESCRIPTOR) As Boolean Implements ISecurity.RequestLogOff
        If deviceDesc = EMTPY_DEVICE_DESCRIPTOR Then
            deviceDesc = MLString.ml_string(51, "Device")
        End If
        Return RequestLogOff(save, promptForSave, App.CommonKeys.Logout, App.GetSettingDataType(App.CommonKeys.Logout), deviceDesc)
    End Function

    ''' <summary>
    ''' When neither connected nor bypassed, it reports success without touching _port.
    ''' </summary>
    Public Function RequestPortAccess(Optional ByVal deviceDesc As String = EMTPY_DEVICE_DESCRIPTOR, Optional ByVal bypassIsAppConnected As Boolean = False) As Boolean Implements ISecurity.RequestPortAccess
        If deviceDesc = EMTPY_DEVICE_DESCRIPTOR Then
            deviceDesc = MLString.ml_string(51, "Device")
        End If
        If App.IsConnected OrElse bypassIsAppConnected Then
            Return RequestPortAccess(App.CommonKeys.PortAccess, App.GetSettingDataType(App.CommonKeys.PortAccess), deviceDesc)
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Builds the value that RequestLogOn writes to the login key from the entered password and
    ''' user name.
    ''' </summary>
    Protected MustOverride Function CreateLoginString(ByVal password As String, ByVal userName As String) As String

    Public Overridable Function IsExpirationDaysEnabled() As Boolean Implements ISecurity.IsExpirationDaysEnabled
        Return True
    End Function

    Public Overridable Function GetExpirationDaysKey(ByVal index As Integer) As String Implements ISecurity.GetExpirationDaysKey
        Return String.Empty
    End Function

    ''' <summary>
    ''' The regex is anchored at both ends and allows only uppercase A-Z and digits; the * also
    ''' accepts an empty string. For example, "ADMIN1" matches but "Admin1" does not. Passwords use
    ''' the same pattern unless GetAllowedCharsPW is overridden.
    ''' </summary>
    Public Overridable Function GetAllowedChars() As String Implements ISecurity.GetAllowedChars
        Return "^[A-Z0-9]*$"
    End Function
    Public Overridable Function GetAllowedCharsPW() As String Implements ISecurity.GetAllowedCharsPW
        Return GetAllowedChars()
    End Function

    ''' <summary>
    ''' The message describes the default pattern returned by GetAllowedChars.
    ''' </summary>
    Public Overridable Function InvalidCharMessage() As String Implements ISecurity.InvalidCharMessage
        Return MLString.ml_string(4819, "Valid characters include A-Z, 0-9")
    End Function
    Public Overridable Function InvalidCharMessagePW() As String Implements ISecurity.InvalidCharMessagePW
        Return InvalidCharMessage()
    End Function

    ''' <summary>
    ''' Default list with a single certificate type; derived classes can return a different list.
    ''' </summary>
    Public Overridable Function GetCertificateTypes() As List(Of String) Implements ISecurity.GetCertificateTypes
        Return New List(Of String) From {"SSL Certificate"}
    End Function


    ''' <summary>
    ''' Overridable policy defaults, each returning True here.
    ''' </summary>
    Public Overridable ReadOnly Property AllowCommasInUserNames As Boolean Implements ISecurity.AllowCommasInUserNames
        Get
            Return True
        End Get
    End Property

    Public Overridable ReadOnly Property RequireAtLeastOneLocalAdmin As Boolean Implements ISecurity.RequireAtLeastOneLocalAdmin
        Get
            Return True
        End Get
    End Property

    Public Overridable ReadOnly Property HasNonAdminAccessLevels As Boolean Implements ISecurity.HasNonAdminAccessLevels
        Get
            Return True
        End Get
    End Property

    Public Overridable ReadOnly Property PasswordExpires As Boolean Implements ISecurity.PasswordExpires
        Get
            Return True
        End Get
    End Property

End Class
