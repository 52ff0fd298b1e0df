Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
''' <summary>
''' Shows the inputs of one AEM module, chosen per view instance by the view name suffix, and
''' launches the calibration editor for that module.
''' </summary>
Public Class MeterAnalogNumInputsController
    Inherits BaseMeterController

    ''' <summary>
    ''' True while the calibration dialog is shown; a second Calibrate click focuses the open editor
    ''' instead of opening another one.
    ''' </summary>
    Private _editorIsOpen As Boolean
    Private _currentEditor As BaseView

    ''' <summary>
    ''' Holds the application cast to IAEMex in Initialize. The module stays Unknown, and _function
    ''' keeps its enum default, when the suffix is not "1" to "4".
    ''' </summary>
    Private _aemApp As IAEMex
    Private _aemModule As IAEMex.AemModules = IAEMex.AemModules.Unknown

    Private _function As FunctionListEnum


    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Sets the module and function fields before delegating to the base, so both hold the chosen
    ''' module by the time the base initialization runs.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal App As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _AemApp = App
        ' The suffix is matched as an exact string. For example "3" selects Aem3 for both fields,
        ' while "03" or "5" matches no case and leaves the defaults in place.
        Select Case viewNameSuffix
            Case "1"
                _aemModule = IAEMex.AemModules.Aem1
                _function = FunctionListEnum.Aem1
            Case "2"
                _aemModule = IAEMex.AemModules.Aem2
                _function = FunctionListEnum.Aem2
            Case "3"
                _aemModule = IAEMex.AemModules.Aem3
                _function = FunctionListEnum.Aem3
            Case "4"
                _aemModule = IAEMex.AemModules.Aem4
                _function = FunctionListEnum.Aem4
        End Select

        MyBase.Initialize(App, viewNameSuffix, viewText)
    End Sub

    Private Sub MeterAnalogNumInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddHandler AutoGenView.ControlTable("Calibrate").Click, AddressOf CalibrateClicked
    End Sub

    Private Sub MeterAnalogNumInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Each category's label array comes from the selected module, so the captions follow that
        ' module's programmed labels every time the controls refresh.
        SetProgrammableLabels("Analog", _aemApp.RemoteAnalogInputLabels(_aemmodule))
        SetProgrammableLabels("RTD", _aemApp.RemoteRTDInputLabels(_aemmodule))
        SetProgrammableLabels("Thermo", _aemApp.RemoteThermoInputLabels(_aemmodule))
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Uses the function chosen in Initialize, so each of the four views checks its own AEM
        ' function.
        Return FDApp.IsFunctionDisabledbyStyle(_function)
    End Function

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        ' A module that is not enabled forces every control on this view to Disabled, whatever the
        ' base would decide.
        If Not _AemApp.AemEnabled(_AemModule) Then
            Return BaseMeterController.ControlStateEnum.Disabled
        Else
            Return MyBase.GetControlState(ctl)
        End If
    End Function

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)
        ' Input-type keys get Medium priority and label keys Low priority. With an Unknown module
        ' no case matches, so only the base keys are registered.
        Select Case _AemModule
            Case IAEMex.AemModules.Aem1
                Array.ForEach(AppCommonKeys.AEM1InputTypes, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Medium))
                Array.ForEach(AppCommonKeys.AEM1InputLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
                Array.ForEach(AppCommonKeys.AEM1RTDLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
                Array.ForEach(AppCommonKeys.AEM1ThermoLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
                keys.Add("600680000", RegisteredMeteringController.MeteringPriority.Medium)
            Case IAEMex.AemModules.Aem2
                Array.ForEach(AppCommonKeys.AEM2InputTypes, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Medium))
                Array.ForEach(AppCommonKeys.AEM2InputLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
                Array.ForEach(AppCommonKeys.AEM2RTDLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
                Array.ForEach(AppCommonKeys.AEM2ThermoLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
                keys.Add("601680000", RegisteredMeteringController.MeteringPriority.Medium)
            Case IAEMex.AemModules.Aem3
                Array.ForEach(AppCommonKeys.AEM3InputTypes, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Medium))
                Array.ForEach(AppCommonKeys.AEM3InputLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
                Array.ForEach(AppCommonKeys.AEM3RTDLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
                Array.ForEach(AppCommonKeys.AEM3ThermoLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
                keys.Add("602680000", RegisteredMeteringController.MeteringPriority.Medium)
            Case IAEMex.AemModules.Aem4
                Array.ForEach(AppCommonKeys.AEM4InputTypes, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Medium))
                Array.ForEach(AppCommonKeys.AEM4InputLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
                Array.ForEach(AppCommonKeys.AEM4RTDLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
                Array.ForEach(AppCommonKeys.AEM4ThermoLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
                keys.Add("603680000", RegisteredMeteringController.MeteringPriority.Medium)
        End Select
        ' The base registration always runs after the module-specific keys, whichever case
        ' matched.
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    ''' <summary>
    ''' Writes label i to both the scaled and the raw control for input i+1. For example, baseName
    ''' "RTD" with labels ("A","B") sets RTDInput1 and RTDRawInput1 to "A", then RTDInput2 and
    ''' RTDRawInput2 to "B". Each such control must exist and be a BaslerMeterValue, or the cast
    ''' fails.
    ''' </summary>
    Private Sub SetProgrammableLabels(ByVal baseName As String, ByVal labels As String())
        For i As Integer = 0 To labels.Length - 1
            CType(AutoGenView.ControlTable(String.Format("{0}Input{1}", baseName, i + 1)), BaslerMeterValue).Description = labels(i)
            CType(AutoGenView.ControlTable(String.Format("{0}RawInput{1}", baseName, i + 1)), BaslerMeterValue).Description = labels(i)
        Next
    End Sub

    Private Sub CalibrateClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The calibration controller is built for the same module this view shows.
        Dim contr As New MeterAnalogInputsCalController
        Try
            contr.Initialize(App, _AemModule)

            ' When an editor is already open, the code focuses that editor and returns without
            ' showing the new controller's view.
            If _editorIsOpen Then
                _currentEditor.Focus()
                Return
            End If

            ' The flag and the editor reference are set before the blocking ShowDialog call, so
            ' they are already in place while the dialog is open.
            _editorIsOpen = True

            _currentEditor = contr.View

            Try
                contr.View.ShowDialog(Me.View)
            Finally
                _currentEditor = Nothing
                _editorIsOpen = False
                contr.View.Dispose()
            End Try

        Catch
            ' Rethrows the original exception unchanged, so errors from initializing or showing
            ' the editor reach the caller.
            Throw
        End Try

    End Sub

End Class

''' <summary>
''' Meter view for the AVR, GOV and LS analog outputs. Each output has alarm, pre-alarm and status
''' indicators plus raw and scaled values.
''' </summary>
Public Class MeterAnalogOutputsController

    Inherits AppMeterController

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub MeterAnalogOutputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        'LEDS for greyscale monochrome
        SetLEDBitNumber("AVROutOfRangeAlarm", App.Dac.BinaryPoints.GetBPI("AVROUTPUT_OUT_OF_RANGE_ALARM"))
        ' Each LED gets its bit index from a named binary point in the device data map, looked up
        ' each time the controls are added.
        SetLEDBitNumber("AVROutOfRangePreAlarm", App.Dac.BinaryPoints.GetBPI("AVROUTPUT_OUT_OF_RANGE_PREALARM"))
        SetLEDBitNumber("AVROutOfRangeStatus", App.Dac.BinaryPoints.GetBPI("AVROUTPUT_OUT_OF_RANGE"))
        SetLEDBitNumber("GOVOutOfRangeAlarm", App.Dac.BinaryPoints.GetBPI("GOVOUTPUT_OUT_OF_RANGE_ALARM"))
        SetLEDBitNumber("GOVOutOfRangePreAlarm", App.Dac.BinaryPoints.GetBPI("GOVOUTPUT_OUT_OF_RANGE_PREALARM"))
        SetLEDBitNumber("GOVOutOfRangeStatus", App.Dac.BinaryPoints.GetBPI("GOVOUTPUT_OUT_OF_RANGE"))
        SetLEDBitNumber("LSOutOfRangeAlarm", App.Dac.BinaryPoints.GetBPI("LSOUTPUT_OUT_OF_RANGE_ALARM"))
        SetLEDBitNumber("LSOutOfRangePreAlarm", App.Dac.BinaryPoints.GetBPI("LSOUTPUT_OUT_OF_RANGE_PREALARM"))
        SetLEDBitNumber("LSOutOfRangeStatus", App.Dac.BinaryPoints.GetBPI("LSOUTPUT_OUT_OF_RANGE"))

        'LEDS set active color to red
        SetActiveColorToRed("AVROutOfRangeAlarm")
        ' Only the alarm and pre-alarm LEDs are set to red; the three status LEDs keep their
        ' default active color.
        SetActiveColorToRed("AVROutOfRangePreAlarm")
        SetActiveColorToRed("GOVOutOfRangeAlarm")
        SetActiveColorToRed("GOVOutOfRangePreAlarm")
        SetActiveColorToRed("LSOutOfRangeAlarm")
        SetActiveColorToRed("LSOutOfRangePreAlarm")

    End Sub

    Private Sub MeterAnalogOutputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        ' Labels are reapplied on every update, so renamed output labels from the plugin show up
        ' on refresh.
        SetLabels()
    End Sub

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)
        ' These four keys are registered at High priority, above the Medium and Low priorities
        ' used by the input views.
        keys.Add("1911001", RegisteredMeteringController.MeteringPriority.High)
        keys.Add("1911000", RegisteredMeteringController.MeteringPriority.High)
        keys.Add("1911100", RegisteredMeteringController.MeteringPriority.High)
        keys.Add("1911101", RegisteredMeteringController.MeteringPriority.High)
        MyBase.RegisterAdditionalKeys(keys)

    End Sub

    Private Enum DisplayRanges
        Base
        Fahrenheit
        Celsius
        PSI
        kiloPascal
        megaPascal
        bar
        Gallons
        Liters
        GallonsPerHour
        LitersPerHour
    End Enum

    ''' <summary>
    ''' Builds print text as the output label, a space and a localized suffix. For example "GOVRaw"
    ''' gives the GOV output label followed by the localized "Raw". Any control name not listed
    ''' falls back to the base description.
    ''' </summary>
    Public Overrides Function GetCustomPrintDescription(ByVal ctl As System.Windows.Forms.Control) As String
        Dim Alarm As String = MLString.ml_string(2443, "Alarm")
        Dim PreAlarm As String = MLString.ml_string(2712, "Pre-Alarm")
        Dim Status As String = MLString.ml_string(440, "Status")
        Dim Raw As String = MLString.ml_string(8578, "Raw")
        Dim Scaled As String = MLString.ml_string(8579, "Scaled")

        Select Case ctl.Name
            Case "AVROutOfRangeAlarm"
                Return String.Format("{0} {1}", Plugin.AVROutputLabel, Alarm)
            Case "AVROutOfRangePreAlarm"
                Return String.Format("{0} {1}", Plugin.AVROutputLabel, PreAlarm)
            Case "AVROutOfRangeStatus"
                Return String.Format("{0} {1}", Plugin.AVROutputLabel, Status)
            Case "AVRRaw"
                Return String.Format("{0} {1}", Plugin.AVROutputLabel, Raw)
            Case "AVRScaled"
                Return String.Format("{0} {1}", Plugin.AVROutputLabel, Scaled)
            Case "GOVOutOfRangeAlarm"
                Return String.Format("{0} {1}", Plugin.GOVOutputLabel, Alarm)
            Case "GOVOutOfRangePreAlarm"
                Return String.Format("{0} {1}", Plugin.GOVOutputLabel, PreAlarm)
            Case "GOVOutOfRangeStatus"
                Return String.Format("{0} {1}", Plugin.GOVOutputLabel, Status)
            Case "GOVRaw"
                Return String.Format("{0} {1}", Plugin.GOVOutputLabel, Raw)
            Case "GOVScaled"
                Return String.Format("{0} {1}", Plugin.GOVOutputLabel, Scaled)
            Case "LSOutOfRangeAlarm"
                Return String.Format("{0} {1}", Plugin.LSOutputLabel, Alarm)
            Case "LSOutOfRangePreAlarm"
                Return String.Format("{0} {1}", Plugin.LSOutputLabel, PreAlarm)
            Case "LSOutOfRangeStatus"
                Return String.Format("{0} {1}", Plugin.LSOutputLabel, Status)
            Case "LSRaw"
                Return String.Format("{0} {1}", Plugin.LSOutputLabel, Raw)
            Case "LSScaled"
                Return String.Format("{0} {1}", Plugin.LSOutputLabel, Scaled)
            Case Else
                Return MyBase.GetCustomPrintDescription(ctl)
        End Select
    End Function

    ''' <summary>
    ''' Sets the AVR and GOV captions on two label pairs. Only the AVRLbl and GOVLbl pair is
    ''' switched to AutoSize, so those two size to the plugin's label text.
    ''' </summary>
    Private Sub SetLabels()
        CType(AutoGenView.ControlTable("AvrLabel"), BaslerResizingLabel).Text = Plugin.AVROutputLabel
        CType(AutoGenView.ControlTable("GovLabel"), BaslerResizingLabel).Text = Plugin.GOVOutputLabel

        CType(AutoGenView.ControlTable("AVRLbl"), BaslerResizingLabel).Text = Plugin.AVROutputLabel
        CType(AutoGenView.ControlTable("AVRLbl"), BaslerResizingLabel).AutoSize = True
        CType(AutoGenView.ControlTable("GOVLbl"), BaslerResizingLabel).Text = Plugin.GOVOutputLabel
        CType(AutoGenView.ControlTable("GOVLbl"), BaslerResizingLabel).AutoSize = True

    End Sub

End Class


''' <summary>
''' Meter view for bias control. It is always tied to VRM module 1 and shows VAR and power-factor
''' mode LEDs.
''' </summary>
Public Class MeterBiasControlController
    Inherits AppMeterController

    Private _vrmApp As IVRMex
    Private _vrmModule As IVRMex.VrmModules = IVRMex.VrmModules.Unknown

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal App As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The module is fixed to Vrm1 here, and the view name suffix is not used to choose it.
        _VrmApp = App
        _VrmModule = IVRMex.VrmModules.Vrm1

        MyBase.Initialize(App, viewNameSuffix, viewText)
    End Sub

    Private Sub MeterBiasControlController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        'LEDS for greyscale monochrome
        SetLEDBitNumber("LEDSVarMode", App.Dac.BinaryPoints.GetBPI("BIASCONTROL_VAR_MODE_ACTIVE"))
        SetLEDBitNumber("LEDSPfMode", App.Dac.BinaryPoints.GetBPI("BIASCONTROL_PF_MODE_ACTIVE"))
    End Sub

    ''' <summary>
    ''' Ignores dataType and always checks the Vrm1 function, so online and offline data give the
    ''' same answer.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Vrm1)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppMeterController.DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        ' Invisible is used as the "no rule applied" result of the private overload; only in that
        ' case is the base rule used, for example a Disabled from this class's rules is kept as
        ' is.
        Dim state As BaseMeterController.ControlStateEnum = Me.GetControlState(ctl, SettingsCollection.SettingCollectionTypeEnum.Online)
        If state = BaseMeterController.ControlStateEnum.Invisible Then
            state = MyBase.GetControlState(ctl)
        End If
        Return state
    End Function

    Protected Overrides Function GetOfflineControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        ' Same pattern as the online case, but it reads the Implicit settings collection and falls
        ' back to the base offline state.
        Dim state As BaseMeterController.ControlStateEnum = Me.GetControlState(ctl, SettingsCollection.SettingCollectionTypeEnum.Implicit)
        If state = BaseMeterController.ControlStateEnum.Invisible Then
            state = MyBase.GetOfflineControlState(ctl)
        End If
        Return state
    End Function


    ''' <summary>
    ''' Setpoints and operating mode are Disabled when the active CC value is below 6 (for example
    ''' 5). At 6 or above they become Offline if VRM 1 is not enabled for that data type. Trim and
    ''' baseload controls only apply the CC test. Everything else returns Invisible so the caller
    ''' defers to the base.
    ''' </summary>
    Private Overloads Function GetControlState(ByVal ctl As System.Windows.Forms.Control, ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As BaseMeterController.ControlStateEnum
        Dim retVal As BaseMeterController.ControlStateEnum = ControlStateEnum.Invisible

        Try
            Select Case ctl.Name
                Case "VrmAvrSetpoint", "VrmFcrSetpoint", "OperatingMode"
                    If (App.ActiveCCData(dataType).CCValue < 6) Then
                        Return ControlStateEnum.Disabled
                    ElseIf Not VRM.VrmEnabled(IVRMex.VrmModules.Vrm1, dataType) Then
                        Return ControlStateEnum.Offline
                    End If

                Case "SpeedTrim", "VoltTrim", "IslandedBaseloadLevel"
                    If (App.ActiveCCData(dataType).CCValue < 6) Then
                        Return ControlStateEnum.Disabled
                    End If
            End Select
        Catch
            ' Exceptions, such as from a missing CC entry for the data type, are rethrown
            ' unchanged to the caller.
            Throw
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Reads the VRM application and module fields that Initialize sets, so it depends on
    ''' Initialize having run.
    ''' </summary>
    Private Function IsEnabled() As Boolean
        Return _vrmApp.VrmEnabled(_vrmModule)
    End Function
End Class
