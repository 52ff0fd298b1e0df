Imports System.Collections.Generic
Imports Basler.IXSATRO
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Control screen controller for ControlViewPU. Its lamps follow polled binary points, Stop
''' verifies that auto-tune was cleared on the device, and the return button re-sends the active
''' mode's setpoint.
''' </summary>
Public Class ControlViewPUController
  Inherits AppMeterController

  Private WithEvents _view As ControlViewPU

  Private Const INT_Constant As Integer = 0

#Region "Enumerations"
  ''' <summary>
  ''' Types of Led Color circumstances. Red is indicated when active, true is on when Green, False is on when Red.
  ''' </summary>
  Public Enum LedType
    TrueOn
    FalseOn
  End Enum
#End Region

  ''' <summary>
  ''' Called to initialize the class when created
  ''' </summary>
  ''' <param name="app"></param>
  ''' <param name="viewNameSuffix"></param>
  ''' <param name="viewText"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
    ' _view is set before InitLeds reads it. The lamp points are assigned ahead of
    ' MyBase.Initialize, so the lamps carry their indexes when the base setup runs.
    _view = DirectCast(View, ControlViewPU)
    InitLeds()

    MyBase.Initialize(app, viewNameSuffix, viewText)

    ' Controls are found by name in ControlTable; these strings must match the control names in
    ' ControlViewPU.
    With DirectCast(_view, BaseView)
      .ControlTable("uiAVRSetpoint").Controls("uiValue").ForeColor = Drawing.Color.Yellow
      .ControlTable("uiFCRSetpoint").Controls("uiValue").ForeColor = Drawing.Color.Yellow
      .ControlTable("uiVARSetpoint").Controls("uiValue").ForeColor = Drawing.Color.Yellow
      .ControlTable("uiPFSetpoint").Controls("uiValue").ForeColor = Drawing.Color.Yellow
      .ControlTable("uiStepSize").Controls("uiValue").ForeColor = Drawing.Color.Yellow

    End With


  End Sub

  ''' <summary>
  ''' Turn a specific LED on
  ''' </summary>
  ''' <param name="led">Specific LED to adjust</param>
  ''' <param name="workObject">Screen item to adjust</param>
  ''' <remarks></remarks>
  Protected Overloads Overrides Sub SetLEDState(ByVal led As BaslerLEDAndLabel, ByVal workObject As ScreenObjectCollection.ScreenObjectItem)
    'set LED state depending on setting bit value

    If led Is _view.uiStopLed OrElse led Is _view.uiAvrLed Then
      ' Stop and AVR share points with Start and Manual. They light on a 0 reading so that each
      ' pair shows opposite states.
      SetLedStateLocal(led, LedType.FalseOn)
    ElseIf Not led Is _view.uiOffLed Then
      SetLedStateLocal(led, LedType.TrueOn)
    End If

  End Sub

  ''' <summary>
  ''' Because of the way DECS will be changing setpoints between AVR and FCR mode
  ''' we will have to perform special watching to update screen
  ''' </summary>
  ''' <returns>false = see .DeviceObject(IXSATRODefinitions.DEVICE_OBJECT_PLACEHOLDER_SETTING).DeviceCode</returns>
  ''' <remarks></remarks>
  Overrides Function UseListsForMatchedSettings() As Boolean
    Return False
  End Function

  ''' <summary>
  ''' Perform checks to determine the type of control in order to handle control disabling correctly
  ''' </summary>
  ''' <param name="ctl">Control to check</param>
  ''' <returns>How control should be enabled or disabled</returns>
  ''' <remarks></remarks>
  Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As ControlStateEnum
    Dim retVal As ControlStateEnum

    ' Hidden controls get HandledOnController so their state is not changed.
    If ctl.Visible Then
      Select Case ctl.Name
        Case NameOf(_view.uiReturnBtn)
          ' The return button is enabled only in live mode; offline it is disabled.
          If App.IsLiveMode Then
            retVal = ControlStateEnum.Enabled
          Else
            retVal = ControlStateEnum.Disable
          End If
        Case Else
          retVal = MyBase.GetControlState(ctl)
      End Select
    Else
      retVal = ControlStateEnum.HandledOnController
    End If

    Return retVal
  End Function

  Protected Overrides Function GetOfflineControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
    ' Offline, hidden controls are skipped before the base rule applies.
    If ctl.Visible Then
      Return MyBase.GetOfflineControlState(ctl)
    Else
      Return ControlStateEnum.HandledOnController
    End If
  End Function

  ''' <summary>
  ''' Registers binary points to read.
  ''' </summary>
  ''' <param name="binaryPoints">the list of binary points registered for polling. If you add binary points to this list during execution they will be added to the poll list.</param>
  ''' <remarks></remarks>
  Public Overrides Sub RegisterAdditionalBinaryPoints(ByVal binaryPoints As IList(Of Integer))
    ' These points join the base poll list. The return button handler reads the VAR and PF active
    ' points.
    binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_AUTO_MODE_ENABLE"))
    binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_MANUAL_MODE_ENABLE"))
    binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_FCR_CONTROLLER_ACTIVE"))
    binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE"))
    binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE"))
    ' The lights' own points (InitLeds), so the unit answers their states too.
    For Each led As BaslerLEDAndLabel In View.ControlTable.Items.OfType(Of BaslerLEDAndLabel)()
      binaryPoints.Add(led.Bit)
    Next

    MyBase.RegisterAdditionalBinaryPoints(binaryPoints)
  End Sub

  Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Stop is handled here alone and does not reach MyBase.ControlClick. All other controls go to
    ' the base.
    If sender Is _view.uiStopBtn Then
      'Check to make sure Auto Tune was stopped on the device
      Dim tempSetlist As New ArrayList
      ' This is the self-tune mode setting key. Its value comes back as text, so InitializeParameters (0) is
      ' compared in decimal string form.
      tempSetlist.Add("432100112")
      Dim setting As String = App.ReadDataFromDevice(tempSetlist, String.Empty)(0).Value

      ' When the first read already shows InitializeParameters (0), no write is made.
      If setting <> ScreenLibrary.AutoTune_SelfTuneMode.InitializeParameters.ToString("d") Then
        'Handle very, very, very rare case where the setting didn't get set in the device
        Dim tryCount As Integer = 0

        Do While setting <> ScreenLibrary.AutoTune_SelfTuneMode.InitializeParameters.ToString("d")
          ' The loop makes no more than ten write-and-read rounds. A device that never clears the
          ' mode gets 10 writes and 11 reads, then the error box is shown.
          If tryCount >= 10 Then
            Exit Do
          End If
          tryCount += 1
          SaveAndSendDataToDevice(ScreenLibrary.AutoTune_SelfTuneMode.InitializeParameters.ToString("d"), "432100112", True, True)
          setting = App.ReadDataFromDevice(tempSetlist, String.Empty)(0).Value
        Loop

        'The setting never un-set itself so popup a Message Box so the user is aware that the Auto Tune didn't actually un-set.
        If setting <> ScreenLibrary.AutoTune_SelfTuneMode.InitializeParameters.ToString("d") Then
          MessageBox.Show(MLString.ml_string(7985, "Failed to stop Auto Tuning, Please check equipment."), MLString.ml_string(4999, "Auto Tune Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
          Return
        End If
      End If
    Else
      MyBase.ControlClick(sender, e)
    End If
  End Sub


  ''' <summary>
  ''' Perform special handling for view
  ''' </summary>
  ''' <param name="initializedState">If set to <c>true</c>, control is being initialized.</param>
  ''' <remarks></remarks>
  Private Sub ControlViewController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
    'Special overrides for VAR, PF and OFF leds
    SetOffVarPfState()

    ' SetOffVarPfState has just updated the PF lamp. The unit is blank only when both the AVR and
    ' PF lamps are lit, and percent otherwise.
    If _view.uiAvrLed.LEDState <> 0 And _view.uiPfLed.LEDState <> 0 Then
      _view.uiStepSize.Units = String.Empty
    Else
      _view.uiStepSize.Units = "%"
    End If
  End Sub

  ''' <summary>
  ''' VAR takes precedence over PF. When neither is active, MANUAL_AUTO chooses manual or AVR. Each
  ''' branch sends the stored value back under its own key.
  ''' </summary>
  Private Sub SetPtReturnBtnClicked_Handler(sender As Object, e As EventArgs) Handles _view.SetPtReturnBtnClicked
    'Check active mode and what mode to change to. Output the proper command.
    If GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE")) = 0 AndAlso
        GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE")) = 0 Then
      ' Nonzero MANUAL_AUTO is manual, consistent with the AVR lamp lighting on 0.
      If GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_MANUAL_AUTO")) <> 0 Then
        'In manual
        SaveAndSendDataToDevice(App.GetSettingValueByKey("200000000"), "200000000", True, False)
      Else
        'In AVR
        SaveAndSendDataToDevice(App.GetSettingValueByKey("200000008"), "200000008", True, False)
      End If
    ElseIf GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE")) <> 0 Then
      SaveAndSendDataToDevice(App.GetSettingValueByKey("200000016"), "200000016", True, False)
    ElseIf GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE")) <> 0 Then
      SaveAndSendDataToDevice(App.GetSettingValueByKey("200000024"), "200000024", True, False)
    End If
  End Sub

  ''' <summary>
  ''' Turn on the correct Off Var or Pf Led.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub SetOffVarPfState()

    ' With the Off lamp enabled, exactly one of VAR, PF and Off is lit, and VAR beats PF. Only a
    ' reading of exactly 1 counts as set. With it disabled, all three stay dark.
    If _view.uiOffLed.Enabled Then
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
  ''' Handle the Leds being the correct color.
  ''' </summary>
  ''' <param name="led">The Led to enable.</param>
  ''' <param name="type">Enumeration state of the Led, True represents the Led on color being green, led off/false green.</param>
  ''' <remarks></remarks>
  Private Sub SetLedStateLocal(ByVal led As BaslerLEDAndLabel, type As LedType)
    'set LED state depending on setting bit value

    If led.Enabled Then
      ' A TrueOn lamp lights only on exactly 1, and a FalseOn lamp only on exactly 0. Other values
      ' and disabled lamps stay dark.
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
  ''' Assign binary point indexes to Leds.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub InitLeds()
    'Need to assign BPIs to LED's here, otherwise they won't display properly

    With _view
      ' Start and Stop read one point, and AVR and Manual read another; SetLEDState shows each
      ' pair as opposites.
      .uiStartLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_START_STOP")
      .uiStopLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_START_STOP")
      .uiAvrLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_MANUAL_AUTO")
      .uiManualLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_MANUAL_AUTO")
      .uiVARLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE")
      .uiPfLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE")

      .uiPP1Led.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PREPOSITION_1_ACTIVE")
      .uiPP2Led.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PREPOSITION_2_ACTIVE")
      .uiPP3Led.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PREPOSITION_3_ACTIVE")
      .uiAlarmStatusLed.Bit = App.Dac.BinaryPoints.GetBPI("ALARMREPORT_ALARMOUTPUT")
      .uiPSSStatusLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSPSSMETER_DECS_PSS_ACTIVE")
      .uiSetpointLowerLimitLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_SETPOINT_AT_LOWER_LIMIT")
      .uiSetpointUpperLimitLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_SETPOINT_AT_UPPER_LIMIT")
      .uiNullBalanceLed.Bit = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_NULL_BALANCE")

      .uiSwitch1StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH1")
      .uiSwitch2StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH2")
      .uiSwitch3StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH3")
      .uiSwitch4StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH4")
      .uiSwitch5StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH5")
      .uiSwitch6StatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH6")
    End With
  End Sub

End Class
