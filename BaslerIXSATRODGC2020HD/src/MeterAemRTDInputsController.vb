Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class MeterAemRTDInputsController
    Inherits AppMeterController

    Private _aemApp As IAEMex
    ''' <summary>
    ''' Stays Unknown when the view suffix matches none of RTD1 to RTD4, in which case
    ''' RegisterAdditionalKeys adds no module keys.
    ''' </summary>
    Private _aemModule As IAEMex.AemModules = IAEMex.AemModules.Unknown
    ''' <summary>
    ''' Used only to build binary point names such as "AEM{n}_RTD_INPUT_..."; an unmatched suffix
    ''' leaves it at 0.
    ''' </summary>
    Private _aemModuleNumber As Integer = 0
    Private _function As FunctionListEnum

    ''' <summary>
    ''' override this method and initialize your controllers state here. 
    ''' The items passed to this routine are a app and some idea of what view were are "acting" as 
    ''' </summary>
    ''' <param name="app">IApplication reference</param>
    ''' <param name="viewNameSuffix">String representing 'tab' were are acting as</param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _aemApp = DirectCast(app, IAEMex)
        ' The fields are set before MyBase.Initialize runs, so overrides such as
        ' FunctionDisabledCheck and RegisterAdditionalKeys see the chosen module if the base calls
        ' them during initialization.
        Select Case viewNameSuffix
            Case "RTD1"
                _aemModule = IAEMex.AemModules.Aem1
                _aemModuleNumber = 1
                _function = FunctionListEnum.REMOTE_RTD_INPUT_SCREEN_AI_1_4
            Case "RTD2"
                _aemModule = IAEMex.AemModules.Aem2
                _aemModuleNumber = 2
                _function = FunctionListEnum.REMOTE_RTD_INPUT_SCREEN_AI_5_8
            Case "RTD3"
                _aemModule = IAEMex.AemModules.Aem3
                _aemModuleNumber = 3
                _function = FunctionListEnum.REMOTE_RTD_INPUT_SCREEN_AI_9_12
            Case "RTD4"
                _aemModule = IAEMex.AemModules.Aem4
                _aemModuleNumber = 4
                _function = FunctionListEnum.REMOTE_RTD_INPUT_SCREEN_AI_13_16
        End Select

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    'must register for this event to prevent the default initialization set bit numbers which don't exist on this screen
    Private Sub MeterAemRTDInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        Try
            'RTDs have 1 out of range status rather than input threshold, so use this method to set the out of range bit
            '//Thermal Faults as an Alarm (Flag bits) - DR00037722
            For aiNumber As Integer = 1 To 8
                ' Each container gets two bindings. The call with True binds its single OutOfRange
                ' LED; the call with False binds Threshold1 to Threshold4 starting at the THRESH1
                ' bit. For example, input 3 on module 2 first looks up
                ' "AEM2_RTD_INPUT_3_OUT_OF_RANGE".
                SetStatusBitNumber(String.Format("Input{0}", aiNumber), App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_RTD_INPUT_{1}_OUT_OF_RANGE", _aemModuleNumber, aiNumber)), True)
                ' like alarm...
                SetStatusBitNumber(String.Format("Input{0}", aiNumber), App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_RTDPROTECTION{1}_THRESH1_TRIP", _aemModuleNumber, aiNumber)), False)
                ' Alarm and prealarm containers follow the same two-step pattern as Status, but
                ' their LEDs are also set to show red when active.
                SetAlarmBitNumber(String.Format("Input{0}", aiNumber), App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_RTD_INPUT_{1}_OUT_OF_RANGE_ALARM", _aemModuleNumber, aiNumber)), True)
                SetAlarmBitNumber(String.Format("Input{0}", aiNumber), App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_RTDPROTECTION{1}_THRESH1_ALARM", _aemModuleNumber, aiNumber)), False)
                SetPreAlarmBitNumber(String.Format("Input{0}", aiNumber), App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_RTD_INPUT_{1}_OUT_OF_RANGE_PREALARM", _aemModuleNumber, aiNumber)), True)
                SetPreAlarmBitNumber(String.Format("Input{0}", aiNumber), App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_RTDPROTECTION{1}_THRESH1_PREALARM", _aemModuleNumber, aiNumber)), False)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub MeterAemRTDInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Labels are read from the online settings of this module, so captions follow the device's
        ' current names after every update.
        SetProgrammableLabels(_aemApp.RemoteRTDInputLabels(_aemModule, SettingCollectionTypeEnum.OnLine))
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(_function)
    End Function

    Protected Overrides Function GetControlState(ctl As Control) As ControlStateEnum
        ' While the module is reported absent, every control is disabled and the base rules are
        ' not consulted.
        If Not IsEnabled() Then
            Return ControlStateEnum.Disabled
        End If

        Return MyBase.GetControlState(ctl)
    End Function

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)
        Select Case _aemModule
            Case IAEMex.AemModules.Aem1
                ' Each module registers its RTD label keys at normal priority plus one extra key
                ' at high priority; only the fourth digit of that key changes with the module
                ' (600..., 601..., 602..., 603...).
                Array.ForEach(AppCommonKeys.AEM1RTDLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Normal))
                keys.Add("600680000", RegisteredMeteringController.MeteringPriority.High)
            Case IAEMex.AemModules.Aem2
                Array.ForEach(AppCommonKeys.AEM2RTDLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Normal))
                keys.Add("601680000", RegisteredMeteringController.MeteringPriority.High)
            Case IAEMex.AemModules.Aem3
                Array.ForEach(AppCommonKeys.AEM3RTDLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Normal))
                keys.Add("602680000", RegisteredMeteringController.MeteringPriority.High)
            Case IAEMex.AemModules.Aem4
                Array.ForEach(AppCommonKeys.AEM4RTDLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Normal))
                keys.Add("603680000", RegisteredMeteringController.MeteringPriority.High)
        End Select

        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Private Function IsEnabled() As Boolean
        ' The IAEMex indexer, given the module chosen in Initialize, decides whether this screen
        ' is usable.
        Return _aemApp(_aemModule)
    End Function

    ''' <summary>
    ''' The Status, Alarm and PreAlarm wrappers differ only in the container-name suffix and in
    ''' whether the LEDs are treated as alarms.
    ''' </summary>
    Private Sub SetStatusBitNumber(inputName As String, startingBitNumber As Integer, Optional hasOutOfRange As Boolean = True)
        SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber, hasOutOfRange)
    End Sub

    Private Sub SetAlarmBitNumber(inputName As String, startingBitNumber As Integer, Optional hasOutOfRange As Boolean = True)
        SetContainerBitNumbers(String.Format("{0}Alarm", inputName), startingBitNumber, hasOutOfRange, True)
    End Sub
    Private Sub SetPreAlarmBitNumber(inputName As String, startingBitNumber As Integer, Optional hasOutOfRange As Boolean = True)
        SetContainerBitNumbers(String.Format("{0}PreAlarm", inputName), startingBitNumber, hasOutOfRange, True)
    End Sub

    ''' <summary>
    ''' Threshold LEDs are four bits apart. With startingBitNumber 100, Threshold1 to Threshold4 get
    ''' bits 100, 104, 108 and 112.
    ''' </summary>
    Private Sub SetContainerBitNumbers(containerName As String, startingBitNumber As Integer, Optional hasOutOfRange As Boolean = True, Optional isAlarm As Boolean = False)
        If hasOutOfRange Then
            SetLEDBitNumber(String.Format("{0}OutOfRange", containerName), startingBitNumber)
            If isAlarm Then
                SetActiveColorToRed(String.Format("{0}OutOfRange", containerName))
            End If
        Else
            For thresholdNumber As Integer = 1 To 4
                SetLEDBitNumber(String.Format("{0}Threshold{1}", containerName, thresholdNumber), startingBitNumber + ((thresholdNumber - 1) * 4))
                If isAlarm Then
                    SetActiveColorToRed(String.Format("{0}Threshold{1}", containerName, thresholdNumber))
                End If
            Next
        End If
    End Sub

    Private Sub SetProgrammableLabels(labels As String())
        ' Label i (zero-based) goes to Input{i+1}, so the order of the array sets the order on
        ' screen; an empty array changes nothing.
        For i As Integer = 0 To labels.Length - 1
            SetProgrammableLabel(String.Format("Input{0}", 1 + i), labels(i))
        Next
    End Sub

    Private Sub SetProgrammableLabel(inputName As String, label As String)
        ' The same text goes to both the meter value's description and the input's own caption,
        ' keeping the two in step.
        DirectCast(AutoGenView.ControlTable(String.Format("{0}Value", inputName)), BaslerMeterValue).Description = label
        AutoGenView.ControlTable(inputName).Text = label
    End Sub

End Class
