' Two meter-screen controllers run operator panels on a device: one has a single mode-gated panel
' with four status LEDs, and the other has five virtual 43 switches. Each controller turns a
' setup-view control name into a screen object ID, maps that ID to a live setting through the
' active settings collection, and reads the setting's mode. Controls are enabled only when the
' mode is not off and communications are valid. On each ControlsUpdated pass the 43 controller
' reads block and info state from the LEDs, then modes and enable states, then sends any keys
' queued on the switch buttons. Send failures are only logged.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.Text
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainShellLibrary
''' <summary>
''' Controller for the 101 metering view; it gates the whole view on one mode setting.
''' </summary>
Public Class _101Controller
    Inherits BaseMeterController

    ''' <summary>
    ''' Typed view, cast from the base View during Initialize; every other member depends on it.
    ''' </summary>
    Private _view As _101MeteringView

    Private Const _SetupViewName As String = "_101View"
    ''' <summary>
    ''' Last mode read from the device setting; 0 disables the whole view.
    ''' </summary>
    Private _mode As Integer

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The view is cast before anything else because InitializeBitNumbers and the mode update
        ' both use it. The LED bits are assigned before base initialization runs, and the enabled
        ' state is computed before UpdateViewControls refreshes the controls.
        _view = DirectCast(View, _101MeteringView)
        InitializeBitNumbers()
        MyBase.Initialize(app, viewNameSuffix, viewText)
        Update101ModesAndControlsStates()
        UpdateViewControls()
    End Sub

    Public Sub SendTagKey(ByVal Type As String, ByVal Key As String)
        ' Type is the value written under Key. The message is used only for the warning log when
        ' the send returns False.
        Dim msg As String = String.Format("Key: {0} = Value: {1}", Key, Type)
        If Not App.SaveAndSendDataToDevice(Type, Key, _view, msg, True, False, False, True, False, True) Then
            Log.WarnFormat("SaveAndSendDataToDevice Failed with {0}", msg)
        End If
    End Sub

    Private Sub Update101ModesAndControlsStates()
        Dim objID As String
        Dim settingName As String
        ' The "Mode" control of the 101 setup view resolves to a screen object. That object's
        ' setting name is looked up in the active settings collection, and the live value is read
        ' from it.
        objID = ScreenUtils.GetObjectID(_SetupViewName, "Mode", "", True, True)
        settingName = App.Dac.ScreenObjects(objID, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active)).SettingName
        ' CInt throws if the setting data is not numeric. Nothing here catches that, so the
        ' exception reaches Initialize or the ControlsUpdated handler.
        _mode = CInt(App.Dac.RTSettings(settingName).Data)
        ' And is not short-circuited, so IsValidComms is called even when the mode is 0. For
        ' example, mode 2 with valid comms enables the view, while mode 0 disables it whatever the
        ' comms state.
        _view.Enabled = _mode <> 0 And App.ServiceManager.IsValidComms()
    End Sub

    ''' <summary>
    ''' The base raises ControlsUpdated whenever controls are refreshed, so the mode and enabled
    ''' state are re-read on every pass.
    ''' </summary>
    Private Sub _101ControllerControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        Update101ModesAndControlsStates()
    End Sub


    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As Control) Handles MyBase.SetCtlEnabledState
        'Do nothing for now
    End Sub

    Private Sub InitializeBitNumbers()
        ' Each LED is bound to a binary point, and the base controller presumably drives its
        ' on/off state from that point.
        _view.uiTripLED.Bit = AppCommonBinaryPoints._101Trip
        _view.uiCloseLED.Bit = AppCommonBinaryPoints._101Close
        _view.uiBlockLED.Bit = AppCommonBinaryPoints._101BlockTagStatus
        _view.uiInfoLED.Bit = AppCommonBinaryPoints._101InfoTagStatus
    End Sub

End Class


''' <summary>
''' Controller for the five virtual 43 switches. Each switch has a mode, a block LED and button, an
''' info LED and button, and a tooltip built from user-defined labels.
''' </summary>
Public Class _43Controller
    Inherits BaseMeterController

    Private _view As _43View
    Private Const _setupViewName As String = "_43SetupView"

    ''' <summary>
    ''' After the base initialization, the LED bits are bound, modes and enable states are read,
    ''' tooltips are built, and the view controls are refreshed. Border styles on the five switch
    ''' buttons are cleared last.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _view = DirectCast(View, _43View)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        InitializeBitNumbers()
        UpdateModes()
        Update43ButtonToolTips()
        UpdateViewControls()

        _view.ui43Button.BorderStyle = BorderStyle.None
        _view.ui143Button.BorderStyle = BorderStyle.None
        _view.ui243Button.BorderStyle = BorderStyle.None
        _view.ui343Button.BorderStyle = BorderStyle.None
        _view.ui443Button.BorderStyle = BorderStyle.None
    End Sub


    ''' <summary>
    ''' LEDs are read before modes because Update43ModesAndControlsStates uses each switch's
    ''' IsBlocked, which Update43BlockLED sets. Pending keys are sent last, once the enable states
    ''' are current.
    ''' </summary>
    Private Sub _43ControllerControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateLEDs()
        UpdateModes()
        UpdateKeys()
    End Sub

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As Control) Handles MyBase.SetCtlEnabledState
        'Do nothing for now
    End Sub

    ''' <summary>
    ''' Same send path as the select and operate keys, but for arbitrary key/value pairs supplied by
    ''' the caller.
    ''' </summary>
    Public Sub SendTagKey(ByVal value As String, ByVal key As String)
        Dim msg As String = String.Format("Key: '{0}'; Value: '{1}'", key, value)
        If Not App.SaveAndSendDataToDevice(value, key, _view, msg, True, False, False, True, False, True) Then
            Log.WarnFormat("SaveAndSendDataToDevice Failed with {0}", msg)
        End If
    End Sub

    ''' <summary>
    ''' The tooltip has three lines (user name, energized label, deenergized label) read from the
    ''' setup view. For example, switchName "143" reads the controls "_143NameLabel", "_143OnLabel"
    ''' and "_143OffLabel".
    ''' </summary>
    Private Function GenerateVisualToolTip(ByVal switchName As String) As String
        Dim tipString As New StringBuilder

        Dim nameLabel As String = String.Format("_{0}NameLabel", switchName)
        Dim onLabel As String = String.Format("_{0}OnLabel", switchName)
        Dim offLabel As String = String.Format("_{0}OffLabel", switchName)

        tipString.Append(String.Format(MLString.ml_string(4198, "User Name : {0}"), Get43SettingLabel(nameLabel)))
        tipString.Append(ControlChars.NewLine)
        tipString.Append(String.Format(MLString.ml_string(4199, "Energized : {0}"), Get43SettingLabel(onLabel)))
        tipString.Append(ControlChars.NewLine)
        tipString.Append(String.Format(MLString.ml_string(4200, "Deenergized : {0}"), Get43SettingLabel(offLabel)))

        Return tipString.ToString
    End Function

    Private Function Get43SettingLabel(ByVal ctrl As String) As String
        Dim objID As String
        Dim settingName As String
        Dim result As String = String.Empty

        ' The object ID and setting-name lookups sit outside the Try, so a failure there
        ' propagates to the caller. Only a failed live-setting read falls back to the error text.
        objID = ScreenUtils.GetObjectID(_setupViewName, ctrl, "", True, True)
        settingName = App.Dac.ScreenObjects(objID, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active)).SettingName
        Try
            result = App.Dac.RTSettings(settingName).Data

        Catch ex As Exception
            ' This text appears in the tooltip in place of the label, so a bad setting is visible
            ' to the user.
            result = "**ERROR**"
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Indexes 0 to 4 of the block and info status arrays map to LED controls 1 to 5. Each LED also
    ''' takes its description from the matching binary point.
    ''' </summary>
    Private Sub InitializeBitNumbers()
        _view.uiBlockLED1.Bit = AppCommonBinaryPoints._43BlockTagStatuses(0)
        _view.uiBlockLED1.Description = App.Dac.BinaryPoints(AppCommonBinaryPoints._43BlockTagStatuses(0)).Description
        _view.uiBlockLED2.Bit = AppCommonBinaryPoints._43BlockTagStatuses(1)
        _view.uiBlockLED2.Description = App.Dac.BinaryPoints(AppCommonBinaryPoints._43BlockTagStatuses(1)).Description
        _view.uiBlockLED3.Bit = AppCommonBinaryPoints._43BlockTagStatuses(2)
        _view.uiBlockLED3.Description = App.Dac.BinaryPoints(AppCommonBinaryPoints._43BlockTagStatuses(2)).Description
        _view.uiBlockLED4.Bit = AppCommonBinaryPoints._43BlockTagStatuses(3)
        _view.uiBlockLED4.Description = App.Dac.BinaryPoints(AppCommonBinaryPoints._43BlockTagStatuses(3)).Description
        _view.uiBlockLED5.Bit = AppCommonBinaryPoints._43BlockTagStatuses(4)
        _view.uiBlockLED5.Description = App.Dac.BinaryPoints(AppCommonBinaryPoints._43BlockTagStatuses(4)).Description

        _view.uiInfoLED1.Bit = AppCommonBinaryPoints._43InfoTagStatuses(0)
        _view.uiInfoLED1.Description = App.Dac.BinaryPoints(AppCommonBinaryPoints._43InfoTagStatuses(0)).Description
        _view.uiInfoLED2.Bit = AppCommonBinaryPoints._43InfoTagStatuses(1)
        _view.uiInfoLED2.Description = App.Dac.BinaryPoints(AppCommonBinaryPoints._43InfoTagStatuses(1)).Description
        _view.uiInfoLED3.Bit = AppCommonBinaryPoints._43InfoTagStatuses(2)
        _view.uiInfoLED3.Description = App.Dac.BinaryPoints(AppCommonBinaryPoints._43InfoTagStatuses(2)).Description
        _view.uiInfoLED4.Bit = AppCommonBinaryPoints._43InfoTagStatuses(3)
        _view.uiInfoLED4.Description = App.Dac.BinaryPoints(AppCommonBinaryPoints._43InfoTagStatuses(3)).Description
        _view.uiInfoLED5.Bit = AppCommonBinaryPoints._43InfoTagStatuses(4)
        _view.uiInfoLED5.Description = App.Dac.BinaryPoints(AppCommonBinaryPoints._43InfoTagStatuses(4)).Description
    End Sub


#Region "43Keys"

    Private Sub SendOperateKey(ByVal button As _43Button, ByVal key As String)
        ' Only the operate keys (set 1, reset 2, pulse 3) produce a value. Otherwise nothing is sent and
        ' KeysToSend stays as it is.
        Dim value As String = "None"
        Select Case button.KeysToSend
            Case _43Button.Keys.Opp_Set
                value = "1"
            Case _43Button.Keys.Opp_Reset
                value = "2"
            Case _43Button.Keys.Opp_Pulse
                value = "3"
        End Select
        ' KeysToSend is cleared after a send attempt even when the send fails, so a failed operate
        ' key is not retried on the next pass.
        If value <> "None" Then
            Dim msg As String = String.Format("Key: '{0}'; Value: '{1}'", key, value)
            If Not App.SaveAndSendDataToDevice(value, key, _view, msg, True, False, False, True, False, True) Then
                Log.Warn("SaveAndSendDataToDevice Failed with 43 Operate Settings Key")
            End If
            button.KeysToSend = _43Button.Keys.None
        End If
    End Sub

    ''' <summary>
    ''' Mirrors SendOperateKey for the select keys: Sel_Set sends "1", Sel_Reset "2" and Sel_Pulse
    ''' "3". Any other pending key is left untouched for SendOperateKey.
    ''' </summary>
    Private Sub SendSelectKey(ByVal button As _43Button, ByVal key As String)
        Dim value As String = "None"
        Select Case button.KeysToSend
            Case _43Button.Keys.Sel_Set
                value = "1"
            Case _43Button.Keys.Sel_Reset
                value = "2"
            Case _43Button.Keys.Sel_Pulse
                value = "3"
        End Select
        If value <> "None" Then
            Dim msg As String = String.Format("Key: '{0}'; Value: '{1}'", key, value)
            If App.SaveAndSendDataToDevice(value, key, _view, msg, True, False, False, True, False, True) Then
                'Need to set this here in order to get capturedState() property correct
                button.IsSelected = True
            Else
                Log.Warn("SaveAndSendDataToDevice Failed with 43 Select Settings Key")
            End If
            ' As with operate keys, the pending key is cleared whatever the outcome. IsSelected is
            ' only set when the device accepted the key.
            button.KeysToSend = _43Button.Keys.None
        End If
    End Sub
#End Region

#Region "43Status LEDs and BlockUnblock/SetRESET Buttons"

    ''' <summary>
    ''' An unlit LED means the switch is not blocked, and the button offers "Set". A lit LED marks
    ''' the switch blocked, and the button offers "Reset". Any LED state other than Off counts as
    ''' lit.
    ''' </summary>
    Private Sub Update43BlockLED(ByVal switchButton As _43Button, ByVal blockButton As BaslerButton, ByVal led As BaslerLEDAndLabel)
        If led.LEDState = BaslerLEDAndLabel.LEDStateEnum.Off Then
            switchButton.IsBlocked = False
            ControlHelpers.SetControlText(blockButton, MLString.ml_string(4191, "Set"))
        Else
            switchButton.IsBlocked = True
            ControlHelpers.SetControlText(blockButton, MLString.ml_string(6, "Reset"))
        End If
    End Sub


#End Region

#Region "Modes, tooltips"
    ''' <summary>
    ''' Titles are numbered 43-1 to 43-5 while the labels come from switches "43", "143", "243",
    ''' "343" and "443". Because UpdateModes calls this on every pass, label changes on the device
    ''' show up without reopening the view.
    ''' </summary>
    Private Sub Update43ButtonToolTips()
        With _view
            '43-1
            .uiToolTipController.SetTitle(.ui43Button.Button, MLString.ml_string(4203, "43-1 Virtual Switch"))
            .uiToolTipController.SetToolTip(.ui43Button.Button, GenerateVisualToolTip("43"))

            '143-1
            .uiToolTipController.SetTitle(.ui143Button.Button, MLString.ml_string(4204, "43-2 Virtual Switch"))
            .uiToolTipController.SetToolTip(.ui143Button.Button, GenerateVisualToolTip("143"))
            '243-1
            .uiToolTipController.SetTitle(.ui243Button.Button, MLString.ml_string(4205, "43-3 Virtual Switch"))
            .uiToolTipController.SetToolTip(.ui243Button.Button, GenerateVisualToolTip("243"))
            '343-1
            .uiToolTipController.SetTitle(.ui343Button.Button, MLString.ml_string(4206, "43-4 Virtual Switch"))
            .uiToolTipController.SetToolTip(.ui343Button.Button, GenerateVisualToolTip("343"))

            '443-1
            .uiToolTipController.SetTitle(.ui443Button.Button, MLString.ml_string(4207, "43-5 Virtual Switch"))
            .uiToolTipController.SetToolTip(.ui443Button.Button, GenerateVisualToolTip("443"))
        End With
    End Sub

    ''' <summary>
    ''' Same rule as Update43BlockLED, applied to IsInformational and the info button.
    ''' </summary>
    Private Sub Update43InfoLED(ByVal switchButton As _43Button, ByVal infoButton As BaslerButton, ByVal led As BaslerLEDAndLabel)
        If led.LEDState = BaslerLEDAndLabel.LEDStateEnum.Off Then
            switchButton.IsInformational = False
            ControlHelpers.SetControlText(infoButton, MLString.ml_string(4191, "Set"))
        Else
            switchButton.IsInformational = True
            ControlHelpers.SetControlText(infoButton, MLString.ml_string(6, "Reset"))
        End If
    End Sub


    ''' <summary>
    ''' view and ctrl name the setup view and its mode control, for example "_143Mode". switchButton
    ''' is the switch whose mode and enabled state are updated.
    ''' </summary>
    Private Sub Update43ModesAndControlsStates(ByVal view As String, ByVal ctrl As String, ByVal switchButton As _43Button)
        Dim objID As String
        Dim settingName As String
        Dim mode As _43Button.Modes
        Dim enable As Boolean

        ' Get and set mode value
        objID = ScreenUtils.GetObjectID(view, ctrl, "", True, True)
        settingName = App.Dac.ScreenObjects(objID, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active)).SettingName
        mode = CType(App.Dac.RTSettings(settingName).Data, _43Button.Modes)
        ' Mode is only assigned when it differs, so the button's setter runs only on a real
        ' change.
        If switchButton.Mode <> mode Then
            switchButton.Mode = mode
        End If

        ' The switch is disabled when its mode is Off or when comms are invalid. And evaluates
        ' both sides.
        enable = switchButton.Mode <> _43Button.Modes.Off And App.ServiceManager.IsValidComms()

        ControlHelpers.SetControlEnabledState(switchButton, enable)

        'Set enable states of buttons
        Dim blockButton As Control = Nothing
        Dim infoButton As Control = Nothing
        ' The ctrl name picks the block/info button pair for the matching switch. An unrecognized
        ' name leaves both Nothing, and only the switch itself is enabled or disabled.
        Select Case ctrl
            Case "_43Mode"
                blockButton = _view.uiBlockButton1
                infoButton = _view.uiInfoButton1
            Case "_143Mode"
                blockButton = _view.uiBlockButton2
                infoButton = _view.uiInfoButton2
            Case "_243Mode"
                blockButton = _view.uiBlockButton3
                infoButton = _view.uiInfoButton3
            Case "_343Mode"
                blockButton = _view.uiBlockButton4
                infoButton = _view.uiInfoButton4
            Case "_443Mode"
                blockButton = _view.uiBlockButton5
                infoButton = _view.uiInfoButton5
        End Select
        If blockButton IsNot Nothing Then
            ControlHelpers.SetControlEnabledState(blockButton, enable)
            ' The info button is also disabled while the switch is blocked, using IsBlocked as
            ' last set by UpdateLEDs.
            ControlHelpers.SetControlEnabledState(infoButton, enable And Not switchButton.IsBlocked)
        End If
    End Sub

#End Region

#Region "Update_43html_Forms_View"

    ''' <summary>
    ''' The select keys for all five switches are sent first, then the operate keys. Each call does
    ''' nothing unless that button has a matching key pending.
    ''' </summary>
    Private Sub UpdateKeys()
        SendSelectKey(_view.ui43Button, AppCommonKeys.Select43s(0))
        SendSelectKey(_view.ui143Button, AppCommonKeys.Select43s(1))
        SendSelectKey(_view.ui243Button, AppCommonKeys.Select43s(2))
        SendSelectKey(_view.ui343Button, AppCommonKeys.Select43s(3))
        SendSelectKey(_view.ui443Button, AppCommonKeys.Select43s(4))

        SendOperateKey(_view.ui43Button, AppCommonKeys.Operate43s(0))
        SendOperateKey(_view.ui143Button, AppCommonKeys.Operate43s(1))
        SendOperateKey(_view.ui243Button, AppCommonKeys.Operate43s(2))
        SendOperateKey(_view.ui343Button, AppCommonKeys.Operate43s(3))
        SendOperateKey(_view.ui443Button, AppCommonKeys.Operate43s(4))
    End Sub

    Private Sub UpdateLEDs()
        ' Don't allow an exception to disrupt the application because of timer event shares the UIThread with the toolstrip buttons.
        Try
            Update43InfoLED(_view.ui43Button, _view.uiInfoButton1, _view.uiInfoLED1)
            Update43BlockLED(_view.ui43Button, _view.uiBlockButton1, _view.uiBlockLED1)

            Update43InfoLED(_view.ui143Button, _view.uiInfoButton2, _view.uiInfoLED2)
            Update43BlockLED(_view.ui143Button, _view.uiBlockButton2, _view.uiBlockLED2)

            Update43InfoLED(_view.ui243Button, _view.uiInfoButton3, _view.uiInfoLED3)
            Update43BlockLED(_view.ui243Button, _view.uiBlockButton3, _view.uiBlockLED3)

            Update43InfoLED(_view.ui343Button, _view.uiInfoButton4, _view.uiInfoLED4)
            Update43BlockLED(_view.ui343Button, _view.uiBlockButton4, _view.uiBlockLED4)

            Update43InfoLED(_view.ui443Button, _view.uiInfoButton5, _view.uiInfoLED5)
            Update43BlockLED(_view.ui443Button, _view.uiBlockButton5, _view.uiBlockLED5)
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' If one switch's mode update throws, the remaining switches are skipped for this pass. The
    ''' tooltip rebuild sits outside the Try, so its exceptions still reach the caller.
    ''' </summary>
    Private Sub UpdateModes()
        ' Don't allow an exception to disrupt the application because of timer event shares the UIThread with the toolstrip buttons.
        Try
            Update43ModesAndControlsStates(_setupViewName, "_43Mode", _view.ui43Button)
            Update43ModesAndControlsStates(_setupViewName, "_143Mode", _view.ui143Button)
            Update43ModesAndControlsStates(_setupViewName, "_243Mode", _view.ui243Button)
            Update43ModesAndControlsStates(_setupViewName, "_343Mode", _view.ui343Button)
            Update43ModesAndControlsStates(_setupViewName, "_443Mode", _view.ui443Button)
        Catch ex As Exception
            Log.Error(ex)
        End Try
        Update43ButtonToolTips()
    End Sub
#End Region

End Class
