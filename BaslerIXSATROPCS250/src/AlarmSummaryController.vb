Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Alarm summary: breaker monitoring (duty and three alarms) and demand metering LEDs. The Shared
''' setters are also used by SystemSummaryController.
''' </summary>
Public Class AlarmSummaryController
    Inherits BaseSummaryController

    Public Const BKRMONVIEWNAME As String = "BreakerMonitoringView"
    Public Const BKRMONMODE As String = "BMMode"
    Public Const BKRMONSET1 As String = "Exponent"
    Public Const BKRMONSET2 As String = "MaxDuty"

    Public Const DEMANDSVIEWNAME As String = "DemandsView"

    Public Const _51TFVIEWNAME As String = "_51TFView"

    Private _view As AlarmSummary

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _view = DirectCast(View, AlarmSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetLEDS()
        With _view
            SetBreakerDutyLED(.uiBreakerDutyLED, "", App)
            SetBkrAlarmLED(.uiBreakerAlarm1LED, "Alarm1Type", "Alarm1Threshold", "", App)
            SetBkrAlarmLED(.uiBreakerAlarm2LED, "Alarm2Type", "Alarm2Threshold", "", App)
            SetBkrAlarmLED(.uiBreakerAlarm3LED, "Alarm3Type", "Alarm3Threshold", "", App)
            SetBkrAlarmTypeLabel(.uiBreakerAlarm1Mode, "Alarm1Type", "", App)
            SetBkrAlarmTypeLabel(.uiBreakerAlarm2Mode, "Alarm2Type", "", App)
            SetBkrAlarmTypeLabel(.uiBreakerAlarm3Mode, "Alarm3Type", "", App)

            setDemandInterval(.uiPhaseIntervalLED, "IntervalPhase", "", App)
            setDemandInterval(.uiNeutralIntervalLED, "IntervalNeutral", "", App)
            setDemandInterval(.uiNegSeqIntervalLED, "IntervalNegSeq", "", App)
            setDemandLED(.uiPhaseCurrentLED, "CurrentPhase", "IntervalPhase", "", App)
            setDemandLED(.uiForwardWattsLED, "RealPowerForward", "IntervalPhase", "", App)
            setDemandLED(.uiReverseWattsLED, "RealPowerReverse", "IntervalPhase", "", App)
            setDemandLED(.uiForwardVarsLED, "ReactivePowerForward", "IntervalPhase", "", App)
            setDemandLED(.uiReverseVarsLED, "ReactivePowerReverse", "IntervalPhase", "", App)
            setDemandLED(.uiApparentPowerLED, "ApparentPowerSPos", "IntervalPhase", "", App)
            setDemandLED(.uiNeutralCurrentLED, "CurrentNeutral", "IntervalNeutral", "", App)
            setDemandLED(.uiNegSeqCurrentLED, "CurrentNegSeq", "IntervalNegSeq", "", App)
        End With
    End Sub

    ''' <summary>The PCS-250 has no 51TF element: its transformer monitoring group is hidden.</summary>
    Protected Overrides Sub SetupForm()
        _view.uiTransformerMonitorGroup.Visible = False
    End Sub

    ''' <summary>Lit when the alarm type is set and its threshold is not zero.</summary>
    Public Shared Sub SetBkrAlarmLED(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal typeSetName As String, ByVal thresholdSetName As String, ByVal viewNameSuffix As String, ByVal app As IApplication)
        SetLED(led, BKRMONVIEWNAME, viewNameSuffix, typeSetName, thresholdSetName, app)
    End Sub

    ''' <summary>Shows the list text of the alarm type.</summary>
    Public Shared Sub SetBkrAlarmTypeLabel(ByVal label As CustomControls.BaslerResizingLabel, ByVal typeSetName As String, ByVal viewNameSuffix As String, ByVal app As IApplication)
        Dim item As ScreenObjectCollection.ScreenObjectItem = app.GetScreenObject(BKRMONVIEWNAME, typeSetName, viewNameSuffix)
        label.Text = If(item Is Nothing, String.Empty, app.GetComboProgramString(item.SettingKey, False))
    End Sub

    ''' <summary>Lit when breaker monitoring is on and both the exponent and the maximum duty are set.</summary>
    Public Shared Sub SetBreakerDutyLED(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNameSuffix As String, ByVal app As IApplication)
        SetLED(led, BKRMONVIEWNAME, viewNameSuffix, BKRMONMODE, {BKRMONSET1, BKRMONSET2}, app, RequirementType.All)
    End Sub

    ''' <summary>Lit when the demand interval is not zero (there is no mode).</summary>
    Public Shared Sub setDemandInterval(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal intervalSetName As String, ByVal viewNameSuffix As String, ByVal app As IApplication)
        SetLED(led, DEMANDSVIEWNAME, viewNameSuffix, String.Empty, intervalSetName, app, CheckingType.SettingOnly)
    End Sub

    ''' <summary>Lit when both the demand threshold and its interval are not zero.</summary>
    Public Shared Sub setDemandLED(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal demandSetName As String, ByVal intervalSetName As String, ByVal viewNameSuffix As String, ByVal app As IApplication)
        SetLED(led, DEMANDSVIEWNAME, viewNameSuffix, String.Empty, {demandSetName, intervalSetName}, app, RequirementType.All, CheckingType.SettingOnly)
    End Sub

End Class
