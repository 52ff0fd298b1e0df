' Fills the impedance summary panel, which shows the 21 group 1 and 2, 40Z and 78OOS LEDs.
' SetupForm shows each LED only when its function is enabled and hides the enclosing group when
' none of them is visible. SetLEDS sets each LED through shared helpers that pass view, mode and
' setting names to the base SetLED. On a single-phase connection, the 21 and 78OOS helpers switch
' to the SetLED overload that takes a disabled flag instead of reach settings.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class ImpedanceSummaryController
    Inherits BaseSummaryController

#Region "Member Variables"
    Private _view As ImpedanceSummary
    Private _phaseApp As IPhaseConnectionApp
#End Region

#Region "Public Constants"


    Public Const _21VIEWNAME As String = "_21View"
    Public Const _21MODENAME_1 As String = "_21Group1Mode"
    Public Const _21MODENAME_2 As String = "_21Group2Mode"
    Public Const _21DIAMETER_1 As String = "_21Group1Diameter"
    Public Const _21DIAMETER_2 As String = "_21Group2Diameter"


    Public Const _40ZVIEWNAME As String = "_40ZView"
    Public Const _40ZMHO1PICKUP As String = "Circle1VoltPickup"
    Public Const _40ZMHO2PICKUP As String = "Circle2VoltPickup"


    Public Const _78OOSVIEWNAME As String = "_78OOSView"
    Public Const _78OOSMODENAME As String = "_78OOSGroupMode"
    Public Const _78OOSSETTING1 As String = "_78OOSGroupReverseReach"
    Public Const _78OOSSETTING2 As String = "_78OOSGroupForwardReach"
#End Region

#Region "Overrides"
    ''' <summary>
    ''' The view and the phase-connection app are cached before the base Initialize runs, so they
    ''' are already set if base initialization calls SetupForm or SetLEDS.
    ''' </summary>
    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _phaseApp = app
        _view = DirectCast(View, ImpedanceSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetLEDS()
        Try
            Dim view As ImpedanceSummary = _view
            ' Only the 21 and 78OOS LEDs use this flag; 40Z is set the same way on every
            ' connection type.
            Dim settingDisabled As Boolean = _phaseApp.IsSinglePhaseConnection

            Set21_1(view.ui21_1LED, String.Empty, App, settingDisabled)
            Set21_2(view.ui21_2LED, String.Empty, App, settingDisabled)
            Set40Z(view.ui40ZLED, String.Empty, App)
            Set78OOS(view.ui78OOS_LED, String.Empty, App, settingDisabled)

        Catch ex As Exception
            ' An exception in any helper is logged, and the LEDs after it in the sequence keep
            ' their previous state.
            Log.Error(ex)
        End Try
    End Sub

    Protected Overrides Sub SetupForm()
        Dim domain As Domain = CType(MyBase.App, Domain)
        Dim visible As Boolean = domain.GetFunctionDisabledType(FunctionListEnum.v_21, "").IsEnabled
        ' Starts False and becomes True once any LED is visible, so the group box hides only when
        ' all three functions are off.
        Dim groupVisible As Boolean
        _view.ui21_1LED.Visible = visible
        _view.ui21_2LED.Visible = visible
        If visible Then
            groupVisible = True
        End If
        ' 40Z visibility comes from the style check, while 21 and 78OOS use the domain's
        ' function-disabled type.
        visible = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.v_40Z, "")
        _view.ui40ZLED.Visible = visible
        If visible Then
            groupVisible = True
        End If
        visible = domain.GetFunctionDisabledType(FunctionListEnum.v_78OOS, "").IsEnabled
        _view.ui78OOS_LED.Visible = visible
        If visible Then
            groupVisible = True
        End If

        _view.uiImpedanceGroup.Visible = groupVisible
    End Sub
#End Region

#Region "Shared Methods"
    ''' <summary>
    ''' The shared helpers take the LED, view-name suffix and app as arguments and use no instance
    ''' state; SetLEDS passes String.Empty as the suffix.
    ''' </summary>
    Public Shared Sub Set21_1(led As CustomControls.SummaryLEDAndLabel, viewNamesuffix As String, app As IApplication, isSettingDisabled As Boolean)
        If isSettingDisabled Then
            SetLED(led, _21VIEWNAME, viewNamesuffix, _21MODENAME_1, isSettingDisabled, app)
        Else
            SetLED(led, _21VIEWNAME, viewNamesuffix, _21MODENAME_1, _21DIAMETER_1, app)
        End If
    End Sub

    Public Shared Sub Set21_2(led As CustomControls.SummaryLEDAndLabel, viewNamesuffix As String, app As IApplication, isSettingDisabled As Boolean)
        If isSettingDisabled Then
            SetLED(led, _21VIEWNAME, viewNamesuffix, _21MODENAME_2, isSettingDisabled, app)
        Else
            SetLED(led, _21VIEWNAME, viewNamesuffix, _21MODENAME_2, _21DIAMETER_2, app)
        End If
    End Sub

    Public Shared Sub Set78OOS(led As CustomControls.SummaryLEDAndLabel, viewNamesuffix As String,
                               app As MainLibrary.IApplication, isSettingDisabled As Boolean)
        If isSettingDisabled Then
            SetLED(led, _78OOSVIEWNAME, viewNamesuffix, _78OOSMODENAME, isSettingDisabled, app)
        Else
            ' 78OOS passes both reach settings, reverse then forward, as an array in place of a
            ' single diameter setting.
            SetLED(led, _78OOSVIEWNAME, viewNamesuffix, _78OOSMODENAME, {_78OOSSETTING1, _78OOSSETTING2}, app)
        End If
    End Sub

    ''' <summary>
    ''' 40Z always uses the "Mode" setting with no second setting and asks for a style-number check.
    ''' </summary>
    Public Shared Sub Set40Z(led As CustomControls.SummaryLEDAndLabel, viewNamesuffix As String, app As IApplication)
        SetLED(led, _40ZVIEWNAME, viewNamesuffix, "Mode", String.Empty,
               app, CheckingType.StyleNumberDisabled)
    End Sub
#End Region

End Class
