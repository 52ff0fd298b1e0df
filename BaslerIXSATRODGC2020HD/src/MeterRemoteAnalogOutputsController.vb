' Drives the meter view for the analog outputs of one of four modules, Aem1 to Aem4, chosen by the
' view name suffix during Initialize. Initialize stores the module enum, its number and its
' function id. The other methods read that state to build binary point names, pick metering keys,
' check whether the module is enabled and fetch the output labels. When controls are added, four
' outputs get their out-of-range status, alarm and pre-alarm LEDs bound to bits. On each update
' the programmable labels are copied into the control descriptions.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterRemoteAnalogOutputsController
    Inherits AppMeterController

    Private _aemApp As IAEMex
    Private _aemModule As IAEMex.AemModules = IAEMex.AemModules.Unknown
    Private _aemModuleNumber As Integer = 0
    Private _function As FunctionListEnum

    Public Sub New()

    End Sub

    ''' <summary>
    ''' A suffix other than 1 to 4 leaves the module Unknown and the number 0. In that case no
    ''' module keys are registered, and the point names built later carry AEM0. _function keeps its
    ''' default enum value.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        _aemApp = CType(app, IAEMex)

        Select Case viewNameSuffix

            Case "1"
                _aemModule = IAEMex.AemModules.Aem1
                _aemModuleNumber = 1
                _function = FunctionListEnum.AEM1
            Case "2"
                _aemModule = IAEMex.AemModules.Aem2
                _aemModuleNumber = 2
                _function = FunctionListEnum.AEM2
            Case "3"
                _aemModule = IAEMex.AemModules.Aem3
                _aemModuleNumber = 3
                _function = FunctionListEnum.AEM3
            Case "4"
                _aemModule = IAEMex.AemModules.Aem4
                _aemModuleNumber = 4
                _function = FunctionListEnum.AEM4

        End Select

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Private Sub MeterAnalogOutputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        ' For module 2 and output 3 the names built are, for example, OutOfRangeStatusOutput3
        ' bound to AEM2_AEM_OUTPUT_3_OUT_OF_RANGE. Only the alarm and pre-alarm LEDs are turned
        ' red; the status LED keeps its default colour.
        For i As Integer = 1 To 4

            SetLEDBitNumber(String.Format("OutOfRangeStatusOutput{0}", i), App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_AEM_OUTPUT_{1}_OUT_OF_RANGE", _aemModuleNumber, i)))
            SetLEDBitNumber(String.Format("OutOfRangeAlarmOutput{0}", i), App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_AEM_OUTPUT_{1}_OUT_OF_RANGE_ALARM", _aemModuleNumber, i)))
            SetLEDBitNumber(String.Format("OutOfRangePreAlarmOutput{0}", i), App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_AEM_OUTPUT_{1}_OUT_OF_RANGE_PREALARM", _aemModuleNumber, i)))

            SetActiveColorToRed(String.Format("OutOfRangeAlarmOutput{0}", i))
            SetActiveColorToRed(String.Format("OutOfRangePreAlarmOutput{0}", i))

        Next
    End Sub

    ''' <summary>
    ''' Labels are read again from the online settings on every update, not cached.
    ''' </summary>
    Private Sub MeterAnalogOutputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetProgrammableLabels(_aemApp.RemoteAnalogOutputLabels(_aemModule, SettingsCollection.SettingCollectionTypeEnum.Online))
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)

    End Sub

    ''' <summary>
    ''' Checks the function id that Initialize picked from the suffix against the device style in
    ''' the online settings.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean

        Return FDApp.IsFunctionDisabledbyStyle(_function, "", SettingsCollection.SettingCollectionTypeEnum.Online)

    End Function

    ''' <summary>
    ''' When the module is not enabled in the online settings, every control is hidden whatever its
    ''' name; otherwise the base class decides.
    ''' </summary>
    Protected Overrides Function GetControlState(ctl As Windows.Forms.Control) As BaseMeterController.ControlStateEnum

        If Not IsEnabled() Then
            Return BaseMeterController.ControlStateEnum.Hidden
        End If

        Return MyBase.GetControlState(ctl)

    End Function

    ''' <summary>
    ''' Each module adds its own output parameter list plus one further key, all at Normal priority.
    ''' An Unknown module adds nothing here before the base registration runs.
    ''' </summary>
    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)

        Select Case _aemModule

            Case IAEMex.AemModules.Aem1

                Array.ForEach(AppCommonKeys.AEM1OutputParameters, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Normal))
                keys.Add("600680000", RegisteredMeteringController.MeteringPriority.Normal)

            Case IAEMex.AemModules.Aem2

                Array.ForEach(AppCommonKeys.AEM2OutputParameters, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Normal))
                keys.Add("601680000", RegisteredMeteringController.MeteringPriority.Normal)

            Case IAEMex.AemModules.Aem3

                Array.ForEach(AppCommonKeys.AEM3OutputParameters, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Normal))
                keys.Add("602680000", RegisteredMeteringController.MeteringPriority.Normal)

            Case IAEMex.AemModules.Aem4

                Array.ForEach(AppCommonKeys.AEM4OutputParameters, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Normal))
                keys.Add("603680000", RegisteredMeteringController.MeteringPriority.Normal)

        End Select

        MyBase.RegisterAdditionalKeys(keys)

    End Sub

    Private Function IsEnabled() As Boolean
        Return _aemApp.AemEnabled(_aemModule, SettingsCollection.SettingCollectionTypeEnum.Online)
    End Function

#Region " Protected Methods "

    ''' <summary>
    ''' Label index 0 maps to Output1, index 1 to Output2, and so on, so the array length sets how
    ''' many outputs are relabelled.
    ''' </summary>
    Protected Sub SetProgrammableLabels(ByVal labels() As String)

        For index As Integer = 0 To labels.Length - 1
            SetProgrammableLabel(String.Format("Output{0}", (1 + index)), labels(index))
        Next

    End Sub

    ''' <summary>
    ''' For outputName Output2, the controls AnalogOutput2, AnalogRawOutput2,
    ''' OutOfRangeStatusOutput2, OutOfRangePreAlarmOutput2 and OutOfRangeAlarmOutput2 all get the
    ''' same description. The last three are the LEDs bound to bits when the controls were added.
    ''' </summary>
    Private Sub SetProgrammableLabel(ByVal outputName As String, ByVal label As String)

        CType(AutoGenView.ControlTable(String.Format("Analog{0}", outputName)), CustomControls.BaslerMeterValue).Description = label
        CType(AutoGenView.ControlTable(String.Format("AnalogRaw{0}", outputName)), CustomControls.BaslerMeterValue).Description = label

        CType(AutoGenView.ControlTable(String.Format("OutOfRangeStatus{0}", outputName)), CustomControls.BaslerLEDAndLabel).Description = label
        CType(AutoGenView.ControlTable(String.Format("OutOfRangePreAlarm{0}", outputName)), CustomControls.BaslerLEDAndLabel).Description = label
        CType(AutoGenView.ControlTable(String.Format("OutOfRangeAlarm{0}", outputName)), CustomControls.BaslerLEDAndLabel).Description = label

    End Sub

#End Region

End Class
