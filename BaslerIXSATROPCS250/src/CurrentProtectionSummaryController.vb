' Drives the current protection summary screen. SetupForm shows or hides the LEDs and mode labels
' of functions that the style can disable, and hides the differential group when neither 87 nor
' 87N is enabled. SetLEDS refreshes the LEDs and mode labels of the 50, 50BF and 51 elements. It
' does this through the shared Set50, Set50BF and Set51 helpers, which pass view and setting names
' to BaseSummaryController. Mode short-description functions turn the raw mode setting string into
' label text.
Imports Basler.IXSATRO.FunctionDisabler
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls


Public Class CurrentProtectionSummaryController
    Inherits BaseSummaryController


    ''' <summary>
    ''' Typed reference to the screen, assigned in Initialize and used by SetupForm and SetLEDS; it
    ''' is Nothing until Initialize runs.
    ''' </summary>
    Dim _view As CurrentProtectionSummary

#Region "Constants"
    ' The common function view names
    Public Const _37VIEWNAME As String = "_37View"
    ''' <summary>
    ''' The view names below are passed to BaseSummaryController together with the element number
    ''' suffix, such as "1" through "7".
    ''' </summary>
    Public Const _51VIEWNAME As String = "_51View"
    Public Const _50VIEWNAME As String = "_50View"

    ''' <summary>
    ''' 50BF has two pickup settings, phase and ground, instead of the single "Pickup" setting used
    ''' by 50 and 51.
    ''' </summary>
    Public Const _50BFVIEWNAME As String = "_50BFView"
    Public Const _50BFPHASEPICKUP As String = "uiPhasePickup"
    Public Const _50BFGROUNDPICKUP As String = "uiGroundPickup"

    Public Const _87NVIEWNAME As String = "_87NView"
    Public Const _87NIOPPICKUP As String = "Iop_Minimum"

    Public Const _87VIEWNAME As String = "_87View"
    Public Const _87MODENAME As String = "_87GroupMode"
    Public Const _87PHASEPICKUP As String = "_87GroupMinRestrainedPickup"
    Public Const _872NDPHASEPICKUP As String = "_87Group_2ndRestrainedPickup"
    Public Const _87FLUXPICKUP As String = "_87GroupFluxPickup"
#End Region

    Protected Overrides Sub Initialize(app As Basler.IXSATRO.MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        ' The typed view is cached before the base initializer runs, so SetupForm or SetLEDS find
        ' _view set if the base calls them.
        _view = Me.View
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Protected Overrides Sub SetupForm()
        ' The group is first made visible and only hidden at the end, so rerunning SetupForm after
        ' a style change can bring it back.
        _view.uiCurrentDifferentialGroup.Visible = True
        ' Set when the style enables 87 or 87N. The LEDs' Visible cannot be read back for the check:
        ' it stays False until the screen is shown.
        Dim differentialShown As Boolean = False

        ' Each style-dependent function toggles its LED and mode label together; enum members
        ' _51A_Timed_6 and _7 map to the ui51_6 and ui51_7 controls.
        If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._37_1) Then
            _view.ui37_1LED.Visible = False
            _view.ui37_1Mode.Visible = False
        Else
            _view.ui37_1LED.Visible = True
            _view.ui37_1Mode.Visible = True
        End If

        If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._50_6) Then
            _view.ui50_6LED.Visible = False
            _view.ui50_6Mode.Visible = False
        Else
            _view.ui50_6LED.Visible = True
            _view.ui50_6Mode.Visible = True
        End If

        If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._51A_Timed_6) Then
            _view.ui51_6LED.Visible = False
            _view.ui51_6Mode.Visible = False
        Else
            _view.ui51_6LED.Visible = True
            _view.ui51_6Mode.Visible = True
        End If

        If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._51A_Timed_7) Then
            _view.ui51_7LED.Visible = False
            _view.ui51_7Mode.Visible = False
        Else
            _view.ui51_7LED.Visible = True
            _view.ui51_7Mode.Visible = True
        End If

        If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._87) Then
            _view.ui87_1LED.Visible = False
            _view.ui87_1Mode.Visible = False
        Else
            _view.ui87_1LED.Visible = True
            _view.ui87_1Mode.Visible = True
            differentialShown = True
        End If

        ' 87N has only an LED, with no mode label to toggle.
        If FDApp.IsFunctionDisabledByStyle(FunctionListEnum._87N) Then
            _view.ui87N_1LED.Visible = False
        Else
            _view.ui87N_1LED.Visible = True
            differentialShown = True
        End If

        ' For example, with 87 disabled and 87N enabled, differentialShown is True and the group
        ' stays visible; only when both are disabled is it hidden.
        If Not differentialShown Then
            _view.uiCurrentDifferentialGroup.Visible = False
        End If
    End Sub

    Protected Overrides Sub SetLEDS()
        Try
            ' Each element is refreshed whether or not SetupForm hid it, for example ui50_6 and
            ' ui51_7.
            With _view
                Set50(.ui50_1LED, .ui50_1Mode, .uiToolTip, "1", App)
                Set50(.ui50_2LED, .ui50_2Mode, .uiToolTip, "2", App)
                Set50(.ui50_3LED, .ui50_3Mode, .uiToolTip, "3", App)
                Set50(.ui50_4LED, .ui50_4Mode, .uiToolTip, "4", App)
                Set50(.ui50_5LED, .ui50_5Mode, .uiToolTip, "5", App)
                Set50(.ui50_6LED, .ui50_6Mode, .uiToolTip, "6", App)

                ' Only one 50BF instance exists, and it has no mode label.
                Set50BF(.ui50BFLED, "1", App)

                Set51(.ui51_1LED, .ui51_1Mode, .uiToolTip, "1", App)
                Set51(.ui51_2LED, .ui51_2Mode, .uiToolTip, "2", App)
                Set51(.ui51_3LED, .ui51_3Mode, .uiToolTip, "3", App)
                Set51(.ui51_4LED, .ui51_4Mode, .uiToolTip, "4", App)
                Set51(.ui51_5LED, .ui51_5Mode, .uiToolTip, "5", App)
                Set51(.ui51_6LED, .ui51_6Mode, .uiToolTip, "6", App)
                Set51(.ui51_7LED, .ui51_7Mode, .uiToolTip, "7", App)

            End With
        Catch ex As Exception
            ' An exception ends the pass, so elements after the failing one keep their old state
            ' until the next call, while earlier ones stay updated.
            Log.Error(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Shared and public: it uses only the controls and app passed in, not instance state, and
    ''' reads the "Mode" and "Pickup" settings of the given 50 element.
    ''' </summary>
    Public Shared Sub Set50(led As SummaryLEDAndLabel, modeLabel As BaslerResizingLabel, toolTipControl As ToolTip, viewNamesuffix As String, app As IApplication)
        BaseSummaryController.SetLED(led, _50VIEWNAME, viewNamesuffix, "Mode", "Pickup", app)
        ' The mode label text comes from Get50ModeShortDesciption, passed as a delegate that maps
        ' the raw setting value.
        BaseSummaryController.SetModeLabel(modeLabel, toolTipControl, _50VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get50ModeShortDesciption)

    End Sub

    Public Shared Sub Set50BF(led As SummaryLEDAndLabel, viewNamesuffix As String, app As IApplication)
        ' The LED takes both pickup names as an array instead of the single "Pickup" string.
        BaseSummaryController.SetLED(led, _50BFVIEWNAME, viewNamesuffix, "Mode", {_50BFPHASEPICKUP, _50BFGROUNDPICKUP}, app)
    End Sub

    Public Shared Sub Set51(led As SummaryLEDAndLabel, modeLabel As BaslerResizingLabel, toolTipControl As ToolTip, viewNamesuffix As String, app As IApplication)
        BaseSummaryController.SetLED(led, _51VIEWNAME, viewNamesuffix, "Mode", "Pickup", app)
        BaseSummaryController.SetModeLabel(modeLabel, toolTipControl, _51VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get51ModeShortDesciption)

    End Sub

    Private Shared Function Get37ModeShortDesciption(settingValue As String) As String
        Select Case settingValue
            Case "0" : Return "~"
            Case "4" : Return "3ph"
            Case Else
                Return "**ERROR**"
        End Select
    End Function

    ''' <summary>
    ''' Maps a mode setting string to label text: "0" gives "~", "4" gives "3ph", and any value
    ''' outside "0" to "8", such as "9" or "", gives "**ERROR**".
    ''' </summary>
    Private Shared Function Get50ModeShortDesciption(settingValue As String) As String
        Select Case settingValue
            Case "0" : Return "~"
            Case "1" : Return "IA"
            Case "2" : Return "IB"
            Case "3" : Return "IC"
            Case "4" : Return "3ph"
            Case "5" : Return "3IO"
            Case "6" : Return "I2"
            Case "7" : Return "IG"
            Case "8" : Return "I1"
            Case Else
                Return "**ERROR**"
        End Select
    End Function

    ''' <summary>
    ''' Uses the same table as the 50 mapping, so the 50 and 51 mode labels read alike.
    ''' </summary>
    Private Shared Function Get51ModeShortDesciption(settingValue As String) As String
        Select Case settingValue
            Case "0" : Return "~"
            Case "1" : Return "IA"
            Case "2" : Return "IB"
            Case "3" : Return "IC"
            Case "4" : Return "3ph"
            Case "5" : Return "3IO"
            Case "6" : Return "I2"
            Case "7" : Return "IG"
            Case "8" : Return "I1"
            Case Else
                Return "**ERROR**"
        End Select
    End Function

    Private Shared Function Get87ModeShortDesciption(settingValue As String) As String
        Select Case settingValue
            Case "0" : Return "~"
            Case "1" : Return "P"
            Case "2" : Return "F"
            Case Else
                Return "**ERROR**"
        End Select
    End Function

End Class
