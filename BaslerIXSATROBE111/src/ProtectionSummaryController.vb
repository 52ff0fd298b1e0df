' Drives a protection summary screen: it decides which element LEDs, mode labels and group
' sections are shown, and refreshes every LED's state. SetupForm sets visibility only, from
' function-disabled checks and a few device settings. SetLEDS updates states only, walking the
' groups in a fixed order. Each per-element routine passes a view control, an optional mode
' control, the shared tooltip and an element suffix to a shared helper on another summary
' controller. Set79 is a shared cascade that sets the four reclose LEDs from one another.
' Initialize must run first, because every other routine reads _view, and SetImpedanceGroup also
' reads _phaseApp.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

''' <summary>
''' Screen controller built on BaseSummaryController; it overrides the base Initialize, SetupForm
''' and SetLEDS hooks and fills them from the routines below.
''' </summary>
Public Class ProtectionSummaryController
    Inherits BaseSummaryController

    ''' <summary>
    ''' Typed reference to the base View, so the many ui* controls can be reached without a cast at
    ''' each use.
    ''' </summary>
    Private _view As ProtectionSummary
    ''' <summary>
    ''' Same object as the application passed to Initialize, seen through IPhaseConnectionApp; it is
    ''' read only for the single-phase flag in SetImpedanceGroup.
    ''' </summary>
    Private _phaseApp As IPhaseConnectionApp

    ''' <summary>
    ''' The view name and setting names that Set79 hands to SetLED: one mode setting, plus one
    ''' reclose-time setting for each of the four reclose LEDs.
    ''' </summary>
    Public Const _79VIEWNAME As String = "_79View"
    Public Const _79MODENAME As String = "uiMode"
    Public Const _79RECLOSETIME1NAME As String = "uiRecloseTime1"
    Public Const _79RECLOSETIME2NAME As String = "uiRecloseTime2"
    Public Const _79RECLOSETIME3NAME As String = "uiRecloseTime3"
    Public Const _79RECLOSETIME4NAME As String = "uiRecloseTime4"

    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' DirectCast throws InvalidCastException if the application does not implement
        ' IPhaseConnectionApp, so this controller works only with such applications.
        _phaseApp = DirectCast(app, IPhaseConnectionApp)
        ' MyBase.View is read before MyBase.Initialize runs, so the view must already exist at
        ' this point and must be a ProtectionSummary.
        _view = DirectCast(MyBase.View, ProtectionSummary)
        ' Both fields are assigned before the base call, so any override reached during base
        ' initialization finds _view and _phaseApp already set.
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetLEDS()
        ' One Try covers every group: if one group throws, the groups after it are skipped for
        ' this pass and the exception is logged, not rethrown.
        Try
            ' Set Current Group
            SetCurrentGroup()

            SetCurrentDifferentialGroup()

            SetVoltageGroup()

            SetBreakerFailureGroup()

            SetFrequencyGroup()

            SetMotorGroup()

            SetImpedanceGroup()

            SetPowerGroup()

            SetReclosingGroup()
            SetRemoteAnalogGroup()

            'Set Thermal Group
            SetThermalGroup()

        Catch ex As Exception
            ' Logging is the only handling, so a failed pass leaves the later LEDs in whatever
            ' state the previous pass gave them.
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets visibility only and never touches LED states. Two kinds of check are used: Not
    ''' FDApp.IsFunctionDisabledbyStyle(...) and dapp.GetFunctionDisabledType(...).IsEnabled.
    ''' Elements not named here, such as 27P-1 to 27P-4 and 50-1 to 50-5, keep whatever visibility
    ''' they already have.
    ''' </summary>
    Protected Overrides Sub SetupForm()
        Dim dapp As Domain = DirectCast(Me.App, Domain)
        ' True when either RTD module setting is anything other than "0". For example, module 1
        ' "0" and module 2 "1" gives True. It is used only for the remote analog inputs section at
        ' the end.
        Dim foundRTDModule1 As Boolean = (Me.App.GetSettingValueByKey(AppCommonKeys.RTDModule1Enabled) <> "0") OrElse (Me.App.GetSettingValueByKey(AppCommonKeys.RTDModule2Enabled) <> "0")
        Dim groupEnabled As Boolean

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Breakers)
        _view.ui24LED.Visible = groupEnabled

        groupEnabled = dapp.GetFunctionDisabledType(FunctionListEnum.UFRF).IsEnabled
        _view.ui25LED.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PhaseUV, "27P-5")
        _view.ui27P_5LED.Visible = groupEnabled
        _view.ui27P_5Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.AuxUV, "27X-1")
        _view.ui27X_1LED.Visible = groupEnabled
        _view.ui27X_1Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.AuxUV, "27X-2")
        _view.ui27X_2LED.Visible = groupEnabled
        _view.ui27X_2Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.AuxUV, "27X-3")
        _view.ui27X_3LED.Visible = groupEnabled
        _view.ui27X_3Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.AuxUV, "27X-4")
        _view.ui27X_4LED.Visible = groupEnabled
        _view.ui27X_4Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.DirPower, "32-1")
        _view.ui32_1LED.Visible = groupEnabled
        _view.ui32_1Mode.Visible = groupEnabled

        ' Starts False and is set True by any of 32-1, 32-2, 40Q or 55; it is applied to
        ' uiPowerGroup only after all four have been checked.
        Dim setPowerGroupSectionVisible As Boolean
        If groupEnabled Then
            setPowerGroupSectionVisible = True
        End If

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.DirPower, "32-2")
        _view.ui32_2LED.Visible = groupEnabled
        _view.ui32_2Mode.Visible = groupEnabled

        If groupEnabled Then
            setPowerGroupSectionVisible = True
        End If

        ' Filled later by 21, 40Z and 78OOS; the 37-1 check that follows does not feed this flag
        ' or any other section flag.
        Dim setImpedanceGroupSectionVisible As Boolean
        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Reactive)
        _view.ui37_1LED.Visible = groupEnabled
        _view.ui37_1Mode.Visible = groupEnabled

        ' The 40Q LED follows the PhaseOC function, and it counts toward the power section.
        groupEnabled = dapp.GetFunctionDisabledType(FunctionListEnum.PhaseOC).IsEnabled
        _view.ui40QLED.Visible = groupEnabled
        If groupEnabled Then
            setPowerGroupSectionVisible = True
        End If

        groupEnabled = dapp.GetFunctionDisabledType(FunctionListEnum.Undercurrent).IsEnabled
        _view.ui55LED.Visible = groupEnabled
        If groupEnabled Then
            setPowerGroupSectionVisible = True
        End If

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PhaseIOC, "50-6")
        _view.ui50_6LED.Visible = groupEnabled
        _view.ui50_6Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PhaseIOC, "50-7")
        _view.ui50_7LED.Visible = groupEnabled
        _view.ui50_7Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PhaseIOC, "50-8")
        _view.ui50_8LED.Visible = groupEnabled
        _view.ui50_8Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PhaseIOC, "50-9")
        _view.ui50_9LED.Visible = groupEnabled
        _view.ui50_9Mode.Visible = groupEnabled


        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PhaseTOC, "51-6")
        _view.ui51_6LED.Visible = groupEnabled
        _view.ui51_6Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PhaseTOC, "51-7")
        _view.ui51_7LED.Visible = groupEnabled
        _view.ui51_7Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PhaseTOC, "51-8")
        _view.ui51_8LED.Visible = groupEnabled
        _view.ui51_8Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PhaseTOC, "51-9")
        _view.ui51_9LED.Visible = groupEnabled
        _view.ui51_9Mode.Visible = groupEnabled


        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Overvoltage, "59P-3")
        _view.ui59P_3LED.Visible = groupEnabled
        _view.ui59P_3Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Overvoltage, "59P-4")
        _view.ui59P_4LED.Visible = groupEnabled
        _view.ui59P_4Mode.Visible = groupEnabled


        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.AuxOV, "59X-3")
        _view.ui59X_3LED.Visible = groupEnabled
        _view.ui59X_3Mode.Visible = groupEnabled

        ' The 78V LED is shown or hidden here on its own; it does not feed
        ' setImpedanceGroupSectionVisible, even though SetImpedanceGroup refreshes it.
        groupEnabled = dapp.GetFunctionDisabledType(FunctionListEnum.VScheme).IsEnabled
        _view.ui78V_LED.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.AuxOV, "59X-4")
        _view.ui59X_4LED.Visible = groupEnabled
        _view.ui59X_4Mode.Visible = groupEnabled


        ' The whole reclosing section follows one Reclose check; the four reclose LEDs are not
        ' toggled one by one.
        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Reclose)
        _view.uiReclosingGroup.Visible = groupEnabled

        ' OR-accumulated over 81-5 to 81-8 only. For example, 81-5 disabled and 81-7 enabled gives
        ' True, so uiFrequencyMode2 is hidden only when all four are disabled.
        Dim setFrequencyModeSectionEnabled As Boolean = False

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Frequency, "81-5")
        setFrequencyModeSectionEnabled = groupEnabled Or setFrequencyModeSectionEnabled
        _view.ui81_5LED.Visible = groupEnabled
        _view.ui81_5Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Frequency, "81-6")
        setFrequencyModeSectionEnabled = groupEnabled Or setFrequencyModeSectionEnabled
        _view.ui81_6LED.Visible = groupEnabled
        _view.ui81_6Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Frequency, "81-7")
        setFrequencyModeSectionEnabled = groupEnabled Or setFrequencyModeSectionEnabled
        _view.ui81_7LED.Visible = groupEnabled
        _view.ui81_7Mode.Visible = groupEnabled

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Frequency, "81-8")
        setFrequencyModeSectionEnabled = groupEnabled Or setFrequencyModeSectionEnabled
        _view.ui81_8LED.Visible = groupEnabled
        _view.ui81_8Mode.Visible = groupEnabled

        _view.uiFrequencyMode2.Visible = setFrequencyModeSectionEnabled

        ' Set by 87-1, 87N-1 or 87N-2, and applied to uiCurrentDifferentialGroup after the
        ' impedance checks below.
        Dim setCurrentDifferentialGroupSectionvisible As Boolean

        groupEnabled = dapp.GetFunctionDisabledType(FunctionListEnum.UnitDiff).IsEnabled
        _view.ui87_1LED.Visible = groupEnabled
        _view.ui87_1Mode.Visible = groupEnabled
        If groupEnabled Then setCurrentDifferentialGroupSectionvisible = True

        groupEnabled = dapp.GetFunctionDisabledType(FunctionListEnum.GroundOCDiff, "87N-1").IsEnabled
        _view.ui87N_1LED.Visible = groupEnabled
        If groupEnabled Then setCurrentDifferentialGroupSectionvisible = True

        groupEnabled = dapp.GetFunctionDisabledType(FunctionListEnum.GroundOCDiff, "87N-2").IsEnabled
        _view.ui87N_2LED.Visible = groupEnabled
        If groupEnabled Then setCurrentDifferentialGroupSectionvisible = True

        ' One FrequencySet1 result drives both the 21-1 and 21-2 LEDs, and it counts toward the
        ' impedance section.
        groupEnabled = dapp.GetFunctionDisabledType(FunctionListEnum.FrequencySet1).IsEnabled
        _view.ui21_1LED.Visible = groupEnabled
        _view.ui21_2LED.Visible = groupEnabled
        If groupEnabled Then setImpedanceGroupSectionVisible = True

        groupEnabled = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Loss2)
        _view.ui40ZLED.Visible = groupEnabled
        If groupEnabled Then setImpedanceGroupSectionVisible = True

        groupEnabled = dapp.GetFunctionDisabledType(FunctionListEnum.OutOfStep).IsEnabled
        _view.ui78OOS_LED.Visible = groupEnabled
        If groupEnabled Then setImpedanceGroupSectionVisible = True


        ' The section flags are applied only after every contributing check has run; applying them
        ' earlier would ignore the checks that follow.
        _view.uiImpedanceGroup.Visible = setImpedanceGroupSectionVisible
        _view.uiPowerGroup.Visible = setPowerGroupSectionVisible
        _view.uiCurrentDifferentialGroup.Visible = setCurrentDifferentialGroupSectionvisible

        groupEnabled = dapp.GetFunctionDisabledType(FunctionListEnum.MotorProtectionGroup).IsEnabled
        _view.uiMotorGroup.Visible = groupEnabled

        ' Thermal RTD controls count as enabled when the RTDThermal function is fully enabled, and
        ' also when it is only partially disabled by settings.
        Dim fdiThermal As Domain.FunctionDisabledInfo = dapp.GetFunctionDisabledType(FunctionListEnum.RTDThermal)
        Dim groupThermalEnabled As Boolean = fdiThermal.IsPartiallyDisabledBySettings OrElse fdiThermal.IsEnabled

        ' Compares the active CC value with 10 inclusively: 10 gives True and 9 gives False. It
        ' gates RTD 7 to 14 and the second thermal mode label.
        Dim foundMoreThanTenCT = (Me.App.ActiveCCData().CCValue >= 10)

        ' Holds True when ThermalReplica is not disabled by style, and it serves as the show flag
        ' for the 49TC-1 LED and mode.
        Dim disableTC1 = FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.ThermalReplica) = False
        ' When both flags are False, the individual thermal controls are left as they were, and
        ' only the whole section is hidden below.
        If groupThermalEnabled Or disableTC1 Then
            _view.ui49TC_1LED.Visible = disableTC1
            _view.ui49TC_1Mode.Visible = disableTC1

            _view.ui49RTD_1LED.Visible = groupThermalEnabled
            _view.ui49RTD_1Mode.Visible = groupThermalEnabled
            _view.ui49RTD_2LED.Visible = groupThermalEnabled
            _view.ui49RTD_2Mode.Visible = groupThermalEnabled
            _view.ui49RTD_3LED.Visible = groupThermalEnabled
            _view.ui49RTD_3Mode.Visible = groupThermalEnabled
            _view.ui49RTD_4LED.Visible = groupThermalEnabled
            _view.ui49RTD_4Mode.Visible = groupThermalEnabled
            _view.ui49RTD_5LED.Visible = groupThermalEnabled
            _view.ui49RTD_5Mode.Visible = groupThermalEnabled
            _view.ui49RTD_6LED.Visible = groupThermalEnabled
            _view.ui49RTD_6Mode.Visible = groupThermalEnabled

            ' RTD 7 to 14 need both conditions. For example, thermal enabled with CCValue 8 shows
            ' RTD 1 to 6 only.
            _view.ui49RTD_7LED.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_7Mode.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_8LED.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_8Mode.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_9LED.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_9Mode.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_10LED.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_10Mode.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_11LED.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_11Mode.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_12LED.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_12Mode.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_13LED.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_13Mode.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_14LED.Visible = groupThermalEnabled And foundMoreThanTenCT
            _view.ui49RTD_14Mode.Visible = groupThermalEnabled And foundMoreThanTenCT

            _view.uiThermalModeLabel2.Visible = groupThermalEnabled And foundMoreThanTenCT
        End If
        ' Evaluated outside the If, so the thermal section is hidden even when the block above was
        ' skipped.
        _view.uiThermalGroup.Visible = groupThermalEnabled Or disableTC1


        groupEnabled = dapp.GetFunctionDisabledType(FunctionListEnum.AnalogInputGroup).IsEnabled
        ' Equivalent to groupEnabled AndAlso foundRTDModule1: the section shows only when the
        ' analog input function is enabled and an RTD module setting is not "0".
        _view.uiRemAnalogInputsGroup.Visible = If(Not groupEnabled, False, foundRTDModule1)

    End Sub ' End Of Sub SetupForm()

    ''' <summary>
    ''' Shared and uses no instance state, so any caller can pass its own four LEDs. SetLED
    ''' evaluates led1 against the mode and reclose-time-1 settings with CheckOR. If led1 ends
    ''' DISABLED, all four become DISABLED; if it ends ENABLED, all four become ENABLED. In any
    ''' other state, led2 is evaluated, and an ENABLED result forces led3 and led4 to ENABLED, and
    ''' so on down to led4. Example: led1 in a third state and led2 ENABLED means SetLED never runs
    ''' for led3 or led4.
    ''' </summary>
    Public Shared Sub Set79(ByVal led1 As SummaryLEDAndLabel, ByVal led2 As SummaryLEDAndLabel, ByVal led3 As SummaryLEDAndLabel, ByVal led4 As SummaryLEDAndLabel, ByVal app As IApplication)
        SetLED(led1, _79VIEWNAME, "", _79MODENAME, _79RECLOSETIME1NAME, app, BaseSummaryController.CheckingType.CheckOR)
        If led1.SummaryLEDState = SummaryLEDState.SummaryLEDStates.SummaryState_DISABLED Then
            led2.SummaryLEDState = SummaryLEDState.SummaryLEDStates.SummaryState_DISABLED
            led3.SummaryLEDState = SummaryLEDState.SummaryLEDStates.SummaryState_DISABLED
            led4.SummaryLEDState = SummaryLEDState.SummaryLEDStates.SummaryState_DISABLED
            Return
        ElseIf led1.SummaryLEDState = SummaryLEDState.SummaryLEDStates.SummaryState_ENABLED Then
            led2.SummaryLEDState = SummaryLEDState.SummaryLEDStates.SummaryState_ENABLED
            led3.SummaryLEDState = SummaryLEDState.SummaryLEDStates.SummaryState_ENABLED
            led4.SummaryLEDState = SummaryLEDState.SummaryLEDStates.SummaryState_ENABLED
            Return
        End If
        ' Unlike led1, a DISABLED led2 does not end the cascade; any result other than ENABLED
        ' falls through to evaluate led3.
        SetLED(led2, _79VIEWNAME, "", _79MODENAME, _79RECLOSETIME2NAME, app, BaseSummaryController.CheckingType.CheckOR)
        If led2.SummaryLEDState = SummaryLEDState.SummaryLEDStates.SummaryState_ENABLED Then
            led3.SummaryLEDState = SummaryLEDState.SummaryLEDStates.SummaryState_ENABLED
            led4.SummaryLEDState = SummaryLEDState.SummaryLEDStates.SummaryState_ENABLED
            Return
        End If
        SetLED(led3, _79VIEWNAME, "", _79MODENAME, _79RECLOSETIME3NAME, app, BaseSummaryController.CheckingType.CheckOR)
        If led3.SummaryLEDState = SummaryLEDState.SummaryLEDStates.SummaryState_ENABLED Then
            led4.SummaryLEDState = SummaryLEDState.SummaryLEDStates.SummaryState_ENABLED
            Return
        End If
        ' Reached only when none of led1 to led3 ended the cascade, so led4 is the only LED that
        ' gets its own reclose-time-4 evaluation.
        SetLED(led4, _79VIEWNAME, "", _79MODENAME, _79RECLOSETIME4NAME, app, BaseSummaryController.CheckingType.CheckOR)
    End Sub

    ''' <summary>
    ''' The current group refreshes 37, 50 and 51 in that order.
    ''' </summary>
    Private Sub SetCurrentGroup()
        Set37s()
        Set50s()
        Set51s()
    End Sub

    Private Sub SetCurrentDifferentialGroup()
        Set87s()
        Set87Ns()
    End Sub

    ''' <summary>
    ''' The voltage group refreshes 24, 25, 27 and 59; 78V is refreshed in the impedance group
    ''' instead.
    ''' </summary>
    Private Sub SetVoltageGroup()
        Set24s()

        Set25s()

        Set27s()

        Set59s()
    End Sub

    Private Sub SetBreakerFailureGroup()
        Set50BFs()
    End Sub

    Private Sub SetFrequencyGroup()
        Set81s()
    End Sub

    Public Sub SetMotorGroup()
        Set48s()
        Set66s()
    End Sub

    ''' <summary>
    ''' The phase flag is read once and passed to the 21 and 78OOS helpers; 78V goes through the
    ''' voltage controller's helper, which takes no phase flag.
    ''' </summary>
    Public Sub SetImpedanceGroup()
        With _view
            Dim isSinglePhase = _phaseApp.IsSinglePhaseConnection
            ImpedanceSummaryController.Set21_1(.ui21_1LED, String.Empty, MyBase.App, isSinglePhase)
            ImpedanceSummaryController.Set21_2(.ui21_2LED, String.Empty, MyBase.App, isSinglePhase)

            VoltageProtectionSummaryController.Set78V(.ui78V_LED, String.Empty, MyBase.App)
            ImpedanceSummaryController.Set78OOS(.ui78OOS_LED, String.Empty, MyBase.App, isSinglePhase)
        End With
    End Sub

    ''' <summary>
    ''' 40Z is refreshed here, although SetupForm counts the 40Z LED toward the impedance section's
    ''' visibility.
    ''' </summary>
    Private Sub SetPowerGroup()
        Set32s()
        Set40Qs()
        Set40Zs()
        Set55s()
    End Sub

    Private Sub SetReclosingGroup()
        Set79s()
    End Sub

    Public Sub SetRemoteAnalogGroup()
        SetAnalogs()
    End Sub

    Public Sub SetThermalGroup()
        Set49RTDs()
        Set49TCs()
    End Sub

    Private Sub Set24s()
        VoltageProtectionSummaryController.Set24(_view.ui24LED, "", MyBase.App)
    End Sub

    Private Sub Set25s()
        VoltageProtectionSummaryController.Set25(_view.ui25LED, "", MyBase.App)
    End Sub

    ''' <summary>
    ''' The suffixes P1 to P5 and X1 to X4 pick the element for each helper call; all calls share
    ''' one tooltip control.
    ''' </summary>
    Private Sub Set27s()
        With _view
            VoltageProtectionSummaryController.Set27(.ui27P_1LED, .ui27P_1Mode, .uiToolTip, "P1", MyBase.App)
            VoltageProtectionSummaryController.Set27(.ui27P_2LED, .ui27P_2Mode, .uiToolTip, "P2", MyBase.App)
            VoltageProtectionSummaryController.Set27(.ui27P_3LED, .ui27P_3Mode, .uiToolTip, "P3", MyBase.App)
            VoltageProtectionSummaryController.Set27(.ui27P_4LED, .ui27P_4Mode, .uiToolTip, "P4", MyBase.App)
            VoltageProtectionSummaryController.Set27(.ui27P_5LED, .ui27P_5Mode, .uiToolTip, "P5", MyBase.App)

            VoltageProtectionSummaryController.Set27X(.ui27X_1LED, .ui27X_1Mode, .uiToolTip, "X1", MyBase.App)
            VoltageProtectionSummaryController.Set27X(.ui27X_2LED, .ui27X_2Mode, .uiToolTip, "X2", MyBase.App)
            VoltageProtectionSummaryController.Set27X(.ui27X_3LED, .ui27X_3Mode, .uiToolTip, "X3", MyBase.App)
            VoltageProtectionSummaryController.Set27X(.ui27X_4LED, .ui27X_4Mode, .uiToolTip, "X4", MyBase.App)

        End With
    End Sub

    ''' <summary>
    ''' Both 32 elements are refreshed whether or not SetupForm left them visible.
    ''' </summary>
    Private Sub Set32s()
        With _view
            PowerProtectionSummaryController.Set32(.ui32_1LED, .ui32_1Mode, .uiToolTip, "1", MyBase.App)
            PowerProtectionSummaryController.Set32(.ui32_2LED, .ui32_2Mode, .uiToolTip, "2", MyBase.App)
        End With
    End Sub


    Private Sub Set37s()
        With _view
            CurrentProtectionSummaryController.Set37(.ui37_1LED, .ui37_1Mode, .uiToolTip, "1", MyBase.App)
        End With
    End Sub

    Private Sub Set40Qs()
        PowerProtectionSummaryController.Set40Q(_view.ui40QLED, "", MyBase.App)
    End Sub

    Private Sub Set40Zs()
        ImpedanceSummaryController.Set40Z(_view.ui40ZLED, "", MyBase.App)
    End Sub

    Private Sub Set48s()
        MotorProtectionSummaryController.Set48(_view.ui48_1LED, "", MyBase.App)
    End Sub

    ''' <summary>
    ''' All fourteen RTDs are refreshed regardless of the CC count; RTD 10 to 14 use the letter
    ''' suffixes RTDA to RTDE rather than numbers.
    ''' </summary>
    Private Sub Set49RTDs()
        With _view
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_1LED, .ui49RTD_1Mode, .uiToolTip, "RTD1", MyBase.App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_2LED, .ui49RTD_2Mode, .uiToolTip, "RTD2", MyBase.App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_3LED, .ui49RTD_3Mode, .uiToolTip, "RTD3", MyBase.App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_4LED, .ui49RTD_4Mode, .uiToolTip, "RTD4", MyBase.App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_5LED, .ui49RTD_5Mode, .uiToolTip, "RTD5", MyBase.App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_6LED, .ui49RTD_6Mode, .uiToolTip, "RTD6", MyBase.App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_7LED, .ui49RTD_7Mode, .uiToolTip, "RTD7", MyBase.App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_8LED, .ui49RTD_8Mode, .uiToolTip, "RTD8", MyBase.App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_9LED, .ui49RTD_9Mode, .uiToolTip, "RTD9", MyBase.App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_10LED, .ui49RTD_10Mode, .uiToolTip, "RTDA", MyBase.App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_11LED, .ui49RTD_11Mode, .uiToolTip, "RTDB", MyBase.App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_12LED, .ui49RTD_12Mode, .uiToolTip, "RTDC", MyBase.App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_13LED, .ui49RTD_13Mode, .uiToolTip, "RTDD", MyBase.App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_14LED, .ui49RTD_14Mode, .uiToolTip, "RTDE", MyBase.App)
        End With
    End Sub

    Private Sub Set49TCs()
        With _view
            ' The single thermal replica element is passed an empty suffix.
            ThermalProtectionSummaryController.Set49TC(.ui49TC_1LED, .ui49TC_1Mode, .uiToolTip, "", MyBase.App)
        End With
    End Sub

    ''' <summary>
    ''' All nine 50 elements are refreshed, while SetupForm toggles visibility only for 50-6 to
    ''' 50-9.
    ''' </summary>
    Private Sub Set50s()
        With _view
            CurrentProtectionSummaryController.Set50(.ui50_1LED, .ui50_1Mode, .uiToolTip, "1", MyBase.App)
            CurrentProtectionSummaryController.Set50(.ui50_2LED, .ui50_2Mode, .uiToolTip, "2", MyBase.App)
            CurrentProtectionSummaryController.Set50(.ui50_3LED, .ui50_3Mode, .uiToolTip, "3", MyBase.App)
            CurrentProtectionSummaryController.Set50(.ui50_4LED, .ui50_4Mode, .uiToolTip, "4", MyBase.App)
            CurrentProtectionSummaryController.Set50(.ui50_5LED, .ui50_5Mode, .uiToolTip, "5", MyBase.App)
            CurrentProtectionSummaryController.Set50(.ui50_6LED, .ui50_6Mode, .uiToolTip, "6", MyBase.App)
            CurrentProtectionSummaryController.Set50(.ui50_7LED, .ui50_7Mode, .uiToolTip, "7", MyBase.App)
            CurrentProtectionSummaryController.Set50(.ui50_8LED, .ui50_8Mode, .uiToolTip, "8", MyBase.App)
            CurrentProtectionSummaryController.Set50(.ui50_9LED, .ui50_9Mode, .uiToolTip, "9", MyBase.App)
        End With
    End Sub

    Private Sub Set50BFs()
        ' 50BF has only an LED, with no mode control or tooltip, and uses suffix "1".
        CurrentProtectionSummaryController.Set50BF(_view.ui50BFLED, "1", MyBase.App)
    End Sub

    ''' <summary>
    ''' All nine 51 elements are refreshed; only 51-6 to 51-9 have their visibility set in
    ''' SetupForm.
    ''' </summary>
    Private Sub Set51s()
        With _view
            CurrentProtectionSummaryController.Set51(.ui51_1LED, .ui51_1Mode, .uiToolTip, "1", MyBase.App)
            CurrentProtectionSummaryController.Set51(.ui51_2LED, .ui51_2Mode, .uiToolTip, "2", MyBase.App)
            CurrentProtectionSummaryController.Set51(.ui51_3LED, .ui51_3Mode, .uiToolTip, "3", MyBase.App)
            CurrentProtectionSummaryController.Set51(.ui51_4LED, .ui51_4Mode, .uiToolTip, "4", MyBase.App)
            CurrentProtectionSummaryController.Set51(.ui51_5LED, .ui51_5Mode, .uiToolTip, "5", MyBase.App)
            CurrentProtectionSummaryController.Set51(.ui51_6LED, .ui51_6Mode, .uiToolTip, "6", MyBase.App)
            CurrentProtectionSummaryController.Set51(.ui51_7LED, .ui51_7Mode, .uiToolTip, "7", MyBase.App)
            CurrentProtectionSummaryController.Set51(.ui51_8LED, .ui51_8Mode, .uiToolTip, "8", MyBase.App)
            CurrentProtectionSummaryController.Set51(.ui51_9LED, .ui51_9Mode, .uiToolTip, "9", MyBase.App)
        End With
    End Sub

    Private Sub Set55s()
        PowerProtectionSummaryController.Set55(_view.ui55LED, "", MyBase.App)
    End Sub

    Private Sub Set59s()
        With _view
            VoltageProtectionSummaryController.Set59(.ui59P_1LED, .ui59P_1Mode, .uiToolTip, "P1", MyBase.App)
            VoltageProtectionSummaryController.Set59(.ui59P_2LED, .ui59P_2Mode, .uiToolTip, "P2", MyBase.App)
            VoltageProtectionSummaryController.Set59(.ui59P_3LED, .ui59P_3Mode, .uiToolTip, "P3", MyBase.App)
            VoltageProtectionSummaryController.Set59(.ui59P_4LED, .ui59P_4Mode, .uiToolTip, "P4", MyBase.App)

            VoltageProtectionSummaryController.Set59X(.ui59X_1LED, .ui59X_1Mode, .uiToolTip, "X1", MyBase.App)
            VoltageProtectionSummaryController.Set59X(.ui59X_2LED, .ui59X_2Mode, .uiToolTip, "X2", MyBase.App)
            VoltageProtectionSummaryController.Set59X(.ui59X_3LED, .ui59X_3Mode, .uiToolTip, "X3", MyBase.App)
            VoltageProtectionSummaryController.Set59X(.ui59X_4LED, .ui59X_4Mode, .uiToolTip, "X4", MyBase.App)

        End With
    End Sub

    Private Sub Set66s()
        MotorProtectionSummaryController.Set66(_view.ui66_1LED, "", MyBase.App)
    End Sub

    ''' <summary>
    ''' The four reclose LEDs must be passed in this order, because Set79 cascades from the first to
    ''' the fourth.
    ''' </summary>
    Private Sub Set79s()
        With _view
            Set79(.uiReclose1LED, .uiReclose2LED, .uiReclose3LED, .uiReclose4LED, MyBase.App)
        End With
    End Sub

    ''' <summary>
    ''' All eight 81 elements are refreshed; visibility for 81-5 to 81-8 also drives
    ''' uiFrequencyMode2.
    ''' </summary>
    Private Sub Set81s()
        With _view
            FrequencyProtectionSummaryController.Set81(.ui81_1LED, .ui81_1Mode, .uiToolTip, "1", MyBase.App)
            FrequencyProtectionSummaryController.Set81(.ui81_2LED, .ui81_2Mode, .uiToolTip, "2", MyBase.App)
            FrequencyProtectionSummaryController.Set81(.ui81_3LED, .ui81_3Mode, .uiToolTip, "3", MyBase.App)
            FrequencyProtectionSummaryController.Set81(.ui81_4LED, .ui81_4Mode, .uiToolTip, "4", MyBase.App)
            FrequencyProtectionSummaryController.Set81(.ui81_5LED, .ui81_5Mode, .uiToolTip, "5", MyBase.App)
            FrequencyProtectionSummaryController.Set81(.ui81_6LED, .ui81_6Mode, .uiToolTip, "6", MyBase.App)
            FrequencyProtectionSummaryController.Set81(.ui81_7LED, .ui81_7Mode, .uiToolTip, "7", MyBase.App)
            FrequencyProtectionSummaryController.Set81(.ui81_8LED, .ui81_8Mode, .uiToolTip, "8", MyBase.App)
        End With
    End Sub

    Private Sub Set87s()
        With _view
            CurrentProtectionSummaryController.Set87(.ui87_1LED, .ui87_1Mode, .uiToolTip, "", MyBase.App)
        End With
    End Sub

    Private Sub Set87Ns()
        With _view
            ' 87N elements have only an LED, with no mode control or tooltip.
            CurrentProtectionSummaryController.Set87N(.ui87N_1LED, "1", MyBase.App)
            CurrentProtectionSummaryController.Set87N(.ui87N_2LED, "2", MyBase.App)
        End With
    End Sub

    ''' <summary>
    ''' Public, and it refreshes analog inputs 1 to 8 every time; SetupForm controls visibility only
    ''' at section level, through the analog input function and the RTD module settings.
    ''' </summary>
    Public Sub SetAnalogs()
        With _view
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_1LED, .uiANALOG_1Mode, .uiToolTip, "1", MyBase.App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_2LED, .uiANALOG_2Mode, .uiToolTip, "2", MyBase.App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_3LED, .uiANALOG_3Mode, .uiToolTip, "3", MyBase.App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_4LED, .uiANALOG_4Mode, .uiToolTip, "4", MyBase.App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_5LED, .uiANALOG_5Mode, .uiToolTip, "5", MyBase.App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_6LED, .uiANALOG_6Mode, .uiToolTip, "6", MyBase.App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_7LED, .uiANALOG_7Mode, .uiToolTip, "7", MyBase.App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_8LED, .uiANALOG_8Mode, .uiToolTip, "8", MyBase.App)
        End With
    End Sub

End Class ' End Of Class ProtectionSummaryController
