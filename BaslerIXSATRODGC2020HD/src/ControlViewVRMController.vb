Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities

''' <summary>
''' Controller for the voltage regulator screen. The Stop button forces self-tuning off with
''' read-back retries, and LEDs are drawn from one all-bits snapshot taken per update pass.
''' </summary>
Public Class ControlViewVRMController
    Inherits AppMeterController

    Private WithEvents _view As ControlViewVRM
    Private _cachedBinaryPoints As Byte()

    #Region "BaseMeterController overrides"
    ''' <summary>
    ''' Action to take in response to control events.
    ''' </summary>
    ''' <param name="sender">Object sender.</param>
    ''' <param name="e">Default Me (header) Click event.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub ControlClick(sender As Object, e As EventArgs)
        If sender Is _view.uiStopBtn Then
            Log.Verbose("Stop clicked")
            'PROJ.STOP command
            Dim selfTuneModeCheck As New ArrayList
            ' The list holds only this one key, so index 0 of each read result below is its
            ' value.
            selfTuneModeCheck.Add("432100112")

            Dim retries = 0
            Const maxRetries = 10
            'CHECK and don't Repeat if SelfTuneMode is OFF already 
            'First check if sending a 0 (Everthing Off) did anything
            If App.ReadDataFromDevice(selfTuneModeCheck, String.Empty)(0).Value <> AutoTune_SelfTuneMode.Over_Off.ToString("d") Then
                ' Starts True so at least one write happens. Each pass writes Over_Off and
                ' then reads it back. The loop stops at the first matching read-back or after
                ' 10 writes, with no delay between attempts.
                Dim isCmdFailed = True
                While retries < maxRetries AndAlso isCmdFailed
                    SaveAndSendDataToDevice(AutoTune_SelfTuneMode.Over_Off.ToString("d"), "432100112", True, True)
                    isCmdFailed = (App.ReadDataFromDevice(selfTuneModeCheck, String.Empty)(0).Value <> AutoTune_SelfTuneMode.Over_Off.ToString("d"))
                    retries += 1
                End While

                ' Shown only when all 10 writes left the mode different from Over_Off. If the
                ' mode already read Over_Off, nothing is written and nothing is shown.
                If isCmdFailed Then
                    MessageBox.Show(MLString.ml_string(17743, "Failed to stop Auto Tuning, Please check equipment."), MLString.ml_string(17744, "Auto Tune Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        ElseIf sender Is _view.uiStartBtn Then
            ' Start only logs; no command is sent to the device.
            Log.Verbose("Start clicked")
        Else
            MyBase.ControlClick(sender, e)
        End If
    End Sub

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' _view must be assigned before InitLeds, which dereferences it. Being WithEvents,
        ' this assignment also hooks SetPtReturnBtnClicked_Handler.
        _view = DirectCast(View, ControlViewVRM)

        ' Runs before MyBase.Initialize, so LED bit numbers are already set when base setup
        ' runs.
        InitLeds()

        MyBase.Initialize(app, viewNameSuffix, viewText)

        '>>TFS11865: Yellow text
        Dim viewTable = DirectCast(_view, BaseView).ControlTable
        viewTable("uiAVRSetpoint").Controls("uiValue").ForeColor = Color.Yellow
        viewTable("uiFCRSetpoint").Controls("uiValue").ForeColor = Color.Yellow
    End Sub
    ''' <summary>
    ''' Set the state of the given bitmap LEDs for VRM controller screens.
    ''' </summary>
    ''' <param name="led"></param>
    ''' <param name="workObject"></param>
    ''' <returns>True if led state is set; false otherwise.</returns>
    Protected Overrides Function SetBitmappedLEDState(led As BaslerLEDAndLabel, workObject As ScreenObjectCollection.ScreenObjectItem) As Boolean
        'Method only used to set operational state of stop button
        If ReferenceEquals(led, _view.uiStopLed) Then
            ' The stop LED shares the REGULATOR_STARTED bit with the start LED. FalseOn makes
            ' it lit while that bit is clear.
            SetLedStateLocal(led, LedType.FalseOn)
        Else
            SetLedStateLocal(led, LedType.TrueOn)
        End If

        ' Always True, so every bitmapped LED on this screen is handled here instead of by the
        ' base class.
        Return True
    End Function

    Public Overrides Function UseListsForMatchedSettings() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Sets the control disabled or visible based on live mode setting.
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <returns></returns>
    ''' <remarks>Must be visible and enabled if user has access to live mode, otherwise the return back button is disabled.</remarks>
    Protected Overrides Function GetControlState(ctl As System.Windows.Forms.Control) As ControlStateEnum
        Dim retControlState = ControlStateEnum.Visible

        ' Controls not shown (every control before the view shows) are left as they are, whatever the mode.
        If Not ctl.Visible Then
            retControlState = ControlStateEnum.HandledOnController
        ElseIf ctl.Name = "uiReturnBtn" Then
            ' Outside live mode the return button is disabled rather than hidden.
            If App.IsLiveMode Then
                retControlState = ControlStateEnum.Visible
            Else
                retControlState = ControlStateEnum.Disabled
            End If
            'base logic
        Else
            retControlState = MyBase.GetControlState(ctl)
        End If

        Return retControlState
    End Function
    ''' <summary>
    ''' Sets the control disabled or visible based on live mode setting.
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <returns></returns>
    ''' <remarks>Must be visible and enabled if user has access to live mode, otherwise the return back button is disabled.</remarks>
    Protected Overrides Function GetOfflineControlState(ctl As Control) As ControlStateEnum
        Dim retControlState = ControlStateEnum.Visible

        If Not ctl.Visible Then
            retControlState = ControlStateEnum.HandledOnController
        Else
            ' Unlike GetControlState, the return button gets no special case offline.
            retControlState = MyBase.GetOfflineControlState(ctl)
        End If

        Return retControlState
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.VRM_CONTROLLER_FUNCTION)
    End Function

    ''' <summary>
    ''' Need to cache the binary points data so all bit led settings get the same values.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlViewController_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls
        ' Taken once per update pass so all LEDs and the return button read the same bit data,
        ' even if the device changes mid-pass.
        _cachedBinaryPoints = BinaryUtils.HexToByteArray(App.GetRTSettingValue("AllBitsBitmap"), 0)
    End Sub

    Private Sub SetPtReturnBtnClicked_Handler(sender As Object, e As EventArgs) Handles _view.SetPtReturnBtnClicked
        ' When the FCR active bit is set, key 1920028 is sent; otherwise key 1920005 is sent.
        ' In both cases the value sent is the one already held for that key.
        If GetBpiValue(_cachedBinaryPoints, App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_FCR_ACTIVE")) <> 0 Then
            SaveAndSendDataToDevice(App.GetSettingValueByKey("1920028"), "1920028", True, False)
        Else
            SaveAndSendDataToDevice(App.GetSettingValueByKey("1920005"), "1920005", True, False)
        End If
    End Sub

    ''' <summary>
    ''' TrueOn lights when the bit is 1; FalseOn lights when it is 0.
    ''' </summary>
    Public Enum LedType
        TrueOn
        FalseOn
    End Enum

    ''' <summary>
    ''' Sets led status based on input bit type.
    ''' </summary>
    ''' <param name="led"></param>
    ''' <param name="type"></param>
    Private Sub SetLedStateLocal(led As BaslerLEDAndLabel, type As LedType)
        ' A disabled LED is forced off whatever its bit says.
        If led.Enabled Then
            Dim bitValue As Integer
            ' Before the first snapshot, bitValue stays 0: FalseOn LEDs show lit and TrueOn
            ' LEDs show off.
            If _cachedBinaryPoints IsNot Nothing Then
                'To make sure all led are set to the same bit data.
                bitValue = GetBpiValue(_cachedBinaryPoints, led.Bit)
            End If

            ' Bit 1 with TrueOn lights, and bit 0 with FalseOn lights. Every other
            ' combination, including any bit value other than 0 or 1, shows off.
            If bitValue = 1 AndAlso type = LedType.TrueOn Then
                led.LEDState = 1
            ElseIf bitValue = 0 AndAlso type = LedType.FalseOn Then
                led.LEDState = 1
            Else
                led.LEDState = 0
            End If
        Else
            led.LEDState = 0
        End If
    End Sub

    Private Sub InitLeds()
        ' Bit numbers are looked up by name in the device's binary point table.
        _view.uiAVRLed.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_AVR_ACTIVE")
        _view.uiFCRLed.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_FCR_ACTIVE")
        _view.uiStartLed.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_REGULATOR_STARTED")
        _view.uiStopLed.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_REGULATOR_STARTED")
        _view.uiPP1Led.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_PREPOSITION_1_ACTIVE")
        _view.uiPP2Led.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_PREPOSITION_2_ACTIVE")
        _view.uiPP3Led.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_PREPOSITION_3_ACTIVE")
        _view.uiPP4Led.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_PREPOSITION_4_ACTIVE")
        _view.uiPP5Led.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_PREPOSITION_5_ACTIVE")
        _view.uiSetpointLowerLimitLed.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_SETPOINT_LOWER_LIMIT")
        _view.uiSetpointUpperLimitLed.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_SETPOINT_UPPER_LIMIT")
        _view.uiNullBalanceStatusLed.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_NULLBALANCE")
        _view.uiOELStatusLED.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_OEL_ACTIVE")
        _view.uiUELStatusLED.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_UEL_ACTIVE")
        _view.uiUnderFrequencyStatusLED.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_UNDERFREQUENCY_ACTIVE")
        _view.uiSoftStartStatusLED.Bit = App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_SOFT_START_ACTIVE")
    End Sub
#End Region
End Class
