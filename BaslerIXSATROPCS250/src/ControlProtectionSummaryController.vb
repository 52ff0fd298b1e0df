Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Control summary: the 43 virtual switches (with their names), 62 logic timers, 86 lockouts and
''' 101 breaker control LEDs. The Shared setters are also used by SystemSummaryController.
''' </summary>
Public Class ControlProtectionSummaryController
    Inherits BaseSummaryController

    Public Const _43SETUPVIEWNAME As String = "_43SetupView"
    Public Const _62VIEWNAME As String = "_62View"
    Public Const _62TIMERMODE As String = "{0}TimerMode"
    Public Const _62TIMEDELAY1NAME As String = "{0}TimerTimer1"
    Public Const _62TIMEDELAY2NAME As String = "{0}TimerTimer2"
    Public Const _86VIEWNAME As String = "_86View"
    Public Const _86MODE As String = "{0}GroupMode"
    Public Const _101VIEWNAME As String = "_101View"

    Private _view As ControlProtectionSummary

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _view = DirectCast(View, ControlProtectionSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetLEDS()
        Try
            With _view
                Set43(.ui43_1LED, "", "_43Mode", "_43NameLabel", .ui43_1Name, App)
                Set43(.ui43_2LED, "", "_143Mode", "_143NameLabel", .ui43_2Name, App)
                Set43(.ui43_3LED, "", "_243Mode", "_243NameLabel", .ui43_3Name, App)
                Set43(.ui43_4LED, "", "_343Mode", "_343NameLabel", .ui43_4Name, App)
                Set43(.ui43_5LED, "", "_443Mode", "_443NameLabel", .ui43_5Name, App)
                For Each led As CustomControls.SummaryLEDAndLabel In {.ui62_1LED, .ui62_2LED, .ui62_3LED, .ui62_4LED, .ui62_5LED, .ui62_6LED, .ui62_7LED, .ui62_8LED}
                    Set62(led, "", App)
                Next
                Set86(.ui86_1LED, "", App)
                Set86(.ui86_2LED, "", App)
                Set101(.ui101LED, "", App)
            End With
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>Lit when breaker control (101) is enabled.</summary>
    Public Shared Sub Set101(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNameSuffix As String, ByVal app As IApplication)
        SetLED(led, _101VIEWNAME, viewNameSuffix, "Mode", String.Empty, app, CheckingType.ModeOnly)
    End Sub

    ''' <summary>Lit when the switch is enabled; the label shows the switch's name setting.</summary>
    Public Shared Sub Set43(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNameSuffix As String, ByVal modeCtlName As String, ByVal nameCtlName As String,
                            ByVal nameLabel As CustomControls.BaslerResizingLabel, ByVal app As IApplication)
        SetLED(led, _43SETUPVIEWNAME, viewNameSuffix, modeCtlName, String.Empty, app, CheckingType.ModeOnly)
        Dim item As ScreenObjectCollection.ScreenObjectItem = app.GetScreenObject(_43SETUPVIEWNAME, nameCtlName, viewNameSuffix)
        If item Is Nothing Then Return
        Dim settingName As String = String.Empty
        item.InsertSettingGroupInfo(settingName, app.SettingGroup(True))
        nameLabel.Text = app.GetSettingValue(settingName)
    End Sub

    ''' <summary>
    ''' Lit when the timer's mode is set and either delay is not zero. The timer comes from the LED's
    ''' description ("62-3" reads "62_3TimerMode").
    ''' </summary>
    Public Shared Sub Set62(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNameSuffix As String, ByVal app As IApplication)
        Dim id As String = led.Description.Replace("-", "_")
        SetLED(led, _62VIEWNAME, viewNameSuffix, String.Format(_62TIMERMODE, id),
               {String.Format(_62TIMEDELAY1NAME, id), String.Format(_62TIMEDELAY2NAME, id)}, app, RequirementType.Any)
    End Sub

    ''' <summary>Lit when the lockout's group mode is set ("86-1" reads "86_1GroupMode").</summary>
    Public Shared Sub Set86(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNameSuffix As String, ByVal app As IApplication)
        Dim id As String = led.Description.Replace("-", "_")
        SetLED(led, _86VIEWNAME, viewNameSuffix, String.Format(_86MODE, id), String.Empty, app, CheckingType.ModeOnly)
    End Sub

End Class
