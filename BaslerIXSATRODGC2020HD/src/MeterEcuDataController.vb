''' <summary>
''' Drives four ECU lamp LEDs itself instead of using the base LED logic. It registers the keys of
''' the J1939 lamp-status settings and returns without acting from both base LED hooks. On each
''' ControlsUpdated event it compares two timestamps: if more than 1000 ms have passed it runs a
''' slow-blink pass, and if more than 250 ms have passed it runs a fast-blink pass. Each pass writes
''' the steady Off/On states again and toggles only the LEDs whose blink rate matches that pass.
''' </summary>
Public Class MeterEcuDataController
    Inherits AppMeterController

    ''' <summary>
    ''' These two arrays are parallel. UpdateLeds pairs them by index, so both must keep the same
    ''' length and order.
    ''' </summary>
    Private _ledControls As String() = {"EcuLmpStatusProtect", "EcuLmpStatusWarning", "EcuLmpStatusStop", "EcuLmpStatusMalfunction"}
    Private _ledSettings As String() = {"EcuMetering.j1939ecuProtectLampStatusData", "EcuMetering.j1939ecuWarningLampStatusData", "EcuMetering.j1939ecuRedStopLampStatusData", "EcuMetering.j1939ecuMalfunctionStatusData"}
    ''' <summary>
    ''' Both timestamps start when the controller is constructed, so the first toggle of each blink
    ''' rate happens only after its interval has passed.
    ''' </summary>
    Private _lastSlowBlinkTime As Date = Date.Now()
    Private _lastFastBlinkTime As Date = Date.Now

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.TieBreaker, , dataType)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As MainLibrary.RegisteredMeteringController.MeterKeys)
        ' App.GetSettingKey turns each setting name into its metering key. These keys are added
        ' before the base class registers its own keys.
        Array.ForEach(Of String)(_ledSettings, Sub(setting) keys.Add(App.GetSettingKey(setting)))
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Protected Overrides Function SetBitmappedLEDState(ByVal led As CustomControls.BaslerLEDAndLabel, ByVal workObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem) As Boolean
        ' Returning False here, together with the empty SetLEDState below, leaves these LEDs to
        ' UpdateLed alone.
        Return False
    End Function

    Protected Overrides Sub SetLEDState(ByVal led As CustomControls.BaslerLEDAndLabel, ByVal workObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem)
        'do nothing
    End Sub

    Private Sub UpdateLeds(ByVal blinkTrigger As LedStates)
        For x As Integer = 0 To _ledControls.Length - 1
            UpdateLed(_ledControls(x), _ledSettings(x), blinkTrigger)
        Next
    End Sub

    Private Sub UpdateLed(ByVal controlName As String, ByVal settingName As String, ByVal blinkTrigger As LedStates)
        Dim led As CustomControls.BaslerLEDAndLabel = View.ControlTable(controlName)
        ' The raw setting value is cast directly to LedStates. A value outside 0 to 3 matches no
        ' case and leaves the LED as it was.
        Dim state As LedStates = CType(App.GetRTSettingValue(settingName), LedStates)

        Select Case state
            Case LedStates.Off
                led.SetLEDState(0, True)
            Case LedStates.On
                led.SetLEDState(1, True)
            Case LedStates.BlinkSlow, LedStates.BlinkFast
                ' An LED set to BlinkFast toggles only on a fast pass, and an LED set to BlinkSlow
                ' only on a slow pass. The other pass leaves it unchanged.
                If state = blinkTrigger Then
                    ' The current state is inverted through Boolean: 0 becomes False, then True,
                    ' then 1; and 1 becomes 0.
                    led.SetLEDState(Convert.ToInt32(Not Convert.ToBoolean(led.LEDState)), True)
                End If
        End Select
    End Sub

    Private Sub MeterEcuDataController_ControlsUpdated() Handles Me.ControlsUpdated
        ' Both checks can pass in the same update. In that case UpdateLeds runs twice, and the Off
        ' and On LEDs are written twice.
        If Date.Now.Subtract(_lastSlowBlinkTime).TotalMilliseconds > 1000 Then
            _lastSlowBlinkTime = Date.Now
            UpdateLeds(LedStates.BlinkSlow)
        End If
        If Date.Now.Subtract(_lastFastBlinkTime).TotalMilliseconds > 250 Then
            _lastFastBlinkTime = Date.Now
            UpdateLeds(LedStates.BlinkFast)
        End If
    End Sub

    Public Enum LedStates
        Off = 0
        [On]
        BlinkSlow
        BlinkFast
    End Enum
End Class
