' Fills every LED and mode label on the system summary screen by calling the static setters of the
' per-area summary controllers, passing each the view's own controls, an instance string and App.
' Initialize casts the application and the view into two fields before the base initialization
' runs. SetLEDS then walks eighteen group methods in a fixed order inside one Try block. Only the
' impedance group needs the phase-connection interface. The setting group row reuses
' GeneralSummaryController.SetSGCSummaryState, so it follows the same rules as the general summary
' screen.
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Drives the system summary screen, handing each LED to the per-area summary controller that
''' sets it on its own screen.
''' </summary>
Public Class SystemSummaryController
    Inherits BaseSummaryController

    ''' <summary>
    ''' The view typed as SystemSummary, so the group methods can reach named controls such as
    ''' ui50_1LED. It is set once, in Initialize.
    ''' </summary>
    Private _view As SystemSummary
    ''' <summary>
    ''' The app passed to Initialize, seen through IPhaseConnectionApp. Only SetImpedanceGroup reads
    ''' it.
    ''' </summary>
    Private _phaseApp As IPhaseConnectionApp

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' DirectCast throws InvalidCastException here if the application does not implement
        ' IPhaseConnectionApp, so a host without it fails at initialization rather than on the
        ' first impedance refresh.
        _phaseApp = DirectCast(app, IPhaseConnectionApp)
        ' Both fields are filled before MyBase.Initialize, so they are already set for anything
        ' that runs from within it. CType throws if the view is not a SystemSummary.
        _view = CType(Me.View, SystemSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' An exception is logged; the groups after it keep their LEDs for this pass.
    ''' </summary>
    Protected Overrides Sub SetLEDS()
        ' One Try covers all eighteen calls, so moving a group earlier or later changes which
        ' groups a failure skips.
        Try
            SetCurrentGroup()
            SetCurrentDifferentialGroup()
            SetVoltageGroup()
            SetBreakerFailureGroup()
            SetFrequencyGroup()
            SetPowerGroup()
            SetImpedanceGroup()
            SetSettingGroupGroup()
            SetReclosingGroup()
            SetMotorGroup()
            SetThermalGroup()
            SetRemoteAnalogGroup()
            SetSynchronizerGroup()
            SetLogicFunctionGroup()
            SetVirtualSwitchesGroup()
            SetTransformerMonitorGroup()
            SetBreakerMonitoringGroup()
            SetDemandMeteringGroup()
        Catch ex As Exception
            ' The exception is swallowed after logging, so SetLEDS always returns normally to its
            ' caller.
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Element 37 has one instance here, and 50 and 51 have nine each. Every call names its own LED
    ''' and mode label, so the view's controls fix how many instances this screen can show.
    ''' </summary>
    Private Sub SetCurrentGroup()
        With _view
            CurrentProtectionSummaryController.Set37(.ui37_1LED, .ui37_1Mode, .uiToolTip, "1", App)

            CurrentProtectionSummaryController.Set50(.ui50_1LED, .ui50_1Mode, .uiToolTip, "1", App)
            CurrentProtectionSummaryController.Set50(.ui50_2LED, .ui50_2Mode, .uiToolTip, "2", App)
            CurrentProtectionSummaryController.Set50(.ui50_3LED, .ui50_3Mode, .uiToolTip, "3", App)
            CurrentProtectionSummaryController.Set50(.ui50_4LED, .ui50_4Mode, .uiToolTip, "4", App)
            CurrentProtectionSummaryController.Set50(.ui50_5LED, .ui50_5Mode, .uiToolTip, "5", App)
            CurrentProtectionSummaryController.Set50(.ui50_6LED, .ui50_6Mode, .uiToolTip, "6", App)
            CurrentProtectionSummaryController.Set50(.ui50_7LED, .ui50_7Mode, .uiToolTip, "7", App)
            CurrentProtectionSummaryController.Set50(.ui50_8LED, .ui50_8Mode, .uiToolTip, "8", App)
            CurrentProtectionSummaryController.Set50(.ui50_9LED, .ui50_9Mode, .uiToolTip, "9", App)

            CurrentProtectionSummaryController.Set51(.ui51_1LED, .ui51_1Mode, .uiToolTip, "1", App)
            CurrentProtectionSummaryController.Set51(.ui51_2LED, .ui51_2Mode, .uiToolTip, "2", App)
            CurrentProtectionSummaryController.Set51(.ui51_3LED, .ui51_3Mode, .uiToolTip, "3", App)
            CurrentProtectionSummaryController.Set51(.ui51_4LED, .ui51_4Mode, .uiToolTip, "4", App)
            CurrentProtectionSummaryController.Set51(.ui51_5LED, .ui51_5Mode, .uiToolTip, "5", App)
            CurrentProtectionSummaryController.Set51(.ui51_6LED, .ui51_6Mode, .uiToolTip, "6", App)
            CurrentProtectionSummaryController.Set51(.ui51_7LED, .ui51_7Mode, .uiToolTip, "7", App)
            CurrentProtectionSummaryController.Set51(.ui51_8LED, .ui51_8Mode, .uiToolTip, "8", App)
            CurrentProtectionSummaryController.Set51(.ui51_9LED, .ui51_9Mode, .uiToolTip, "9", App)
        End With
    End Sub

    Private Sub SetCurrentDifferentialGroup()
        With _view
            ' 87 is passed an empty instance string, while 87N gets "1" and "2". The 87N calls
            ' take only the LED, with no mode label or tooltip.
            CurrentProtectionSummaryController.Set87(.ui87_1LED, .ui87_1Mode, .uiToolTip, "", App)
            CurrentProtectionSummaryController.Set87N(.ui87N_1LED, "1", App)
            CurrentProtectionSummaryController.Set87N(.ui87N_2LED, "2", App)
        End With
    End Sub

    Private Sub SetVoltageGroup()
        With _view
            ' 24, 25 and 78V take only an LED and an empty instance string, with no mode label.
            VoltageProtectionSummaryController.Set24(.ui24LED, "", App)
            VoltageProtectionSummaryController.Set25(.ui25LED, "", App)
            VoltageProtectionSummaryController.Set78V(.ui78V_LED, "", App)

            ' P1 to P5 for 27P, X1 to X4 for 27X, 59P and 59X.
            VoltageProtectionSummaryController.Set27(.ui27P_1LED, .ui27P_1Mode, .uiToolTip, "P1", App)
            VoltageProtectionSummaryController.Set27(.ui27P_2LED, .ui27P_2Mode, .uiToolTip, "P2", App)
            VoltageProtectionSummaryController.Set27(.ui27P_3LED, .ui27P_3Mode, .uiToolTip, "P3", App)
            VoltageProtectionSummaryController.Set27(.ui27P_4LED, .ui27P_4Mode, .uiToolTip, "P4", App)
            VoltageProtectionSummaryController.Set27(.ui27P_5LED, .ui27P_5Mode, .uiToolTip, "P5", App)

            VoltageProtectionSummaryController.Set27X(.ui27X_1LED, .ui27X_1Mode, .uiToolTip, "X1", App)
            VoltageProtectionSummaryController.Set27X(.ui27X_2LED, .ui27X_2Mode, .uiToolTip, "X2", App)
            VoltageProtectionSummaryController.Set27X(.ui27X_3LED, .ui27X_3Mode, .uiToolTip, "X3", App)
            VoltageProtectionSummaryController.Set27X(.ui27X_4LED, .ui27X_4Mode, .uiToolTip, "X4", App)

            ' 59P stops at P4 while 27P goes to P5. These voltage instance strings keep their P or
            ' X prefix instead of the bare digits the current groups use.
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

    Private Sub SetBreakerFailureGroup()
        ' Breaker failure is set through the current protection controller, with instance "1" and
        ' no mode label.
        CurrentProtectionSummaryController.Set50BF(_view.ui50BFLED, "1", App)
    End Sub

    Private Sub SetFrequencyGroup()
        With _view
            ' Eight 81 elements, instances "1" to "8", each with its own LED and mode label.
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

    Private Sub SetPowerGroup()
        With _view
            ' The two 32 elements get mode labels, while 40Q and 55 are LED only with an empty
            ' instance.
            PowerProtectionSummaryController.Set32(.ui32_1LED, .ui32_1Mode, .uiToolTip, "1", App)
            PowerProtectionSummaryController.Set32(.ui32_2LED, .ui32_2Mode, .uiToolTip, "2", App)
            PowerProtectionSummaryController.Set40Q(.ui40QLED, "", App)
            PowerProtectionSummaryController.Set55(.ui55LED, "", App)
        End With
    End Sub

    Private Sub SetImpedanceGroup()
        With _view
            ' Read once per pass, so 21-1, 21-2 and 78OOS all see the same connection type. 40Z is
            ' not given it.
            Dim isSinglePhase = _phaseApp.IsSinglePhaseConnection
            ImpedanceSummaryController.Set21_1(.ui21_1LED, "", App, isSinglePhase)
            ImpedanceSummaryController.Set21_2(.ui21_2LED, "", App, isSinglePhase)
            ImpedanceSummaryController.Set40Z(.ui40ZLED, "", App)
            ImpedanceSummaryController.Set78OOS(.ui78OOS_LED, "", App, isSinglePhase)
        End With
    End Sub

    Private Sub SetSettingGroupGroup()
        With _view
            ' This is the same shared routine the general summary screen uses, so both screens
            ' agree. For example, mode "0" with SG2Monitor at 2 gives Good, type Dynamic and
            ' monitor "792". With monitor 5, threshold "0" and a non-zero time it gives CLP and
            ' "IG".
            GeneralSummaryController.SetSGCSummaryState(1, .uiSettingGroup1LED, .uiGroup1Text, .uiGroup1Monitor, .uiToolTip, App)
            GeneralSummaryController.SetSGCSummaryState(2, .uiSettingGroup2LED, .uiGroup2Text, .uiGroup2Monitor, .uiToolTip, App)
            GeneralSummaryController.SetSGCSummaryState(3, .uiSettingGroup3LED, .uiGroup3Text, .uiGroup3Monitor, .uiToolTip, App)
        End With
    End Sub

    Private Sub SetReclosingGroup()
        With _view
            ' All four reclose LEDs go to one call, which takes no mode labels, tooltip or
            ' instance string.
            ProtectionSummaryController.Set79(.uiReclose1LED, .uiReclose2LED, .uiReclose3LED, .uiReclose4LED, App)
        End With
    End Sub

    Private Sub SetMotorGroup()
        ' 48 and 66 each have a single LED with an empty instance string, reached directly on
        ' _view.
        MotorProtectionSummaryController.Set48(_view.ui48_1LED, "", App)
        MotorProtectionSummaryController.Set66(_view.ui66_1LED, "", App)
    End Sub

    Private Sub SetThermalGroup()
        With _view
            ' RTD 10 to 14 are RTDA to RTDE.
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_1LED, .ui49RTD_1Mode, .uiToolTip, "RTD1", App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_2LED, .ui49RTD_2Mode, .uiToolTip, "RTD2", App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_3LED, .ui49RTD_3Mode, .uiToolTip, "RTD3", App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_4LED, .ui49RTD_4Mode, .uiToolTip, "RTD4", App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_5LED, .ui49RTD_5Mode, .uiToolTip, "RTD5", App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_6LED, .ui49RTD_6Mode, .uiToolTip, "RTD6", App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_7LED, .ui49RTD_7Mode, .uiToolTip, "RTD7", App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_8LED, .ui49RTD_8Mode, .uiToolTip, "RTD8", App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_9LED, .ui49RTD_9Mode, .uiToolTip, "RTD9", App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_10LED, .ui49RTD_10Mode, .uiToolTip, "RTDA", App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_11LED, .ui49RTD_11Mode, .uiToolTip, "RTDB", App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_12LED, .ui49RTD_12Mode, .uiToolTip, "RTDC", App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_13LED, .ui49RTD_13Mode, .uiToolTip, "RTDD", App)
            ThermalProtectionSummaryController.Set49RTD(.ui49RTD_14LED, .ui49RTD_14Mode, .uiToolTip, "RTDE", App)
            ' The 49TC element is a single instance with an empty string and its own mode label,
            ' set after the fourteen RTD calls.
            ThermalProtectionSummaryController.Set49TC(.ui49TC_1LED, .ui49TC_1Mode, .uiToolTip, "", App)
        End With
    End Sub

    Private Sub SetRemoteAnalogGroup()
        With _view
            ' Eight remote analog inputs, instances "1" to "8", each with an LED and a mode label.
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_1LED, .uiANALOG_1Mode, .uiToolTip, "1", App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_2LED, .uiANALOG_2Mode, .uiToolTip, "2", App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_3LED, .uiANALOG_3Mode, .uiToolTip, "3", App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_4LED, .uiANALOG_4Mode, .uiToolTip, "4", App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_5LED, .uiANALOG_5Mode, .uiToolTip, "5", App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_6LED, .uiANALOG_6Mode, .uiToolTip, "6", App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_7LED, .uiANALOG_7Mode, .uiToolTip, "7", App)
            RemAnalogInputsSummaryController.SetAnalog(.uiANALOG_8LED, .uiANALOG_8Mode, .uiToolTip, "8", App)
        End With
    End Sub

    Private Sub SetSynchronizerGroup()
        ' The 25A synchronizer gets its LED, mode label and tooltip from _view, with an empty
        ' instance string.
        ControlProtectionSummaryController.Set25A(_view.ui25A_LED, _view.ui25A_Mode, _view.uiToolTip, "", App)
    End Sub

    Private Sub SetLogicFunctionGroup()
        With _view
            ' Set62 and Set86 take the element from the LED's description ("62-3" reads 62_3's settings).
            ControlProtectionSummaryController.Set62(.ui62_1LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_2LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_3LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_4LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_5LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_6LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_7LED, "", App)
            ControlProtectionSummaryController.Set62(.ui62_8LED, "", App)
            ControlProtectionSummaryController.Set86(.ui86_1LED, "", App)
            ControlProtectionSummaryController.Set86(.ui86_2LED, "", App)
        End With
    End Sub

    Private Sub SetVirtualSwitchesGroup()
        With _view
            ' Each 43 switch passes the mode and name setting constants of its own index plus its
            ' name label. Pairing switch 2's LED with _43MODE1NAME would feed switch 1's setting
            ' names to it.
            ControlProtectionSummaryController.Set43(.ui43_1LED, "", ControlProtectionSummaryController._43MODE1NAME, ControlProtectionSummaryController._43NAME1NAME, .ui43_1Name, App)
            ControlProtectionSummaryController.Set43(.ui43_2LED, "", ControlProtectionSummaryController._43MODE2NAME, ControlProtectionSummaryController._43NAME2NAME, .ui43_2Name, App)
            ControlProtectionSummaryController.Set43(.ui43_3LED, "", ControlProtectionSummaryController._43MODE3NAME, ControlProtectionSummaryController._43NAME3NAME, .ui43_3Name, App)
            ControlProtectionSummaryController.Set43(.ui43_4LED, "", ControlProtectionSummaryController._43MODE4NAME, ControlProtectionSummaryController._43NAME4NAME, .ui43_4Name, App)
            ControlProtectionSummaryController.Set43(.ui43_5LED, "", ControlProtectionSummaryController._43MODE5NAME, ControlProtectionSummaryController._43NAME5NAME, .ui43_5Name, App)
            ' 101 is LED only, with an empty instance string.
            ControlProtectionSummaryController.Set101(.ui101LED, "", App)
        End With
    End Sub

    Private Sub SetTransformerMonitorGroup()
        ' The transformer monitor LED takes no instance string, only the LED and App.
        AlarmSummaryController.Set51TFLED(_view.ui51TF_1LED, App)
    End Sub

    Private Sub SetBreakerMonitoringGroup()
        With _view
            AlarmSummaryController.SetBreakerDutyLED(.uiBreakerDutyLED, "", App)
            ' Each alarm's LED gets its type and threshold setting names, while the type labels
            ' below use only the type name. The LED and label of one alarm must therefore use the
            ' same index.
            AlarmSummaryController.SetBkrAlarmLED(.uiBreakerAlarm1LED, AlarmSummaryController.BKRALARM1TYPE, AlarmSummaryController.BKRALARM1THRESHOLD, "", App)
            AlarmSummaryController.SetBkrAlarmLED(.uiBreakerAlarm2LED, AlarmSummaryController.BKRALARM2TYPE, AlarmSummaryController.BKRALARM2THRESHOLD, "", App)
            AlarmSummaryController.SetBkrAlarmLED(.uiBreakerAlarm3LED, AlarmSummaryController.BKRALARM3TYPE, AlarmSummaryController.BKRALARM3THRESHOLD, "", App)
            AlarmSummaryController.SetBkrAlarmTypeLabel(.uiBreakerAlarm1Mode, AlarmSummaryController.BKRALARM1TYPE, "", App)
            AlarmSummaryController.SetBkrAlarmTypeLabel(.uiBreakerAlarm2Mode, AlarmSummaryController.BKRALARM2TYPE, "", App)
            AlarmSummaryController.SetBkrAlarmTypeLabel(.uiBreakerAlarm3Mode, AlarmSummaryController.BKRALARM3TYPE, "", App)
        End With
    End Sub

    Private Sub SetDemandMeteringGroup()
        With _view
            ' Each interval LED takes its own interval constant: the same constants the demand
            ' LEDs below are paired with.
            AlarmSummaryController.setDemandInterval(.uiPhaseIntervalLED, AlarmSummaryController.DEMANDSPHASEINT, "", App)
            AlarmSummaryController.setDemandInterval(.uiNeutralIntervalLED, AlarmSummaryController.DEMANDSNEUTRALINT, "", App)
            AlarmSummaryController.setDemandInterval(.uiNegSeqIntervalLED, AlarmSummaryController.DEMANDSNEGSEQINT, "", App)

            ' Phase current, watts, vars and apparent power pair with the phase interval.
            AlarmSummaryController.setDemandLED(.uiPhaseCurrentLED, AlarmSummaryController.DEMANDSPHASECURRENTSET, AlarmSummaryController.DEMANDSPHASEINT, "", App)
            AlarmSummaryController.setDemandLED(.uiForwardWattsLED, AlarmSummaryController.DEMANDSREALPOWERFORSET, AlarmSummaryController.DEMANDSPHASEINT, "", App)
            AlarmSummaryController.setDemandLED(.uiReverseWattsLED, AlarmSummaryController.DEMANDSREALPOWERREVSET, AlarmSummaryController.DEMANDSPHASEINT, "", App)
            AlarmSummaryController.setDemandLED(.uiForwardVarsLED, AlarmSummaryController.DEMANDSREACTIVEPOWERFORSET, AlarmSummaryController.DEMANDSPHASEINT, "", App)
            AlarmSummaryController.setDemandLED(.uiReverseVarsLED, AlarmSummaryController.DEMANDSREACTIVEPOWERREVSET, AlarmSummaryController.DEMANDSPHASEINT, "", App)
            AlarmSummaryController.setDemandLED(.uiApparentPowerLED, AlarmSummaryController.DEMANDSAPPARENTPOWERSET, AlarmSummaryController.DEMANDSPHASEINT, "", App)
            ' Neutral and negative-sequence current pair with their own intervals, not the phase
            ' interval.
            AlarmSummaryController.setDemandLED(.uiNeutralCurrentLED, AlarmSummaryController.DEMANDSNEUTRALCURRENTSET, AlarmSummaryController.DEMANDSNEUTRALINT, "", App)
            AlarmSummaryController.setDemandLED(.uiNegSeqCurrentLED, AlarmSummaryController.DEMANDSNEGSEQCURRENTSET, AlarmSummaryController.DEMANDSNEGSEQINT, "", App)
        End With
    End Sub

End Class
