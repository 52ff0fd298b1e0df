' Animates the four J1939 ECU lamp LEDs and localizes the oil pressure reading. Each controls
' update checks two timers, of 1000 ms and 250 ms. When a timer expires, the lamps are refreshed
' with that blink rate as the trigger. Each lamp reads its real-time setting and is set on or off,
' or toggled if it blinks at the triggering rate. Lamps are handled only when the active CC value
' is 12 or more.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Public Class MeterEcuDataController
    Inherits AppMeterController

#Region " Class Data "
    Private _activeCC As Integer = 0
    ''' <summary>
    ''' _ledControls and _ledSettings are parallel arrays: the same index pairs an LED control with
    ''' its lamp status setting, so both must keep the same order and length.
    ''' </summary>
    Private _ledControls() As String = {"EcuLmpStatusProtect", "EcuLmpStatusWarning", "EcuLmpStatusStop", _
        "EcuLmpStatusMalfunction"}
    Private _ledSettings() As String = {"modbusECUMetering2Group.j1939ecuProtectLampStatusData", _
        "modbusECUMetering2Group.j1939ecuWarningLampStatusData", "modbusECUMetering2Group.j1939ecuRedStopLampStatusData", _
        "modbusECUMetering2Group.j1939ecuMalfunctionStatusData"}
    Public Enum LedStates
        Off = 0
        [On] = 1
        BlinkSlow = 2
        BlinkFast = 3
    End Enum
    Private _lastSlowBlinkTime As Date = Date.Now
    Private _lastFastBlinkTime As Date = Date.Now
#End Region

#Region " Constructor "
    Public Sub New()
        MyBase.New()

    End Sub
#End Region

#Region " Private Methods "
    Private Sub UpdateLeds(ByVal blinkTrigger As LedStates)
        ' _activeCC starts at 0, so DisableUpdates is first set on the first update with a nonzero
        ' CC value, and afterwards only when the value changes.
        If App.ActiveCCData.CCValue <> _activeCC Then
            ' this is the active CC, so update it if it is different from last time
            For Each ctl As String In _ledControls
                ' At 12 or above, automatic updates are turned off so that UpdateLed alone sets
                ' these LEDs.
                CType(View.ControlTable(ctl), BaslerLEDAndLabel).DisableUpdates = App.ActiveCCData.CCValue >= 12
            Next
            _activeCC = App.ActiveCCData.CCValue
        End If
        If _activeCC >= 12 Then
            ' the system has a 12 input ECM, so it should be able to communicate the values for these leds
            For index As Integer = 0 To _ledControls.Length - 1
                UpdateLed(_ledControls(index), _ledSettings(index), blinkTrigger)
            Next
        End If
    End Sub

    Private Sub UpdateLed(ByVal controlName As String,
                          ByVal settingName As String,
                          ByVal blinkTrigger As LedStates)
        Dim bled As BaslerLEDAndLabel
        Dim ledState As LedStates
        bled = CType(View.ControlTable(controlName), BaslerLEDAndLabel)
        ' A value outside 0 to 3 matches no case and leaves the LED unchanged.
        ledState = CType(CInt(App.GetRTSettingValue(settingName)), LedStates)
        Select Case ledState
            Case LedStates.Off
                bled.SetLEDState(0, True)
            Case LedStates.On
                bled.SetLEDState(1, True)
            Case LedStates.BlinkSlow, LedStates.BlinkFast
                If ledState = blinkTrigger Then
                    ' Toggles the LED: state 0 becomes 1, and any nonzero state becomes 0.
                    bled.SetLEDState(Convert.ToInt32(Not Convert.ToBoolean(bled.LEDState)), True)
                End If
        End Select
    End Sub
#End Region

#Region " Form Control Event Handlers "
    Private Sub MeterEcuDataController_ControlsUpdated() Handles MyBase.ControlsUpdated

        'see if we should blink
        If Date.Now.Subtract(_lastSlowBlinkTime).TotalMilliseconds > 1000 Then
            _lastSlowBlinkTime = Date.Now
            UpdateLeds(LedStates.BlinkSlow)
        End If
        ' The two checks are independent. When both expire in the same update, UpdateLeds runs
        ' twice, and each pass toggles only the lamps that match its trigger.
        If Date.Now.Subtract(_lastFastBlinkTime).TotalMilliseconds > 250 Then
            _lastFastBlinkTime = Date.Now
            UpdateLeds(LedStates.BlinkFast)
        End If

        Dim oilPressure As BaslerMeterValue
        Dim separator As String
        oilPressure = CType(View.ControlTable("EcuDataOilPres"), BaslerMeterValue)
        separator = FormatUtils.GetRegionalDecimalSeparator()
        ' Swaps the period for the regional separator, so 3.5 becomes 3,5 under a comma locale.
        If separator <> "." Then
            oilPressure.Value = oilPressure.Value.Replace(".", separator)
        End If

    End Sub
#End Region

End Class
