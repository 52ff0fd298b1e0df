' Drives four status lamps from real-time settings and shows the oil pressure with the regional
' decimal separator. The two name arrays are paired by index, so each lamp control reads the
' setting at the same position. Every ControlsUpdated event checks two timestamps. When the slow
' interval (over 1000 ms) or the fast one (over 250 ms) has passed, all lamps are refreshed with
' that blink state as the trigger. Only lamps in the matching blink state toggle, while steady
' lamps are set on or off.
Option Strict On

Public Class MeterEcuDataController
  Inherits AppMeterController

#Region "Member Variables"

  Private _activeCC As Integer = 0
  Private _ledControls() As String
  Private _ledSettings() As String
  Private _lastSlowBlinkTime As Date = Date.Now
  Private _lastFastBlinkTime As Date = Date.Now

#End Region

#Region "Constants"

  Public Enum LedStates
    Off = 0
    [On] = 1
    BlinkSlow = 2
    BlinkFast = 3
  End Enum

#End Region

#Region "Constructors"

  Public Sub New()

    ' Must match the length of _ledSettings, because UpdateLeds walks both arrays with one index
    ' bounded by this one.
    ReDim _ledControls(3)
    _ledControls(0) = "EcuLmpStatusProtect"
    _ledControls(1) = "EcuLmpStatusWarning"
    _ledControls(2) = "EcuLmpStatusStop"
    _ledControls(3) = "EcuLmpStatusMalfunction"

    ReDim _ledSettings(3)
    _ledSettings(0) = "modbusECUMetering2Group.j1939ecuProtectLampStatusData"
    _ledSettings(1) = "modbusECUMetering2Group.j1939ecuWarningLampStatusData"
    _ledSettings(2) = "modbusECUMetering2Group.j1939ecuRedStopLampStatusData"
    _ledSettings(3) = "modbusECUMetering2Group.j1939ecuMalfunctionStatusData"

  End Sub

#End Region

#Region "Methods"

  Private Sub UpdateLeds(blinkTrigger As LedStates)
    For i As Integer = 0 To _ledControls.Length - 1
      UpdateLed(_ledControls(i), _ledSettings(i), blinkTrigger)
    Next i
  End Sub

  Private Sub UpdateLed(controlName As String, settingName As String, blinkTrigger As LedStates)
    Dim led = CType(View.ControlTable(controlName), CustomControls.BaslerLEDAndLabel)
    ' A value outside 0 to 3 matches no case below and leaves the lamp unchanged.
    Dim val As LedStates = CType(CInt(App.GetRTSettingValue(settingName)), LedStates)

    Select Case val
      Case LedStates.Off
        led.SetLEDState(CInt(CustomControls.BaslerLEDAndLabel.LEDStateEnum.Off), True)
      Case LedStates.On
        led.SetLEDState(CInt(CustomControls.BaslerLEDAndLabel.LEDStateEnum.Green), True)
      Case LedStates.BlinkSlow, LedStates.BlinkFast
        If val = blinkTrigger Then
          ' Toggles between 0 and 1. LEDState 0 converts to False, Not makes it True, and it is
          ' written back as 1; any nonzero state is written back as 0.
          led.SetLEDState(Convert.ToInt32(Not Convert.ToBoolean(led.LEDState)), True)
        End If
    End Select

  End Sub

#End Region

#Region "Event Handlers"

  Private Sub MeterEcuDataController_ControlsUpdated() Handles MyBase.ControlsUpdated
    If Date.Now.Subtract(_lastSlowBlinkTime).TotalMilliseconds > 1000 Then
      _lastSlowBlinkTime = Date.Now
      UpdateLeds(LedStates.BlinkSlow)
    End If

    If Date.Now.Subtract(_lastFastBlinkTime).TotalMilliseconds > 250 Then
      _lastFastBlinkTime = Date.Now
      UpdateLeds(LedStates.BlinkFast)
    End If

    Dim meterValue = CType(View.ControlTable("EcuDataOilPres"), CustomControls.BaslerMeterValue)
    Dim decSep = Utilities.FormatUtils.GetRegionalDecimalSeparator()
    If decSep <> "." Then
      meterValue.Value = meterValue.Value.Replace(".", decSep)
    End If

  End Sub

#End Region

End Class
