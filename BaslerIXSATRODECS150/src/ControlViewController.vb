Imports System.Collections.Generic
Imports Basler.IXSATRO
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms

''' <summary>
''' Control screen controller. Its lamps follow polled binary points, the Stop button confirms that
''' auto-tune really stopped, and the return button re-sends the setpoint of the active mode.
''' </summary>
Public Class ControlViewController
  Inherits AppMeterController

  Private WithEvents _view As ControlView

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
    ' _view must be set first because InitLeds reads it. The lamp points are assigned before
    ' MyBase.Initialize, so the lamps already carry their indexes when the base setup runs.
    _view = DirectCast(View, ControlView)
    InitLeds()

    MyBase.Initialize(app, viewNameSuffix, viewText)

    ' ControlTable is looked up by control name, so these strings must match the names of the
    ' controls in ControlView.
    With DirectCast(_view, BaseView)
      .ControlTable("uiAVRSetpoint").Controls("uiValue").ForeColor = Drawing.Color.Yellow
      .ControlTable("uiFCRSetpoint").Controls("uiValue").ForeColor = Drawing.Color.Yellow
      .ControlTable("uiVARSetpoint").Controls("uiValue").ForeColor = Drawing.Color.Yellow
      .ControlTable("uiPFSetpoint").Controls("uiValue").ForeColor = Drawing.Color.Yellow
      .ControlTable("uiStepSize").Controls("uiValue").ForeColor = Drawing.Color.Yellow

      .ControlTable("uiAVRFCRGroup").Text = MLString.ml_string(128, "AVR/Manual Mode")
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
      ' Stop shares its point with Start, and AVR shares its point with Manual. These two
      ' therefore light when the point reads 0, while their partners light when it reads 1.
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

    ' Hidden controls return HandledOnController so their enabled state is left alone.
    If ctl.Visible Then
      Select Case ctl.Name
        ' The return button is enabled only in live mode and disabled otherwise, whatever the base
        ' rules would say.
        Case NameOf(_view.uiReturnBtn)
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
    ' Offline the same rule holds: hidden controls are skipped before the base decides.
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
    ' These points are polled in addition to the base list. The VAR and PF active points are read
    ' again when the return button is clicked.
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
    ' The Stop button is handled entirely here and never reaches MyBase.ControlClick. Every other
    ' control goes to the base handler.
    If sender Is _view.uiStopBtn Then
      'Check to make sure Auto Tune was stopped on the device
      Dim tempSetlist As New ArrayList
      ' This is the key of the auto-tune self-tune mode setting. The device returns it as text, so
      ' it is compared with InitializeParameters (0) in its decimal string form.
      tempSetlist.Add("432100112")
      Dim setting As String = App.ReadDataFromDevice(tempSetlist, String.Empty)(0).Value

      ' If the first read already shows InitializeParameters (0), nothing is written.
      If setting <> ScreenLibrary.AutoTune_SelfTuneMode.InitializeParameters.ToString("d") Then
        'Handle very, very, very rare case where the setting didn't get set in the device
        Dim tryCount As Integer = 0

        Do While setting <> ScreenLibrary.AutoTune_SelfTuneMode.InitializeParameters.ToString("d")
          ' At most ten write-and-read rounds are made. If the device never clears the mode, that
          ' is 10 writes and 11 reads in all, followed by the error box.
          If tryCount >= 10 Then
            Exit Do
          End If
          tryCount += 1
          SaveAndSendDataToDevice(ScreenLibrary.AutoTune_SelfTuneMode.InitializeParameters.ToString("d"), "432100112", True, True)
          setting = App.ReadDataFromDevice(tempSetlist, String.Empty)(0).Value
        Loop

        'The setting never un-set itself so popup a Message Box so the user is aware that the Auto Tune didn't actually un-set.
        If setting <> ScreenLibrary.AutoTune_SelfTuneMode.InitializeParameters.ToString("d") Then
          MessageBox.Show(MLString.ml_string(7985, "Failed to stop Auto Tuning, Please check equipment."), "Auto Tune Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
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

    ' SetOffVarPfState runs first so the PF lamp is current here. The step size shows no unit only
    ' when both the AVR and PF lamps are lit; in every other case it is percent.
    If _view.uiAvrLed.LEDState <> 0 And _view.uiPfLed.LEDState <> 0 Then
      _view.uiStepSize.Units = String.Empty
    Else
      _view.uiStepSize.Units = "%"
    End If
  End Sub

  ''' <summary>
  ''' With neither VAR nor PF active, MANUAL_AUTO picks between manual and AVR. If VAR and PF both
  ''' read nonzero, VAR wins. Each branch re-sends the stored value under the same key.
  ''' </summary>
  Private Sub SetPtReturnBtnClicked_Handler(sender As Object, e As EventArgs) Handles _view.SetPtReturnBtnClicked
    'Check active mode and what mode to change to. Output the proper command.
    If GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE")) = 0 AndAlso
        GetBpiValue(App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE")) = 0 Then
      ' A nonzero MANUAL_AUTO means manual, matching the AVR lamp lighting only on 0.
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

    ' When the Off lamp is enabled, exactly one of VAR, PF and Off is lit, with VAR taking
    ' precedence over PF. A point reading anything but 1 counts as not set. When the Off lamp is
    ' disabled, all three are dark.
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
      ' TrueOn lights only when the point reads exactly 1, and FalseOn only when it reads exactly
      ' 0. Any other value, or a disabled lamp, leaves it dark.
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
      ' Start and Stop read the same point, as do AVR and Manual; SetLEDState makes each pair show
      ' opposite states.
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
