Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Control panel screen. It binds the status LEDs to binary points, inverts the Stop and AVR LEDs,
''' stops auto-tuning on Stop, and resends the active setpoint on Return.
''' </summary>
Public Class ControlViewPUController
	Inherits BaseMeterController

#Region "Constants"

    Const INT_Constant = 0
#End Region

#Region "View Screen Elements Declaration"
    Private WithEvents _view As ControlViewPU
#End Region

#Region "Methods"


    ''' <summary>
    ''' Calls base, then hooks the event handler for button clicks and initializes the LEDs
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="viewNameSuffix"></param>
    ''' <param name="viewText"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, _
            ByVal viewText As String)
        ' _view must be set before InitLeds, because InitLeds assigns a Bit to each LED on it.
        _view = DirectCast(View, ControlViewPU)
        InitLeds()


        ' This runs after InitLeds, so every LED already carries its bit when the base class sets
        ' up the view.
        MyBase.Initialize(app, viewNameSuffix, viewText)


        ' Setpoint and step size values are drawn in yellow. Each of these controls is expected to
        ' hold a child named uiValue.
        With _view
            .ControlTable.Item("uiAVRSetpoint").Controls.Item("uiValue").ForeColor = Color.Yellow
            .ControlTable.Item("uiFCRSetpoint").Controls.Item("uiValue").ForeColor = Color.Yellow
            .ControlTable.Item("uiFVRSetpoint").Controls.Item("uiValue").ForeColor = Color.Yellow
            .ControlTable.Item("uiVARSetpoint").Controls.Item("uiValue").ForeColor = Color.Yellow
            .ControlTable.Item("uiPFSetpoint").Controls.Item("uiValue").ForeColor = Color.Yellow
            .ControlTable.Item("uiStepSize").Controls.Item("uiValue").ForeColor = Color.Yellow
        End With

    End Sub

    ''' <summary>
    ''' Overrides base setting to include start and stop Leds that work backwards from the rest
    ''' </summary>
    ''' <param name="led"></param>
    ''' <param name="workObject"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub SetLEDState(ByVal led As BaslerLEDAndLabel, ByVal workObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem)
        ' Stop shares the START_STOP bit with Start, and AVR shares MANUAL_AUTO with Manual. Stop
        ' and AVR therefore light when the bit is 0, so each pair shows opposite states. Off is
        ' skipped because SetOffVarPfState drives it.
        If ReferenceEquals(led, _view.uiStopLed) OrElse ReferenceEquals(led, _view.uiAvrLed) Then
            SetLedStateLocal(led, LedType.FalseOn)
        ElseIf Not (ReferenceEquals(led, _view.uiOffLed)) Then
            SetLedStateLocal(led, LedType.TrueOn)
        End If
    End Sub

    ''' <summary>
    ''' Used to turn off real time updates, processing is done by
    ''' the controller
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
	Public Overrides Function UseListsForMatchedSettings() As Boolean
		Return False
	End Function

	''' <summary>
	''' Set the Enabled state of the return button based on
	''' whether the device is connected.
	''' </summary>
	''' <param name="ctl">The control to get the state for</param>
	''' <returns>The state of the control as defined by a value in ControlStateEnum</returns>
	''' <remarks></remarks>
    Protected Overrides Function GetControlState(ByVal ctl As Control) As ControlStateEnum
        Select Case ctl.Name
            Case "uiReturnBtn"
                ' Return resends a stored setpoint to the device, so it is enabled only in live
                ' mode.
                If App.IsLiveMode Then
                    Return ControlStateEnum.Connected
                Else
                    Return ControlStateEnum.Disconnected
                End If
            Case Else
                Return MyBase.GetControlState(ctl)
        End Select
    End Function
    ''' <summary>
    ''' Overwrites previous command so that Start and Stop are done backwards from other metering screens
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim settingsKeyIDs As ArrayList
        If sender Is _view.uiStopBtn Then
			settingsKeyIDs = New ArrayList()
			settingsKeyIDs.Add("432100112") 'AutoTune_Mode
			' Stop does nothing unless AutoTune_Mode (key 432100112) reads other than Off. Off is
			' compared as its numeric string from ToString("d").
			If App.ReadDataFromDevice(settingsKeyIDs, String.Empty)(0).Value <> AutoTune_SelfTuneMode.Off.ToString("d") Then
				Dim retries As Integer = 0
				Dim stillTuning As Boolean = True
				' Up to 10 attempts are made. Each one writes Off and reads the mode back, and the
				' loop ends as soon as the device reports Off.
				Do While (retries < 10) AndAlso (stillTuning = True)
					'Send a 0 pick list value to stop tuning.
					SaveAndSendDataToDevice(AutoTune_SelfTuneMode.Off.ToString("d"), "432100112", True, True)
					stillTuning = (App.ReadDataFromDevice(settingsKeyIDs, String.Empty)(0).Value <> AutoTune_SelfTuneMode.Off.ToString("d"))
					retries += 1
				Loop
				' If all 10 read-backs still show tuning, the user gets a message box. No
				' exception is raised.
				If stillTuning Then
					Windows.Forms.MessageBox.Show("Failed to stop Auto Tuning, Please check equipment.", "Auto Tune Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End If
			End If
        Else
            ' Every button other than Stop keeps the base behaviour, including Start.
            Call MyBase.ControlClick(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' When the controls update event fires off,  set the correct state of FVR, VAR, and PF
    ''' </summary>
    ''' <param name="initializedState"></param>
    ''' <remarks></remarks>
    Private Sub ControlViewController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        ' The VAR, PF and Off LEDs are settled first because the step size units below read
        ' uiPfLed.
        SetOffVarPfState()
        Dim bl_IsPFLedActive As Boolean = (_view.uiPfLed.LEDState <> 0)
        ' Step size has no unit only when both the AVR and PF LEDs are lit. Every other
        ' combination shows %.
        If (_view.uiAvrLed.LEDState <> 0) And (bl_IsPFLedActive) Then
            _view.uiStepSize.Units = ""
        Else
            _view.uiStepSize.Units = "%"
        End If
    End Sub

    ''' <summary>
    ''' Reset the Control Mode back to FCR/FVR after setting the PF/VAR Setpoint to formerly active value.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SetPtReturnBtnClicked_Handler(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.SetPtReturnBtnClicked
        ' Exactly one stored setting is resent, chosen from the active mode. VAR takes precedence
        ' over PF. With neither active, the MANUAL_AUTO and FVR bits pick among the other three
        ' keys.
        If _
                GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE")) = 0 AndAlso _
                GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE")) = 0 Then
            ' If VAR and PF not active.
            If GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_MANUAL_AUTO")) <> 0 Then
                ' With MANUAL_AUTO nonzero, an active FVR picks key 200000032 over 200000000. With
                ' MANUAL_AUTO zero, 200000008 is sent.
                If GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_FVR_CONTROLLER_ACTIVE")) <> 0 Then
                    SaveAndSendDataToDevice(App.GetSettingValueByKey("200000032"), "200000032", True, False)
                Else
                    SaveAndSendDataToDevice(App.GetSettingValueByKey("200000000"), "200000000", True, False)
                End If
            Else
                SaveAndSendDataToDevice(App.GetSettingValueByKey("200000008"), "200000008", True, False)
            End If
        Else
            ' If VAR or PF active.
            If GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE")) <> 0 Then
                SaveAndSendDataToDevice(App.GetSettingValueByKey("200000016"), "200000016", True, False)
            Else
                If GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE")) <> 0 Then
                    SaveAndSendDataToDevice(App.GetSettingValueByKey("200000024"), "200000024", True, False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This sub can set the Off Led state correctly based on the Additional BPI.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetOffVarPfState()
        ' The enabled state of the Off LED serves as the connection test. When it is disabled, all
        ' three LEDs go dark.
        If (_view.uiOffLed.Enabled) Then    ' Meaning the Device is Connected
            ' VAR wins when both bits are 1. Off lights only when neither bit is exactly 1, so at
            ' most one of the three LEDs is lit.
            If GetBpiValue(_view.uiVARLed.Bit) = 1 Then
                _view.uiVARLed.LEDState = 1
                _view.uiPfLed.LEDState = 0
                _view.uiOffLed.LEDState = 0
            ElseIf GetBpiValue(_view.uiPfLed.Bit) = 1 Then
                _view.uiPfLed.LEDState = 1
                _view.uiVARLed.LEDState = 0
                _view.uiOffLed.LEDState = 0
            Else
                _view.uiOffLed.LEDState = 1
                _view.uiVARLed.LEDState = 0
                _view.uiPfLed.LEDState = 0
            End If
        Else
            _view.uiPfLed.LEDState = 0
            _view.uiVARLed.LEDState = 0
            _view.uiOffLed.LEDState = 0
        End If
    End Sub

    ''' <summary>
    ''' TrueOn lights the LED when its bit is 1, and FalseOn when its bit is 0. Any other bit value,
    ''' or a disabled LED, leaves it dark.
    ''' </summary>
    Private Sub SetLedStateLocal(ByVal led As BaslerLEDAndLabel, ByVal type As LedType)
        If led.Enabled Then
            If GetBpiValue(led.Bit) = 1 And type = LedType.TrueOn Then
                led.LEDState = 1
            ElseIf GetBpiValue(led.Bit) = 0 And type = LedType.FalseOn Then
                led.LEDState = 1
            Else
                led.LEDState = 0
            End If
        Else
            led.LEDState = 0
        End If
    End Sub


    ''' <summary>
    ''' Inits the BPIs for the Leds.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitLeds()
        ' Start and Stop read the same bit, as do AVR and Manual. SetLEDState inverts Stop and
        ' AVR, so each pair always shows opposite states.
        _view.uiStartLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_START_STOP")
        _view.uiStopLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_START_STOP")
        _view.uiAvrLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_MANUAL_AUTO")
        _view.uiManualLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_MANUAL_AUTO")
        _view.uiFcrLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_FCR_CONTROLLER_ACTIVE")
        _view.uiFvrLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_FVR_CONTROLLER_ACTIVE")
        _view.uiVARLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE")
        _view.uiPfLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE")
        _view.uiPP1Led.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PREPOSITION_1_ACTIVE")
        _view.uiPP2Led.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PREPOSITION_2_ACTIVE")
        _view.uiPP3Led.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PREPOSITION_3_ACTIVE")
        _view.uiAlarmStatusLed.Bit = App.Dac.BinaryPoints.GetBPI("ALARMREPORT_ALARMOUTPUT")
        _view.uiPSSStatusLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSPSSMETER_DECS_PSS_ACTIVE")
        _view.uiSetpointLowerLimitLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_SETPOINT_AT_LOWER_LIMIT")
        _view.uiSetpointUpperLimitLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_SETPOINT_AT_UPPER_LIMIT")
        _view.uiNullBalanceLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_NULL_BALANCE")
        _view.uiSwitch1StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH1")
        _view.uiSwitch2StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH2")
        _view.uiSwitch3StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH3")
        _view.uiSwitch4StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH4")
        _view.uiSwitch5StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH5")
        _view.uiSwitch6StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH6")
    End Sub

#End Region

#Region "Public Enums"
    ''' <summary>
    ''' Chooses which bit value lights an LED in SetLedStateLocal.
    ''' </summary>
    Public Enum LedType
        TrueOn = 0
        FalseOn = 1
    End Enum
#End Region

End Class
