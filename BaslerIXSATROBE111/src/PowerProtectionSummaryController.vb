' Fills in the power protection summary screen. SetLEDS drives two 32 LEDs with their mode labels,
' plus the 40Q and 55 LEDs, through shared helpers that other screens can call. SetupForm shows
' each item according to the style or function state, and shows the power group box only if at
' least one item is visible. Get32ModeShortDesciption turns the 32 mode setting into the short
' text shown on the mode label.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls

Public Class PowerProtectionSummaryController
    Inherits MainLibrary.BaseSummaryController

#Region "Properties"
    Private _view As PowerProtectionSummary

#End Region

#Region "Method"

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' check the cast - since Summary is type independent.
        _view = CType(Me.View, PowerProtectionSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' The two 32 elements share one helper and differ only by the suffix "1" or "2". Everything
    ''' runs in one Try, so an exception in an earlier call skips the later LEDs and is only logged.
    ''' </summary>
    Protected Overrides Sub SetLEDS()
        Try
            With _view
                Set32(.ui32_1LED, .ui32_1Mode, .uiToolTip, "1", App)
                Set32(.ui32_2LED, .ui32_2Mode, .uiToolTip, "2", App)
                Set40Q(.ui40QLED, String.Empty, App)
                Set55(.ui55LED, String.Empty, App)
            End With
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The 32 elements are checked by element name against the style, while 40Q and 55 follow the
    ''' enabled state of their function groups. Each visible item sets anyEnabled, which decides
    ''' whether the group box is shown.
    ''' </summary>
    Protected Overrides Sub SetupForm()
        Dim domainApp As Domain = CType(App, Domain)
        Dim show As Boolean = FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.eProtection50_323P, "32-1")
        ' Starts as False, so the group is hidden when none of the four checks turns an item on.
        Dim anyEnabled As Boolean
        'so I only check isdisabled
        show = Not show
        _view.ui32_1LED.Visible = show
        _view.ui32_1Mode.Visible = show
        If show Then
            anyEnabled = True
        End If

        show = FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.eProtection50_323P, "32-2")

        'so I only check isdisabled
        show = Not show
        _view.ui32_2LED.Visible = show
        _view.ui32_2Mode.Visible = show
        If show Then
            anyEnabled = True
        End If

        ' The 40Q LED's visibility follows the 46Q function group's enabled state.
        show = domainApp.GetFunctionDisabledType(FunctionListEnum.eProtection46Q).IsEnabled
        _view.ui40QLED.Visible = show
        If show Then
            anyEnabled = True
        End If

        show = domainApp.GetFunctionDisabledType(FunctionListEnum.eProtection27_59_27TN59TN_V0_27X59X_Vx).IsEnabled
        _view.ui55LED.Visible = show
        If show Then
            anyEnabled = True
        End If

        _view.uiPowerGroup.Visible = anyEnabled
    End Sub

#End Region

#Region "Shared Methods"
    Public Const _32VIEWNAME As String = "_32View"
    Public Const _32DIRECTIONNAME As String = "Direction"
    ''' <summary>
    ''' Besides the LED, the mode label gets its text from the "Mode" setting of the same element,
    ''' mapped through Get32ModeShortDesciption.
    ''' </summary>
    Public Shared Sub Set32(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal modeLabel As BaslerResizingLabel, ByVal toolTipControl As System.Windows.Forms.ToolTip, ByVal viewNamesuffix As String, ByVal app As MainLibrary.IApplication)
        SetLED(led, _32VIEWNAME, viewNamesuffix, "Mode", "Pickup", app, CheckingType.EnabledCheckingAndSettingValueNonMatch)
        SetModeLabel(modeLabel, toolTipControl, _32VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get32ModeShortDesciption)
    End Sub

    Public Const _40QVIEWNAME As String = "_40QView"
    Public Shared Sub Set40Q(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNamesuffix As String, ByVal app As MainLibrary.IApplication)
        SetLED(led, _40QVIEWNAME, viewNamesuffix, "Mode", "Pickup", app, CheckingType.EnabledCheckingAndSettingValueNonMatch)
    End Sub

    Public Const _55VIEWNAME As String = "_55View"
    ''' <summary>
    ''' The 55 LED reads its setting under this "uiMode" name, where the other elements pass "Mode".
    ''' </summary>
    Public Const _55Mode As String = "uiMode"

    Public Shared Sub Set55(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNamesuffix As String, ByVal app As MainLibrary.IApplication)
        SetLED(led, _55VIEWNAME, viewNamesuffix, _55Mode, "", app, CheckingType.SettingValueMatchChecking)
    End Sub


    ''' <summary>
    ''' "0" shows "~", "1" to "3" give the "n of 3" texts, "4" gives Total, and any other value,
    ''' including empty, shows "**ERROR**" on the label.
    ''' </summary>
    Private Shared Function Get32ModeShortDesciption(ByVal settingValue As String) As String

        Select Case settingValue

            Case "0"
                Return "~"
            Case "1"
                Return MLString.ml_string(4454, "1 of 3")
            Case "2"
                Return MLString.ml_string(4455, "2 of 3")
            Case "3"
                Return MLString.ml_string(4456, "3 of 3")
            Case "4"
                Return MLString.ml_string(4457, "Total")

            Case Else
                Return "**ERROR**"
        End Select
    End Function

    ''' <summary>
    ''' "0" maps to FOR and "1" to REV; any other value yields "**ERROR**".
    ''' </summary>
    Private Shared Function Get32DirectionShortDesciption(ByVal settingValue As String) As String
        Select Case settingValue
            Case "0"
                Return MLString.ml_string(4458, "FOR")
            Case "1"
                Return MLString.ml_string(4459, "REV")
            Case Else
                Return "**ERROR**"
        End Select
    End Function
#End Region

End Class
