' Drives the control and protection summary screen. SetLEDS sets the LEDs for 25A, five 43
' switches, eight 62 timers, two 86 lockouts and 101. Each goes through a Public Shared helper
' that names the settings view and settings and passes them to the inherited SetLED. Set25A also
' fills a short mode label through SetModeLabel, and Set43 shows the switch name read from
' settings. The 62 and 86 setting names are built at run time from each LED's Description, so
' those descriptions must match the setting names. SetupForm hides the 25A indicators when the
' style turns 25A off.
Imports Basler.IXSATRO.MainLibrary

Public Class ControlProtectionSummaryController
    Inherits BaseSummaryController

    Private _view As ControlProtectionSummary
    Private _initializedOnce As Boolean

    '25A
    Public Const _25AVIEWNAME As String = "_25AView"
    Public Const _25AMODENAME As String = "SettingsGroupMode"
    Public Const _25APICKUPNAME As String = "SettingsGroupVoltMaxErrPer"

    '43
    Public Const _43SETUPVIEWNAME As String = "_43SetupView"
    Public Const _43NAME1NAME As String = "_43NameLabel"
    Public Const _43NAME2NAME As String = "_143NameLabel"
    Public Const _43NAME3NAME As String = "_243NameLabel"
    Public Const _43NAME4NAME As String = "_343NameLabel"
    Public Const _43NAME5NAME As String = "_443NameLabel"
    Public Const _43MODE1NAME As String = "_43Mode"
    Public Const _43MODE2NAME As String = "_143Mode"
    Public Const _43MODE3NAME As String = "_243Mode"
    Public Const _43MODE4NAME As String = "_343Mode"
    Public Const _43MODE5NAME As String = "_443Mode"

    ' 62 timers
    Public Const _62VIEWNAME As String = "_62View"
    ''' <summary>
    ''' {0} is filled with the LED's Description after dashes are replaced by underscores.
    ''' </summary>
    Public Const _62TIMERMODE As String = "{0}TimerMode"
    Public Const _62TIMEDELAY1NAME As String = "{0}TimerTimer1"
    Public Const _62TIMEDELAY2NAME As String = "{0}TimerTimer2"

    Public Const _86VIEWNAME As String = "_86View"
    Public Const _86MODE As String = "{0}GroupMode"

    Public Const _101VIEWNAME As String = "_101View"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _view = DirectCast(View, ControlProtectionSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetLEDS()
        Try
            With _view
                ' All calls share one Try. The first exception is logged, and every LED after it
                ' in this block is left as it was.
                Set25A(.ui25A_LED, .ui25A_Mode, .uiToolTip, "", App)

                Set43(.ui43_1LED, "", _43MODE1NAME, _43NAME1NAME, .ui43_1Name, App)
                Set43(.ui43_2LED, "", _43MODE2NAME, _43NAME2NAME, .ui43_2Name, App)
                Set43(.ui43_3LED, "", _43MODE3NAME, _43NAME3NAME, .ui43_3Name, App)
                Set43(.ui43_4LED, "", _43MODE4NAME, _43NAME4NAME, .ui43_4Name, App)
                Set43(.ui43_5LED, "", _43MODE5NAME, _43NAME5NAME, .ui43_5Name, App)

                Set62(.ui62_1LED, "", App)
                Set62(.ui62_2LED, "", App)
                Set62(.ui62_3LED, "", App)
                Set62(.ui62_4LED, "", App)
                Set62(.ui62_5LED, "", App)
                Set62(.ui62_6LED, "", App)
                Set62(.ui62_7LED, "", App)
                Set62(.ui62_8LED, "", App)

                Set86(.ui86_1LED, "", App)
                Set86(.ui86_2LED, "", App)

                Set101(.ui101LED, "", App)

            End With
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Public Shared Sub Set101(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNameSuffix As String, _
                              ByVal app As IApplication)
        ' Only the 101 view's "Mode" setting is passed; the value setting is empty and
        ' CheckingType.NoCheck is used.
        SetLED(led, _101VIEWNAME, "", "Mode", "", app, CheckingType.NoCheck)
    End Sub

    Public Shared Sub Set43(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNameSuffix As String, _
                              ByVal modeCtlName As String, ByVal nameCtlName As String, _
                              ByVal nameLabel As CustomControls.BaslerResizingLabel, ByVal app As IApplication)
        SetLED(led, _43SETUPVIEWNAME, viewNameSuffix, modeCtlName, "", app, CheckingType.NoCheck)
        Dim item = app.GetScreenObject(_43SETUPVIEWNAME, nameCtlName, viewNameSuffix)
        Dim settingName As String = ""
        ' settingName starts empty and is passed to InsertSettingGroupInfo with
        ' app.SettingGroup(True). The name it yields is read with GetSettingValue and shown as the
        ' switch's label.
        item.InsertSettingGroupInfo(settingName, app.SettingGroup(True))
        Dim settingValue = app.GetSettingValue(settingName)
        nameLabel.Text = settingValue
    End Sub

    Public Shared Sub Set62(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNameSuffix As String, _
                         ByVal app As IApplication)
        ' A Description of "X-1", for example, gives id "X_1". The LED then uses "X_1TimerMode"
        ' with "X_1TimerTimer1" and "X_1TimerTimer2" under RequirementType.Any and
        ' CheckGreaterThan0.
        Dim id = led.Description.Replace("-", "_")
        Dim delay1Ctl = String.Format(_62TIMEDELAY1NAME, id)
        Dim delay2Ctl = String.Format(_62TIMEDELAY2NAME, id)

        SetLED(led, _62VIEWNAME, viewNameSuffix, String.Format(_62TIMERMODE, id), {delay1Ctl, delay2Ctl}, _
            app, RequirementType.Any, CheckingType.CheckGreaterThan0)
    End Sub

    Public Shared Sub Set86(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNameSuffix As String, _
                        ByVal app As IApplication)
        Dim id = led.Description.Replace("-", "_")

        ' The mode setting is built the same way as in Set62, for example "X_1GroupMode", with no
        ' value check.
        SetLED(led, _86VIEWNAME, viewNameSuffix, String.Format(_86MODE, id), "", app, CheckingType.NoCheck)
    End Sub

    Public Shared Sub Set25A(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal modeLabel As CustomControls.BaslerResizingLabel, _
                             ByVal toolTipControl As ToolTip, ByVal viewNamesuffix As String, _
                             ByVal app As IApplication)
        ' The mode label is set first, with Get25AModeShortDesciption turning the raw mode value
        ' into short text. The LED then tests the voltage error setting with CheckGreaterThan0.
        SetModeLabel(modeLabel, toolTipControl, _25AVIEWNAME, viewNamesuffix, _25AMODENAME, app, AddressOf Get25AModeShortDesciption)
        SetLED(led, _25AVIEWNAME, viewNamesuffix, _25AMODENAME, _25APICKUPNAME, app, CheckingType.CheckGreaterThan0)
    End Sub

    Protected Overrides Sub SetupForm()
        ' DirectCast to Domain throws if App is some other IApplication type. The result drives
        ' both the LED and the synchronizer group.
        Dim enabled = DirectCast(App, Domain).GetFunctionDisabledType(FunctionListEnum._25A).IsEnabled
        _view.ui25A_LED.Visible = enabled
        _view.uiSynchronizerGroup.Visible = enabled
        _initializedOnce = True
    End Sub

    Private Shared Function Get25AModeShortDesciption(ByVal settingValue As String) As String
        Select Case settingValue
            ' "0" shows "~" and "1" and "2" get localized short names. Any other value, including
            ' an empty string, shows "**ERROR**".
            Case "0"
                Return "~"
            Case "1"
                Return MLString.ml_string(8367, "PLL")
            Case "2"
                Return MLString.ml_string(8368, "Ant")
            Case Else
                Return "**ERROR**"
        End Select
    End Function

End Class
