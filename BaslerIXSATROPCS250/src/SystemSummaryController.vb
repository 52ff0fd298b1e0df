' Fills the LEDs, mode labels and tooltips of the system summary screen by handing each
' protection, control and metering element to shared methods of the specialised summary
' controllers. The overridden SetLEDS runs eleven group methods in a fixed order. Each group
' method passes a view control, together with an element suffix or settings key names, and the
' application object. The typed view is cached in _view during Initialize, so every Set method
' depends on Initialize having run first.
Imports Basler.IXSATRO.MainLibrary

Public Class SystemSummaryController
    Inherits BaseSummaryController

#Region "Properties"

    ''' <summary>
    ''' Typed reference to the base View; it is needed to reach the summary screen's named LEDs,
    ''' labels and shared tooltip.
    ''' </summary>
    Private _view As SystemSummary

#End Region

    ''' <summary>
    ''' No work here; the view is only available once Initialize runs.
    ''' </summary>
    Public Sub New()
    End Sub

    Protected Overrides Sub Initialize(app As Basler.IXSATRO.MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        ' The cast happens before base initialization, so _view is already set if that
        ' initialization reaches a Set method. The cast throws if the view is not a SystemSummary.
        _view = CType(Me.View, SystemSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetLEDS()
        ' All groups share one Try, so an exception in one group is logged and the groups after it
        ' are not updated in that pass. Reclosing runs before setting groups, which is not the
        ' order in which the group methods are declared.
        Try
            SetCurrentGroup()
            SetVoltageGroup()
            SetBreakerFailureGroup()
            SetFrequencyGroup()
            SetPowerGroup()
            SetLogicFunctionGroup()
            SetReclosingGroup()
            SetSettingGroupGroup()
            SetVirtualSwitchesGroup()
            SetBreakerMonitoringGroup()
            SetDemandMeteringGroup()
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Private Sub SetCurrentGroup()
        Set50s()
        Set51s()
    End Sub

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

    Private Sub SetPowerGroup()
        Set32s()
    End Sub

    Private Sub SetLogicFunctionGroup()
        Set62s()
        Set86s()
    End Sub

    Private Sub SetSettingGroupGroup()
        SetSetGroups()
    End Sub

    Private Sub SetReclosingGroup()
        Set79s()
    End Sub

    Private Sub SetVirtualSwitchesGroup()
        Set43s()
        Set101s()
    End Sub

    Private Sub SetBreakerMonitoringGroup()
        With _view
            ' Sets one duty LED, then three alarm LEDs that each use their own type and threshold
            ' keys, then the matching mode labels, which need only the type key.
            AlarmSummaryController.SetBreakerDutyLED(.uiBreakerDutyLED, "", App)
            AlarmSummaryController.SetBkrAlarmLED(.uiBreakerAlarm1LED, "Alarm1Type", "Alarm1Threshold", "", App)
            AlarmSummaryController.SetBkrAlarmLED(.uiBreakerAlarm2LED, "Alarm2Type", "Alarm2Threshold", "", App)
            AlarmSummaryController.SetBkrAlarmLED(.uiBreakerAlarm3LED, "Alarm3Type", "Alarm3Threshold", "", App)

            AlarmSummaryController.SetBkrAlarmTypeLabel(.uiBreakerAlarm1Mode, "Alarm1Type", "", App)
            AlarmSummaryController.SetBkrAlarmTypeLabel(.uiBreakerAlarm2Mode, "Alarm2Type", "", App)
            AlarmSummaryController.SetBkrAlarmTypeLabel(.uiBreakerAlarm3Mode, "Alarm3Type", "", App)

        End With
    End Sub

    Private Sub SetDemandMeteringGroup()
        With _view
            ' Interval LEDs are set first. Each demand LED is then tied to the interval key of its
            ' quantity: phase current, forward and reverse watts and vars, and apparent power all
            ' follow IntervalPhase, while neutral and negative-sequence currents each use their
            ' own interval key.
            AlarmSummaryController.setDemandInterval(.uiPhaseIntervalLED, "IntervalPhase", "", App)
            AlarmSummaryController.setDemandInterval(.uiNeutralIntervalLED, "IntervalNeutral", "", App)
            AlarmSummaryController.setDemandInterval(.uiNegSeqIntervalLED, "IntervalNegSeq", "", App)

            AlarmSummaryController.setDemandLED(.uiPhaseCurrentLED, "CurrentPhase", "IntervalPhase", "", App)
            AlarmSummaryController.setDemandLED(.uiForwardWattsLED, "RealPowerForward", "IntervalPhase", "", App)
            AlarmSummaryController.setDemandLED(.uiReverseWattsLED, "RealPowerReverse", "IntervalPhase", "", App)
            AlarmSummaryController.setDemandLED(.uiForwardVarsLED, "ReactivePowerForward", "IntervalPhase", "", App)
            AlarmSummaryController.setDemandLED(.uiReverseVarsLED, "ReactivePowerReverse", "IntervalPhase", "", App)
            AlarmSummaryController.setDemandLED(.uiApparentPowerLED, "ApparentPowerSPos", "IntervalPhase", "", App)
            AlarmSummaryController.setDemandLED(.uiNeutralCurrentLED, "CurrentNeutral", "IntervalNeutral", "", App)
            AlarmSummaryController.setDemandLED(.uiNegSeqCurrentLED, "CurrentNegSeq", "IntervalNegSeq", "", App)

        End With
    End Sub

    Private Sub Set24s()
        ' Set24 and Set25 each drive a single LED, with no mode label, tooltip or element suffix.
        VoltageProtectionSummaryController.Set24(_view.ui24LED, "", App)
    End Sub

    Private Sub Set25s()
        VoltageProtectionSummaryController.Set25(_view.ui25LED, "", App)
    End Sub

    Private Sub Set27s()
        With _view
            ' Five elements with suffixes P1 to P5 go through Set27, and four with suffixes X1 to
            ' X4 go through Set27X, all sharing the view's single tooltip.
            VoltageProtectionSummaryController.Set27(.ui27P_1LED, .ui27P_1Mode, .uiToolTip, "P1", App)
            VoltageProtectionSummaryController.Set27(.ui27P_2LED, .ui27P_2Mode, .uiToolTip, "P2", App)
            VoltageProtectionSummaryController.Set27(.ui27P_3LED, .ui27P_3Mode, .uiToolTip, "P3", App)
            VoltageProtectionSummaryController.Set27(.ui27P_4LED, .ui27P_4Mode, .uiToolTip, "P4", App)
            VoltageProtectionSummaryController.Set27(.ui27P_5LED, .ui27P_5Mode, .uiToolTip, "P5", App)

            VoltageProtectionSummaryController.Set27X(.ui27X_1LED, .ui27X_1Mode, .uiToolTip, "X1", App)
            VoltageProtectionSummaryController.Set27X(.ui27X_2LED, .ui27X_2Mode, .uiToolTip, "X2", App)
            VoltageProtectionSummaryController.Set27X(.ui27X_3LED, .ui27X_3Mode, .uiToolTip, "X3", App)
            VoltageProtectionSummaryController.Set27X(.ui27X_4LED, .ui27X_4Mode, .uiToolTip, "X4", App)
        End With
    End Sub

    Private Sub Set32s()
        With _view
            ' Two elements, with suffixes "1" and "2", each with an LED, a mode label and the
            ' shared tooltip.
            PowerProtectionSummaryController.Set32(.ui32_1LED, .ui32_1Mode, .uiToolTip, "1", App)
            PowerProtectionSummaryController.Set32(.ui32_2LED, .ui32_2Mode, .uiToolTip, "2", App)
        End With
    End Sub

    Private Sub Set43s()
        With _view
            ' Five switches, each given its own mode key and name-label key. The key prefix runs
            ' _43, _143, _243, _343 and _443 for switches 1 to 5, so adding a switch means
            ' following that pattern rather than the control numbering.
            ControlProtectionSummaryController.Set43(.ui43_1LED, "", "_43Mode", "_43NameLabel", .ui43_1Name, App)
            ControlProtectionSummaryController.Set43(.ui43_2LED, "", "_143Mode", "_143NameLabel", .ui43_2Name, App)
            ControlProtectionSummaryController.Set43(.ui43_3LED, "", "_243Mode", "_243NameLabel", .ui43_3Name, App)
            ControlProtectionSummaryController.Set43(.ui43_4LED, "", "_343Mode", "_343NameLabel", .ui43_4Name, App)
            ControlProtectionSummaryController.Set43(.ui43_5LED, "", "_443Mode", "_443NameLabel", .ui43_5Name, App)
        End With
    End Sub

    Private Sub Set50s()
        With _view
            ' Six elements with suffixes 1 to 6, each with an LED, a mode label and the shared
            ' tooltip.
            CurrentProtectionSummaryController.Set50(.ui50_1LED, .ui50_1Mode, .uiToolTip, "1", App)
            CurrentProtectionSummaryController.Set50(.ui50_2LED, .ui50_2Mode, .uiToolTip, "2", App)
            CurrentProtectionSummaryController.Set50(.ui50_3LED, .ui50_3Mode, .uiToolTip, "3", App)
            CurrentProtectionSummaryController.Set50(.ui50_4LED, .ui50_4Mode, .uiToolTip, "4", App)
            CurrentProtectionSummaryController.Set50(.ui50_5LED, .ui50_5Mode, .uiToolTip, "5", App)
            CurrentProtectionSummaryController.Set50(.ui50_6LED, .ui50_6Mode, .uiToolTip, "6", App)
        End With
    End Sub

    Private Sub Set50BFs()
        ' A single breaker-failure LED with suffix "1" and no mode label.
        CurrentProtectionSummaryController.Set50BF(_view.ui50BFLED, "1", App)
    End Sub

    Private Sub Set51s()
        With _view
            ' Seven elements with suffixes 1 to 7, one more than Set50s, using the same argument
            ' pattern.
            CurrentProtectionSummaryController.Set51(.ui51_1LED, .ui51_1Mode, .uiToolTip, "1", App)
            CurrentProtectionSummaryController.Set51(.ui51_2LED, .ui51_2Mode, .uiToolTip, "2", App)
            CurrentProtectionSummaryController.Set51(.ui51_3LED, .ui51_3Mode, .uiToolTip, "3", App)
            CurrentProtectionSummaryController.Set51(.ui51_4LED, .ui51_4Mode, .uiToolTip, "4", App)
            CurrentProtectionSummaryController.Set51(.ui51_5LED, .ui51_5Mode, .uiToolTip, "5", App)
            CurrentProtectionSummaryController.Set51(.ui51_6LED, .ui51_6Mode, .uiToolTip, "6", App)
            CurrentProtectionSummaryController.Set51(.ui51_7LED, .ui51_7Mode, .uiToolTip, "7", App)
        End With
    End Sub

    Private Sub Set59s()
        With _view
            ' Four elements with suffixes P1 to P4 go through Set59, and four with suffixes X1 to
            ' X4 go through Set59X; unlike Set27s, there is no fifth P element.
            VoltageProtectionSummaryController.Set59(.ui59P_1LED, .ui59P_1Mode, .uiToolTip, "P1", App)
            VoltageProtectionSummaryController.Set59(.ui59P_2LED, .ui59P_2Mode, .uiToolTip, "P2", App)
            VoltageProtectionSummaryController.Set59(.ui59P_3LED, .ui59P_3Mode, .uiToolTip, "P3", App)
            VoltageProtectionSummaryController.Set59(.ui59P_4LED, .ui59P_4Mode, .uiToolTip, "P4", App)

            VoltageProtectionSummaryController.Set59X(.ui59X_1LED, .ui59X_1Mode, .uiToolTip, "X1", App)
            VoltageProtectionSummaryController.Set59X(.ui59X_2LED, .ui59X_2Mode, .uiToolTip, "X2", App)
            VoltageProtectionSummaryController.Set59X(.ui59X_3LED, .ui59X_3Mode, .uiToolTip, "X3", App)
            VoltageProtectionSummaryController.Set59X(.ui59X_4LED, .ui59X_4Mode, .uiToolTip, "X4", App)
        End With
    End Sub

    Private Sub Set62s()
        With _view
            ' Eight LEDs are passed one by one with identical remaining arguments; no element
            ' number is passed, so the LED control itself is the only argument that differs.
            ControlProtectionSummaryController.Set62(.ui62_1LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_2LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_3LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_4LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_5LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_6LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_7LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_8LED, "", App)
        End With
    End Sub

    Private Sub Set79s()
        With _view
            ' All four reclose LEDs go in one call, with no suffix or mode label.
            ProtectionSummaryController.Set79(.uiReclose1LED, .uiReclose2LED, .uiReclose3LED, .uiReclose4LED, App)
        End With
    End Sub

    Private Sub Set81s()
        With _view
            ' Eight elements with suffixes 1 to 8, each with an LED, a mode label and the shared
            ' tooltip.
            FrequencyProtectionSummaryController.Set81(.ui81_1LED, .ui81_1Mode, .uiToolTip, "1", App)
            FrequencyProtectionSummaryController.Set81(.ui81_2LED, .ui81_2Mode, .uiToolTip, "2", App)
            FrequencyProtectionSummaryController.Set81(.ui81_3LED, .ui81_3Mode, .uiToolTip, "3", App)
            FrequencyProtectionSummaryController.Set81(.ui81_4LED, .ui81_4Mode, .uiToolTip, "4", App)
            FrequencyProtectionSummaryController.Set81(.ui81_5LED, .ui81_5Mode, .uiToolTip, "5", App)
            FrequencyProtectionSummaryController.Set81(.ui81_6LED, .ui81_6Mode, .uiToolTip, "6", App)
            FrequencyProtectionSummaryController.Set81(.ui81_7LED, .ui81_7Mode, .uiToolTip, "7", App)
            FrequencyProtectionSummaryController.Set81(.ui81_8LED, .ui81_8Mode, .uiToolTip, "8", App)
        End With
    End Sub

    Private Sub Set86s()
        ' Two LEDs with identical remaining arguments, as in Set62s.
        ControlProtectionSummaryController.Set86(_view.ui86_1LED, "", App)
        ControlProtectionSummaryController.Set86(_view.ui86_2LED, "", App)
    End Sub

    Private Sub Set101s()
        ControlProtectionSummaryController.Set101(_view.ui101LED, "", App)
    End Sub

    Private Sub SetSetGroups()
        With _view
            ' Setting groups 1 to 3 are identified by an integer number rather than a string
            ' suffix; each has its LED, text, monitor control and the shared tooltip.
            GeneralSummaryController.SetSGCSummaryState(1, .uiSettingGroup1LED, .uiGroup1Text, .uiGroup1Monitor, .uiToolTip, App)
            GeneralSummaryController.SetSGCSummaryState(2, .uiSettingGroup2LED, .uiGroup2Text, .uiGroup2Monitor, .uiToolTip, App)
            GeneralSummaryController.SetSGCSummaryState(3, .uiSettingGroup3LED, .uiGroup3Text, .uiGroup3Monitor, .uiToolTip, App)
        End With
    End Sub

End Class
