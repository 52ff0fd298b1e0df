' Summary panel for thermal protection with fourteen RTD slots and one thermocouple slot. Each
' slot's LED and mode label come from the Mode setting of its RTD or TC view. SetupForm decides
' which slots and the thermal group are visible, based on the RTD/TC function state, the thermal
' function state and the active CC number. Set49RTD and Set49TC are shared helpers that take the
' application as a parameter. Mode codes become short text through separate lookups, and codes 1–3
' mean different things in each.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class ThermalProtectionSummaryController
    Inherits BaseSummaryController

    Private _view As ThermalProtectionSummary
    ''' <summary>
    ''' View names passed with each slot's suffix to SetLED and SetModeLabel to locate that slot's
    ''' Mode setting.
    ''' </summary>
    Public Const _49RTDVIEWNAME As String = "_49RTDView"
    Public Const _49TCVIEWNAME As String = "_49TCView"


    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _view = DirectCast(MyBase.View, ThermalProtectionSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetLEDS()

        Try

            With _view
                ' Slots 1–9 use the suffixes RTD1 to RTD9, and slots 10–14 use RTDA to RTDE, so
                ' each suffix is a single character after "RTD".
                Set49RTD(.ui49RTD_1LED, .ui49RTD_1Mode, .uiToolTip, "RTD1", App)
                Set49RTD(.ui49RTD_2LED, .ui49RTD_2Mode, .uiToolTip, "RTD2", App)
                Set49RTD(.ui49RTD_3LED, .ui49RTD_3Mode, .uiToolTip, "RTD3", App)
                Set49RTD(.ui49RTD_4LED, .ui49RTD_4Mode, .uiToolTip, "RTD4", App)
                Set49RTD(.ui49RTD_5LED, .ui49RTD_5Mode, .uiToolTip, "RTD5", App)
                Set49RTD(.ui49RTD_6LED, .ui49RTD_6Mode, .uiToolTip, "RTD6", App)
                Set49RTD(.ui49RTD_7LED, .ui49RTD_7Mode, .uiToolTip, "RTD7", App)
                Set49RTD(.ui49RTD_8LED, .ui49RTD_8Mode, .uiToolTip, "RTD8", App)
                Set49RTD(.ui49RTD_9LED, .ui49RTD_9Mode, .uiToolTip, "RTD9", App)
                Set49RTD(.ui49RTD_10LED, .ui49RTD_10Mode, .uiToolTip, "RTDA", App)
                Set49RTD(.ui49RTD_11LED, .ui49RTD_11Mode, .uiToolTip, "RTDB", App)
                Set49RTD(.ui49RTD_12LED, .ui49RTD_12Mode, .uiToolTip, "RTDC", App)
                Set49RTD(.ui49RTD_13LED, .ui49RTD_13Mode, .uiToolTip, "RTDD", App)
                Set49RTD(.ui49RTD_14LED, .ui49RTD_14Mode, .uiToolTip, "RTDE", App)

                ' The thermocouple slot passes an empty suffix, so only _49TCView identifies its
                ' view.
                Set49TC(.ui49TC_1LED, .ui49TC_1Mode, .uiToolTip, "", App)

            End With
        Catch ex As Exception
            Log.Error(ex)
        End Try


    End Sub

    Protected Overrides Sub SetupForm()

        Dim fdTypeRTDInfo As Domain.FunctionDisabledInfo = DirectCast(App, Domain).GetFunctionDisabledType(FunctionListEnum.RTDandTCFunctionality, "")

        ' Being partially disabled by settings still counts as enabled, so the RTD slots stay
        ' visible; any other disabled state hides them.
        Dim enableRTD As Boolean = (fdTypeRTDInfo.IsPartiallyDisabledBySettings OrElse fdTypeRTDInfo.IsEnabled)

        ' RTDs 7–14 and the second mode label need a CC value of at least 10 (as on the protection summary). RTDs
        ' 1–6 depend only on enableRTD.
        Dim moduleTwoEnabled As Boolean = (CInt(App.ActiveCCData.CCValue) >= 10)
        ' The thermocouple slot is shown unless the style disables the thermal function.
        Dim enableTC As Boolean = FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Thermal) = False

        ' Slot visibility is updated only when at least one of the two is on. When both are off,
        ' the slots keep their previous state, but the whole group is hidden below.
        If (enableRTD Or enableTC) Then

            _view.ui49TC_1LED.Visible = enableTC
            _view.ui49TC_1Mode.Visible = enableTC

            _view.ui49RTD_1LED.Visible = enableRTD
            _view.ui49RTD_1Mode.Visible = enableRTD

            _view.ui49RTD_2LED.Visible = enableRTD
            _view.ui49RTD_2Mode.Visible = enableRTD

            _view.ui49RTD_3LED.Visible = enableRTD
            _view.ui49RTD_3Mode.Visible = enableRTD

            _view.ui49RTD_4LED.Visible = enableRTD
            _view.ui49RTD_4Mode.Visible = enableRTD

            _view.ui49RTD_5LED.Visible = enableRTD
            _view.ui49RTD_5Mode.Visible = enableRTD

            _view.ui49RTD_6LED.Visible = enableRTD
            _view.ui49RTD_6Mode.Visible = enableRTD

            ' For example, with RTD enabled at CC 9, slots 7–14 and the second mode label are
            ' hidden while slots 1–6 show; at CC 10 all fourteen slots show.
            _view.ui49RTD_7LED.Visible = (enableRTD And moduleTwoEnabled)
            _view.ui49RTD_7Mode.Visible = (enableRTD And moduleTwoEnabled)

            _view.ui49RTD_8LED.Visible = (enableRTD And moduleTwoEnabled)
            _view.ui49RTD_8Mode.Visible = (enableRTD And moduleTwoEnabled)

            _view.ui49RTD_9LED.Visible = (enableRTD And moduleTwoEnabled)
            _view.ui49RTD_9Mode.Visible = (enableRTD And moduleTwoEnabled)

            _view.ui49RTD_10LED.Visible = (enableRTD And moduleTwoEnabled)
            _view.ui49RTD_10Mode.Visible = (enableRTD And moduleTwoEnabled)

            _view.ui49RTD_11LED.Visible = (enableRTD And moduleTwoEnabled)
            _view.ui49RTD_11Mode.Visible = (enableRTD And moduleTwoEnabled)

            _view.ui49RTD_12LED.Visible = (enableRTD And moduleTwoEnabled)
            _view.ui49RTD_12Mode.Visible = (enableRTD And moduleTwoEnabled)

            _view.ui49RTD_13LED.Visible = (enableRTD And moduleTwoEnabled)
            _view.ui49RTD_13Mode.Visible = (enableRTD And moduleTwoEnabled)

            _view.ui49RTD_14LED.Visible = (enableRTD And moduleTwoEnabled)
            _view.ui49RTD_14Mode.Visible = (enableRTD And moduleTwoEnabled)

            _view.uiThermalModeLabel2.Visible = (enableRTD And moduleTwoEnabled)

        End If

        ' Set outside the If so that the group is hidden whenever neither RTD nor TC is enabled.
        _view.uiThermalGroup.Visible = (enableRTD Or enableTC)

    End Sub

    Public Shared Sub Set49RTD(led As SummaryLEDAndLabel, modeLabel As BaslerResizingLabel, toolTipControl As ToolTip, viewNamesuffix As String, app As IApplication)
        BaseSummaryController.SetLED(led, _49RTDVIEWNAME, viewNamesuffix, "Mode", "", app, BaseSummaryController.CheckingType.NoCheck)
        BaseSummaryController.SetModeLabel(modeLabel, toolTipControl, _49RTDVIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get49RTDModeShortDesciption)
    End Sub

    Public Shared Sub Set49TC(led As SummaryLEDAndLabel, modeLabel As BaslerResizingLabel, toolTipControl As ToolTip, viewNamesuffix As String, app As IApplication)
        BaseSummaryController.SetLED(led, _49TCVIEWNAME, viewNamesuffix, "Mode", "", app, BaseSummaryController.CheckingType.NoCheck)
        BaseSummaryController.SetModeLabel(modeLabel, toolTipControl, _49TCVIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get49TCModeShortDesciption)
    End Sub

    Private Shared Function Get49RTDModeShortDesciption(ByVal settingValue As String) As String

        ' Code 0 shows a tilde rather than text. Codes outside 0–3 show **ERROR** instead of
        ' throwing.
        Select Case settingValue
            Case "0" 'Off
                Return "~"
            Case "1" 'Over
                Return MLString.ml_string(4418, "Over")
            Case "2" 'Under
                Return MLString.ml_string(4419, "Under")
            Case "3" 'OverUnder
                Return MLString.ml_string(11118, "O/U")
            Case Else
                Return "**ERROR**"
        End Select

    End Function

    Private Shared Function Get49TCModeShortDesciption(ByVal settingValue As String) As String

        ' Shares only code 0 and the error text with the RTD lookup; codes 1–3 give Standard, IEC
        ' and User.
        Select Case settingValue
            Case "0" 'Off
                Return "~"
            Case "1" 'Standard
                Return MLString.ml_string(4500, "Standard")
            Case "2" 'IEC
                Return MLString.ml_string(11119, "IEC")
            Case "3" 'User
                Return MLString.ml_string(4501, "User")
            Case Else
                Return "**ERROR**"
        End Select

    End Function

End Class
