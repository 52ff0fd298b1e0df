Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Controller for the control metering screen. It drives the regulator mode, preposition, limit,
''' alarm and virtual switch LEDs, stops auto-tuning, and resends the setpoint of the active
''' regulator mode.
''' </summary>
Public Class ControlViewController
  Inherits MainLibrary.BaseMeterController
  Private WithEvents _view As ControlView

  Private Const INT_Constant As Integer = 0

  Public Enum LedType
    TrueOn = 0
    [FalseOn]
  End Enum

#Region "Constructor"
#End Region

#Region "Overloaded Methods"
  Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
    ' _view must be assigned first because InitLeds and the setpoint recoloring below both
    ' dereference it.
    _view = CType(Me.View, ControlView)

    ' set leds AutoGen - their state is based solely on the Bit value and not matching of values
    Me.InitLeds()

    MyBase.Initialize(app, viewNameSuffix, viewText)

    ' Each container name must exist in ControlTable and must hold a child control named
    ' "uiValue".
    Dim localView As BaseView = CType(_view, BaseView)
    localView.ControlTable("uiAVRSetpoint").Controls("uiValue").ForeColor = Color.Yellow
    localView.ControlTable("uiFCRSetpoint").Controls("uiValue").ForeColor = Color.Yellow
    localView.ControlTable("uiFVRSetpoint").Controls("uiValue").ForeColor = Color.Yellow
    localView.ControlTable("uiVARSetpoint").Controls("uiValue").ForeColor = Color.Yellow
    localView.ControlTable("uiPFSetpoint").Controls("uiValue").ForeColor = Color.Yellow
    localView.ControlTable("uiStepSize").Controls("uiValue").ForeColor = Color.Yellow
  End Sub

  ''' <summary>
  ''' STOP and AVR read the same bits as START and MANUAL (see InitLeds), so inverted polarity
  ''' makes each pair show opposite states of one bit. uiOffLed is not set here; SetOffVarPfState
  ''' sets it from the VAR and PF bits.
  ''' </summary>
  Protected Overrides Sub SetLEDState(ByVal led As BaslerLEDAndLabel, ByVal workObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem)
    If led Is _view.uiStopLed OrElse led Is _view.uiAvrLed Then
      ' STOP or AVR led is ON when bit is FALSE
      SetLedStateLocal(led, LedType.FalseOn)
    ElseIf led Is _view.uiOffLed Then
    Else
      SetLedStateLocal(led, LedType.TrueOn)
    End If
  End Sub

  Public Overrides Function UseListsForMatchedSettings() As Boolean
    Return False
  End Function

  ''' <summary>
  ''' The setpoint return button is usable only in live mode. Every other control falls through to
  ''' the base rule.
  ''' </summary>
  Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As MainLibrary.BaseMeterController.ControlStateEnum
    Select Case ctl.Name
      Case "uiReturnBtn"
        If App.IsLiveMode = True Then
          Return ControlStateEnum.EnabledByType
        Else
          Return ControlStateEnum.DisabledAndClear
        End If
    End Select

    Return MyBase.GetControlState(ctl)
  End Function

  Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim i As Integer

    ' The Stop button is handled entirely here and never reaches MyBase.ControlClick. It does
    ' nothing unless auto-tune mode reads as something other than Disabled.
    If sender Is _view.uiStopBtn Then
      'first check to see if we are in Auto Tune mode.
      Dim autoTuneKeys As New ArrayList()
      autoTuneKeys.Add("432100112")

      ' The comparison is on text. ToString("d") gives the enum's number as decimal text, so the
      ' value read from the device must be in that same form to match.
      If App.ReadDataFromDevice(autoTuneKeys, String.Empty)(0).Value <> AutoTune_SelfTuneMode.Disabled.ToString("d") Then
        'kick it out of auto tune.
        'set auto tune to "Disabled"
        'i is the number of tries before passing an error message to the user
        ' b is the bool used to detect if the device has changed its auto tune setting
        ' 10 is chosen as the number of tries because that gives it a good chance
        ' of succeeding before freezing the PC.

        i = 0
        Dim b As Boolean = True

        ' Up to 10 write-then-read-back cycles, ending at the first read that shows Disabled. If
        ' all 10 fail, b is still True.
        Do While i < 10 AndAlso b <> False
          SaveAndSendDataToDevice(AutoTune_SelfTuneMode.Disabled.ToString("d"), "432100112", True, True)

          b = (App.ReadDataFromDevice(autoTuneKeys, String.Empty)(0).Value <> AutoTune_SelfTuneMode.Disabled.ToString("d"))
          i += 1
        Loop

        If b Then   'if Auto Tune isn't disabled then show a message.
          MessageBox.Show("Failed to stop Auto Tuning, Please check equipment.", "Auto Tune Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
          Exit Sub
        End If
      End If
    Else
      MyBase.ControlClick(sender, e)
    End If
  End Sub
#End Region

#Region "Events"
  Private Sub ControlViewController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
    ' This must run before the LEDState reads below so that uiPfLed reflects the current bits.
    SetOffVarPfState()

    'Step size units are blank when both AVR and PF are active, otherwise percent.
    Dim pfActive As Boolean = _view.uiPfLed.LEDState
    ' uiAvrLed lights when the MANUAL_AUTO bit is 0, because SetLEDState inverts it.
    Dim avrActive As Boolean = _view.uiAvrLed.LEDState

    If avrActive And pfActive Then
      _view.uiStepSize.Units = ""
    Else
      _view.uiStepSize.Units = "%"
    End If
  End Sub

  ''' <summary>
  ''' Resends the stored setpoint of the active mode. With PF and VAR both inactive, the
  ''' MANUAL_AUTO and FVR bits choose FCR, FVR or AVR. VAR is tested before PF, so VAR wins if
  ''' both bits are set.
  ''' </summary>
  Private Sub SetPtReturnBtnClicked_Handler(ByVal sender As Object, ByVal e As EventArgs) Handles _view.SetPtReturnBtnClicked
    If GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE")) = 0 AndAlso _
       GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE")) = 0 Then
      If GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_MANUAL_AUTO")) <> 0 Then
        If GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_FVR_CONTROLLER_ACTIVE")) <> 0 Then
          'FVR mode
          SaveAndSendDataToDevice(App.GetSettingValueByKey("200000032"), "200000032", True, False)
        Else
          'AVR mode
          SaveAndSendDataToDevice(App.GetSettingValueByKey("200000000"), "200000000", True, False)
        End If
      Else
        'FCR mode
        SaveAndSendDataToDevice(App.GetSettingValueByKey("200000008"), "200000008", True, False)
      End If
    ElseIf GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE")) <> 0 Then
      'VAR mode
      SaveAndSendDataToDevice(App.GetSettingValueByKey("200000016"), "200000016", True, False)
    ElseIf GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE")) <> 0 Then
      'PF mode
      SaveAndSendDataToDevice(App.GetSettingValueByKey("200000024"), "200000024", True, False)
    End If
  End Sub
#End Region

#Region "Private Methods"
  ''' <summary>
  ''' VAR takes precedence over PF when both bits are 1. A bit counts as set only when it equals
  ''' exactly 1.
  ''' </summary>
  Private Sub SetOffVarPfState()
    'Setting VAR, PF, OFF Leds
    If _view.uiOffLed.Enabled Then
      'Only one of the VAR, PF and OFF Leds is lit at a time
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
      'All three Leds are off
      _view.uiPfLed.LEDState = 0
      _view.uiVARLed.LEDState = 0
      _view.uiOffLed.LEDState = 0
    End If
  End Sub

  ''' <summary>
  ''' A disabled LED is always dark. For an enabled LED, TrueOn with bit 1 lights it and FalseOn
  ''' with bit 0 lights it. Any other bit value leaves it dark under either polarity.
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
  ''' START/STOP and AVR/MANUAL each share one binary point; SetLEDState polarity tells each pair
  ''' apart. This must run after _view is assigned.
  ''' </summary>
  Private Sub InitLeds()
    'START Input LED
    _view.uiStartLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_START_STOP")

    'STOP Input LED
    _view.uiStopLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_START_STOP")

    'AVR Bit LED
    _view.uiAvrLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_MANUAL_AUTO")

    'MANUAL bit LED
    _view.uiManualLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_MANUAL_AUTO")

    'FCR Bit LED
    _view.uiFcrLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_FCR_CONTROLLER_ACTIVE")

    'FVR Bit LED
    _view.uiFvrLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_FVR_CONTROLLER_ACTIVE")

    'VAR Bit LED
    _view.uiVARLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE")

    'PF Bit LED
    _view.uiPfLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE")

    'Preposition 1 led
    _view.uiPP1Led.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PREPOSITION_1_ACTIVE")

    'Preposition 2 led
    _view.uiPP2Led.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PREPOSITION_2_ACTIVE")

    'Preposition 3 led
    _view.uiPP3Led.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PREPOSITION_3_ACTIVE")

    'Protection ALARM Status LED
    _view.uiAlarmStatusLed.Bit = App.Dac.BinaryPoints.GetBPI("ALARMREPORT_ALARMOUTPUT")

    'PSS STATUS LED
    _view.uiPSSStatusLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSPSSMETER_DECS_PSS_ACTIVE")

    'Setpoint @ lower Limit LED
    _view.uiSetpointLowerLimitLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_SETPOINT_AT_LOWER_LIMIT")

    'Setpoint @ upper Limit LED
    _view.uiSetpointUpperLimitLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_SETPOINT_AT_UPPER_LIMIT")

    'Null Balance state LED
    _view.uiNullBalanceLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_NULL_BALANCE")

    'SWITCH 1 led
    _view.uiSwitch1StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH1")

    'SWITCH 2 led
    _view.uiSwitch2StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH2")

    'SWITCH 3 led
    _view.uiSwitch3StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH3")

    'SWITCH 4 led
    _view.uiSwitch4StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH4")

    'SWITCH 5 led
    _view.uiSwitch5StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH5")

    'SWITCH 6 led
    _view.uiSwitch6StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH6")
  End Sub
#End Region
End Class
