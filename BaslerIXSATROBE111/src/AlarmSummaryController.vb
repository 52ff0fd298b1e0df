' Fills the alarm summary screen's LEDs and labels from the relay settings held by the
' application. SetLEDS sends each indicator through a Public Shared helper. The helper pairs the
' indicator with a settings view name, a mode setting and one or more value settings, then passes
' them with a requirement and checking rule to the inherited SetLED. The string constants are the
' view and setting names used in those lookups, grouped by screen: breaker monitoring, demands and
' transformer aging. The helpers take the view suffix and application as arguments, so other
' screens can call them without a controller instance.
Imports Basler.IXSATRO.MainLibrary

Public Class AlarmSummaryController
    Inherits BaseSummaryController
    'breaker monitoring screen - dac name breakermonitoringview
    Public Const BKRMONVIEWNAME As String = "BreakerMonitoringView"
    ''' <summary>
    ''' BKRMONMODE with BKRMONSET1 and BKRMONSET2 feed the breaker duty LED; the three alarm type
    ''' and threshold pairs feed the three breaker alarm LEDs and their type labels.
    ''' </summary>
    Public Const BKRMONMODE As String = "BMMode"
    Public Const BKRMONSET1 As String = "Exponent"
    Public Const BKRMONSET2 As String = "MaxDuty"
    Public Const BKRALARM1TYPE As String = "Alarm1Type"
    Public Const BKRALARM1THRESHOLD As String = "Alarm1Threshold"
    Public Const BKRALARM2TYPE As String = "Alarm2Type"
    Public Const BKRALARM2THRESHOLD As String = "Alarm2Threshold"
    Public Const BKRALARM3TYPE As String = "Alarm3Type"
    Public Const BKRALARM3THRESHOLD As String = "Alarm3Threshold"
    'DemandsView
    Public Const DEMANDSVIEWNAME As String = "DemandsView"
    ''' <summary>
    ''' The three interval names drive the interval LEDs and are also passed as the second setting
    ''' each demand LED checks.
    ''' </summary>
    Public Const DEMANDSPHASEINT As String = "IntervalPhase"
    Public Const DEMANDSNEUTRALINT As String = "IntervalNeutral"
    Public Const DEMANDSNEGSEQINT As String = "IntervalNegSeq"
    Public Const DEMANDSPHASECURRENTSET As String = "CurrentPhase"
    Public Const DEMANDSNEUTRALCURRENTSET As String = "CurrentNeutral"
    Public Const DEMANDSNEGSEQCURRENTSET As String = "CurrentNegSeq"
    Public Const DEMANDSREALPOWERFORSET As String = "RealPowerForward"
    Public Const DEMANDSREALPOWERREVSET As String = "RealPowerReverse"
    Public Const DEMANDSREACTIVEPOWERFORSET As String = "ReactivePowerForward"
    Public Const DEMANDSREACTIVEPOWERREVSET As String = "ReactivePowerReverse"
    Public Const DEMANDSAPPARENTPOWERSET As String = "ApparentPowerSPos"

    'Transformer Aging
    Public Const _51TFVIEWNAME As String = "_51TFView"
    Public Const _51TFBASECURRENT As String = "BaseCurrent"
    Public Const _51TFGROUP1THRESHOLD As String = "_51TFCurveGroup1Threshold"
    Public Const _51TFGROUP2THRESHOLD As String = "_51TFCurveGroup2Threshold"
    Public Const _51TFGROUP3THRESHOLD As String = "_51TFCurveGroup3Threshold"

    Dim _view As AlarmSummary

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' DirectCast throws InvalidCastException if View is not an AlarmSummary. _view is set
        ' before the base Initialize runs, so it is ready if that call reaches the overridden
        ' SetLEDS or SetupForm.
        _view = DirectCast(View, AlarmSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetLEDS()
        With _view
            'breaker duty
            SetBreakerDutyLED(.uiBreakerDutyLED, "", App)
            'breaker monitoring alarms
            SetBkrAlarmLED(.uiBreakerAlarm1LED, BKRALARM1TYPE, BKRALARM1THRESHOLD, "", App)
            SetBkrAlarmLED(.uiBreakerAlarm2LED, BKRALARM2TYPE, BKRALARM2THRESHOLD, "", App)
            SetBkrAlarmLED(.uiBreakerAlarm3LED, BKRALARM3TYPE, BKRALARM3THRESHOLD, "", App)

            SetBkrAlarmTypeLabel(.uiBreakerAlarm1Mode, BKRALARM1TYPE, "", App)
            SetBkrAlarmTypeLabel(.uiBreakerAlarm2Mode, BKRALARM2TYPE, "", App)
            SetBkrAlarmTypeLabel(.uiBreakerAlarm3Mode, BKRALARM3TYPE, "", App)

            'Set Demand LEDs
            setDemandInterval(.uiPhaseIntervalLED, DEMANDSPHASEINT, "", App)
            setDemandInterval(.uiNeutralIntervalLED, DEMANDSNEUTRALINT, "", App)
            setDemandInterval(.uiNegSeqIntervalLED, DEMANDSNEGSEQINT, "", App)

            ' Each demand LED is paired with the interval of its group: watts, vars and apparent
            ' power all use the phase interval, while neutral and negative-sequence current use
            ' their own intervals.
            setDemandLED(.uiPhaseCurrentLED, DEMANDSPHASECURRENTSET, DEMANDSPHASEINT, "", App)
            setDemandLED(.uiForwardWattsLED, DEMANDSREALPOWERFORSET, DEMANDSPHASEINT, "", App)
            setDemandLED(.uiReverseWattsLED, DEMANDSREALPOWERREVSET, DEMANDSPHASEINT, "", App)
            setDemandLED(.uiForwardVarsLED, DEMANDSREACTIVEPOWERFORSET, DEMANDSPHASEINT, "", App)
            setDemandLED(.uiReverseVarsLED, DEMANDSREACTIVEPOWERREVSET, DEMANDSPHASEINT, "", App)
            setDemandLED(.uiApparentPowerLED, DEMANDSAPPARENTPOWERSET, DEMANDSPHASEINT, "", App)

            setDemandLED(.uiNeutralCurrentLED, DEMANDSNEUTRALCURRENTSET, DEMANDSNEUTRALINT, "", App)
            setDemandLED(.uiNegSeqCurrentLED, DEMANDSNEGSEQCURRENTSET, DEMANDSNEGSEQINT, "", App)

            ' The 51TF LED is set here whether or not SetupForm has hidden its group.
            Set51TFLED(.ui51TF_1LED, App)


        End With

    End Sub

    Protected Overrides Sub SetupForm()
        Dim disabled = FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._51TF)
        ' The transformer monitoring group is visible only when the style leaves 51TF enabled.
        _view.uiTransformerMonitorGroup.Visible = Not disabled  'remove this group from the screen if disabled
    End Sub

    Public Shared Sub Set51TFLED(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal app As IApplication)
        ' Passes the 51TF view's "Mode" setting, the base current as one list and the three curve
        ' group thresholds as a second list, with RequirementType.Any for both lists and
        ' CheckGreaterThan0 as the test.
        SetLED(led, _51TFVIEWNAME, "", "Mode", {_51TFBASECURRENT}, {_51TFGROUP1THRESHOLD, _51TFGROUP2THRESHOLD, _51TFGROUP3THRESHOLD}, app, RequirementType.Any, RequirementType.Any, CheckingType.CheckGreaterThan0)
    End Sub

    Public Shared Sub SetBkrAlarmLED(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal typeSetName As String, ByVal thresholdSetName As String, ByVal viewNameSuffix As String, ByVal app As IApplication)
        ' This overload takes a single value setting: the alarm type is the mode setting and its
        ' threshold is checked with CheckGreaterThan0, so each alarm is identified only by the
        ' name pair passed from SetLEDS.
        SetLED(led, BKRMONVIEWNAME, viewNameSuffix, typeSetName, thresholdSetName, app, CheckingType.CheckGreaterThan0)
    End Sub

    Public Shared Sub SetBkrAlarmTypeLabel(ByVal label As CustomControls.BaslerResizingLabel, ByVal typeSetName As String, ByVal viewNameSuffix As String, ByVal app As IApplication)
        Dim SettingObjectItem As ScreenObjectCollection.ScreenObjectItem
        ' Finds the screen object for the alarm type setting and shows the combo text for its
        ' setting key. There is no Nothing check, so an unknown typeSetName fails when SettingKey
        ' is read.
        SettingObjectItem = app.GetScreenObject(BKRMONVIEWNAME, typeSetName, viewNameSuffix)
        label.Text = app.GetComboProgramString(SettingObjectItem.SettingKey, False)
    End Sub

    Public Shared Sub SetBreakerDutyLED(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNameSuffix As String, ByVal app As IApplication)
        ' The breaker duty LED uses BMMode as its mode, with Exponent and MaxDuty together under
        ' RequirementType.All and CheckGreaterThan0.
        SetLED(led, BKRMONVIEWNAME, viewNameSuffix, BKRMONMODE, {BKRMONSET1, BKRMONSET2}, app, RequirementType.All, CheckingType.CheckGreaterThan0)
    End Sub

    Public Shared Sub setDemandInterval(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal intervalSetName As String, ByVal viewNameSuffix As String, ByVal app As IApplication)
        ' The mode name is empty, so the LED rests on the interval setting alone, tested with
        ' CheckNotEqualTo0.
        SetLED(led, DEMANDSVIEWNAME, viewNameSuffix, "", intervalSetName, app, CheckingType.CheckNotEqualTo0)
    End Sub


    Public Shared Sub setDemandLED(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal demandSetName As String, ByVal intervalSetName As String, ByVal viewNameSuffix As String, ByVal app As IApplication)
        ' The demand setting and its interval are checked together under RequirementType.All and
        ' CheckNotEqualTo0; for example, uiNeutralCurrentLED is judged on CurrentNeutral with
        ' IntervalNeutral.
        SetLED(led, DEMANDSVIEWNAME, viewNameSuffix, "", {demandSetName, intervalSetName}, app, RequirementType.All, CheckingType.CheckNotEqualTo0)
    End Sub
End Class
