Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms

''' <summary>
''' Drives the current protection summary screen. Each element's LED and mode label are read
''' from a settings view named by one of the constants below plus an instance suffix.
''' </summary>
Public Class CurrentProtectionSummaryController
    Inherits BaseSummaryController

#Region "Fields"

    Private _view As CurrentProtectionSummary

    ''' <summary>
    ''' These names are passed to BaseSummaryController as lookup keys for views and settings,
    ''' so renaming one here changes which setting is read.
    ''' </summary>
    Public Const _37VIEWNAME = "_37View"
    Public Const _51VIEWNAME = "_51View"
    Public Const _50VIEWNAME = "_50View"
    Public Const _50BFVIEWNAME = "_50BFView"
    Public Const _50BFPHASEPICKUP = "uiPhasePickup"
    Public Const _50BFGROUNDPICKUP = "uiGroundPickup"
    Public Const _87NVIEWNAME = "_87NView"
    Public Const _87NIOPPICKUP = "Iop_Minimum"
    Public Const _87VIEWNAME = "_87View"
    Public Const _87MODENAME = "_87GroupMode"
    Public Const _87PHASEPICKUP = "_87GroupMinRestrainedPickup"
    Public Const _872NDPHASEPICKUP = "_87Group_2ndRestrainedPickup"
    Public Const _87FLUXPICKUP = "_87GroupFluxPickup"

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' _view is assigned before the base call so that it is already set should the base
    ''' initialization call back into SetupForm or SetLEDS, which both dereference it.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        'Controls
        _view = DirectCast(Me.View, CurrentProtectionSummary)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
#End Region

#Region "Protected Methods"

    ''' <summary>
    ''' A single Try covers every element. If one call throws, all the calls after it are
    ''' skipped, and those LEDs and labels keep whatever they showed before.
    ''' </summary>
    Protected Overrides Sub SetLEDS()
        Try
            Dim v = _view
            'set 37s
            Set37(v.ui37_1LED, v.ui37_1Mode, v.uiToolTip, "1", App)
            'set 50s
            Set50(v.ui50_1LED, v.ui50_1Mode, v.uiToolTip, "1", App)
            ' The suffix is passed with _50VIEWNAME to pick the instance, so "2" addresses the
            ' second 50 element.
            Set50(v.ui50_2LED, v.ui50_2Mode, v.uiToolTip, "2", App)
            Set50(v.ui50_3LED, v.ui50_3Mode, v.uiToolTip, "3", App)
            Set50(v.ui50_4LED, v.ui50_4Mode, v.uiToolTip, "4", App)
            Set50(v.ui50_5LED, v.ui50_5Mode, v.uiToolTip, "5", App)
            Set50(v.ui50_6LED, v.ui50_6Mode, v.uiToolTip, "6", App)
            Set50(v.ui50_7LED, v.ui50_7Mode, v.uiToolTip, "7", App)
            Set50(v.ui50_8LED, v.ui50_8Mode, v.uiToolTip, "8", App)
            Set50(v.ui50_9LED, v.ui50_9Mode, v.uiToolTip, "9", App)

            'set 50BrF
            Set50BF(v.ui50BFLED, "1", App)

            'set 51s
            Set51(v.ui51_1LED, v.ui51_1Mode, v.uiToolTip, "1", App)
            Set51(v.ui51_2LED, v.ui51_2Mode, v.uiToolTip, "2", App)
            Set51(v.ui51_3LED, v.ui51_3Mode, v.uiToolTip, "3", App)
            Set51(v.ui51_4LED, v.ui51_4Mode, v.uiToolTip, "4", App)
            Set51(v.ui51_5LED, v.ui51_5Mode, v.uiToolTip, "5", App)
            Set51(v.ui51_6LED, v.ui51_6Mode, v.uiToolTip, "6", App)
            Set51(v.ui51_7LED, v.ui51_7Mode, v.uiToolTip, "7", App)
            Set51(v.ui51_8LED, v.ui51_8Mode, v.uiToolTip, "8", App)
            Set51(v.ui51_9LED, v.ui51_9Mode, v.uiToolTip, "9", App)

            'set 87
            Set87(v.ui87_1LED, v.ui87_1Mode, v.uiToolTip, "", App)

            '87N
            Set87N(v.ui87N_1LED, "1", App)
            ' 87N elements have only an LED, with no mode label or tooltip.
            Set87N(v.ui87N_2LED, "2", App)

        Catch ex As Exception
            ' The error is logged and not rethrown, so the screen can be left partly updated.
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only the single 37 element and instances 6 to 9 of the 50 and 51 elements are checked
    ''' against the style. Instances 1 to 5 are never hidden or shown here.
    ''' </summary>
    Protected Overrides Sub SetupForm()
        ' DirectCast throws InvalidCastException if App is not a Domain.
        Dim domainApp = DirectCast(App, Domain)
        Dim Show As Boolean = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._37, "")
        _view.ui37_1LED.Visible = Show
        _view.ui37_1Mode.Visible = Show
        ' Instance names here take the form "50-6", unlike the bare "6" suffix used in
        ' SetLEDS.
        Show = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._50, "50-6")
        _view.ui50_6LED.Visible = Show
        _view.ui50_6Mode.Visible = Show
        Show = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._50, "50-7")
        _view.ui50_7LED.Visible = Show
        _view.ui50_7Mode.Visible = Show
        Show = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._50, "50-8")
        _view.ui50_8LED.Visible = Show
        _view.ui50_8Mode.Visible = Show
        Show = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._50, "50-9")
        _view.ui50_9LED.Visible = Show
        _view.ui50_9Mode.Visible = Show
        Show = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._51, "51-6")
        _view.ui51_6LED.Visible = Show
        _view.ui51_6Mode.Visible = Show
        Show = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._51, "51-7")
        _view.ui51_7LED.Visible = Show
        _view.ui51_7Mode.Visible = Show
        Show = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._51, "51-8")
        _view.ui51_8LED.Visible = Show
        _view.ui51_8Mode.Visible = Show
        Show = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._51, "51-9")
        _view.ui51_9LED.Visible = Show
        _view.ui51_9Mode.Visible = Show

        ' The 87 checks ask whether the element is enabled, so the result is used directly and
        ' not negated as the style checks above are.
        Show = domainApp.GetFunctionDisabledType(FunctionListEnum._87).IsEnabled
        _view.ui87_1LED.Visible = Show
        _view.ui87_1Mode.Visible = Show
        ' DiffOn starts False and becomes True if any of the 87 or 87N elements is enabled.
        ' For example, with 87 and 87N-1 disabled and 87N-2 enabled, the group is shown with
        ' only the 87N-2 LED visible.
        Dim DiffOn As Boolean
        If Show Then DiffOn = True

        ' 87N has no mode label, so only its LED visibility is set.
        Show = domainApp.GetFunctionDisabledType(FunctionListEnum._87N, "87N-1").IsEnabled()
        _view.ui87N_1LED.Visible = Show
        If Show Then DiffOn = True
        Show = domainApp.GetFunctionDisabledType(FunctionListEnum._87N, "87N-2").IsEnabled()
        _view.ui87N_2LED.Visible = Show
        If Show Then DiffOn = True

        ' This is set only after all three differential checks, so the group is hidden only
        ' when none of them is enabled.
        _view.uiCurrentDifferentialGroup.Visible = DiffOn
    End Sub
#End Region

#Region "Public Shared Methods"

    ''' <summary>
    ''' Sets the led and label for the 37 group depending on the group selected.
    ''' </summary>
    ''' <param name="led">The led that needs to be set.</param>
    ''' <param name="app">The app with all the code in it.</param>
    ''' <param name="modeLabel">The label that displays the mode of the group.</param>
    Public Shared Sub Set37(ByVal led As SummaryLEDAndLabel, ByVal modeLabel As BaslerResizingLabel, ByVal toolTipControl As ToolTip, ByVal viewNamesuffix As String, ByVal app As IApplication)

        'set the led for the 37 group
        BaseSummaryController.SetLED(led, _37VIEWNAME, viewNamesuffix, "Mode", "Pickup", app)
        ' Sets the label for the mode depending on the settings
        BaseSummaryController.SetModeLabel(modeLabel, toolTipControl, _37VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get37ModeShortDesciption)

    End Sub

    ''' <summary>
    ''' Sets the led and label for the 50 group depending on the group selected.
    ''' </summary>
    ''' <param name="led">The led that needs to be set.</param>
    ''' <param name="app">The app with all the code in it.</param>
    ''' <param name="modeLabel">The label that displays the mode of the group.</param>
    Public Shared Sub Set50(ByVal led As SummaryLEDAndLabel, ByVal modeLabel As BaslerResizingLabel, ByVal toolTipControl As ToolTip, ByVal viewNamesuffix As String, ByVal app As IApplication)

        'set the led for the 50 group
        BaseSummaryController.SetLED(led, _50VIEWNAME, viewNamesuffix, "Mode", "Pickup", app)
        ' Sets the label for the mode depending on the settings
        BaseSummaryController.SetModeLabel(modeLabel, toolTipControl, _50VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get50ModeShortDesciption)

    End Sub

    ''' <summary>
    ''' Sets the led for the 50BF group.
    ''' </summary>
    ''' <param name="led">The led that needs to be set.</param>
    ''' <param name="app">The app with all the code in it.</param>
    Public Shared Sub Set50BF(ByVal led As SummaryLEDAndLabel, ByVal viewNamesuffix As String, ByVal app As IApplication)

        'set the led for the 50BF group
        BaseSummaryController.SetLED(led, _50BFVIEWNAME, viewNamesuffix, "Mode", New String() {_50BFPHASEPICKUP, _50BFGROUNDPICKUP}, app, RequirementType.One)

    End Sub
#End Region

#Region "Private Shared Methods"

    ''' <summary>
    ''' Sets the led and label for the 51 group depending on the group selected.
    ''' </summary>
    ''' <param name="led">The led that needs to be set.</param>
    ''' <param name="app">The app with all the code in it.</param>
    ''' <param name="modeLabel">The label that displays the mode of the group.</param>
    Public Shared Sub Set51(ByVal led As SummaryLEDAndLabel, ByVal modeLabel As BaslerResizingLabel, ByVal toolTipControl As ToolTip, ByVal viewNamesuffix As String, ByVal app As IApplication)

        'set the led for the 51 group
        BaseSummaryController.SetLED(led, _51VIEWNAME, viewNamesuffix, "Mode", "Pickup", app)
        ' Sets the label for the mode depending on the settings
        BaseSummaryController.SetModeLabel(modeLabel, toolTipControl, _51VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get51ModeShortDesciption)

    End Sub

    ''' <summary>
    ''' Sets the led and label for the 87 group depending on the group selected.
    ''' </summary>
    ''' <param name="led">The led that needs to be set.</param>
    ''' <param name="app">The app with all the code in it.</param>
    ''' <param name="modeLabel">The label that displays the mode of the group.</param>
    Public Shared Sub Set87(ByVal led As SummaryLEDAndLabel, ByVal modeLabel As BaslerResizingLabel, ByVal toolTipControl As ToolTip, ByVal viewNamesuffix As String, ByVal app As IApplication)
        ' Sets the label for the mode depending on the settings
        BaseSummaryController.SetModeLabel(modeLabel, toolTipControl, _87VIEWNAME, viewNamesuffix, _87MODENAME, app, AddressOf Get87ModeShortDesciption)

        'set the led for the 87 group based on the condition of the modeLabel.
        If modeLabel.Text = "P" Then
            'for the 87 group to pickup, both phase and +2nd restraint need to be true
            BaseSummaryController.SetLED(led, _87VIEWNAME, viewNamesuffix, _87MODENAME, New String() {_87PHASEPICKUP, _872NDPHASEPICKUP}, app, RequirementType.One)
        ElseIf modeLabel.Text = "F" Then
            'OR for flux
            BaseSummaryController.SetLED(led, _87VIEWNAME, viewNamesuffix, _87MODENAME, _87FLUXPICKUP, app)
        Else
            'OR if the mode is sum or avg (or ??? [error, sum of flux, avg of flux]) .. or of phase true or flux true
            BaseSummaryController.SetLED(led, _87VIEWNAME, viewNamesuffix, _87MODENAME, New String() {_87PHASEPICKUP, _87FLUXPICKUP}, app, RequirementType.One)
        End If

    End Sub

    ''' <summary>
    ''' Sets the led for the 87N grouops
    ''' </summary>
    Public Shared Sub Set87N(ByVal led As SummaryLEDAndLabel, ByVal viewNamesuffix As String, ByVal app As IApplication)
        'set the led for the 87N group
        BaseSummaryController.SetLED(led, _87NVIEWNAME, viewNamesuffix, "Mode", _87NIOPPICKUP, app)
    End Sub
#End Region

#Region "Private Shared Methods - Get Mode Short Descriptions"

    ''' <summary>
    ''' Only "0" and "4" are mapped. Any other value, including one with padding or leading
    ''' zeros, shows "**ERROR**".
    ''' </summary>
    Private Shared Function Get37ModeShortDesciption(ByVal settingValue As String) As String

        Select Case settingValue
            Case "0"
                Return "~"
            Case "4"
                Return "3ph"
            Case Else
                'error
                Return "**ERROR**"
        End Select

    End Function

    ''' <summary>
    ''' This mapping is identical to Get51ModeShortDesciption, so a change to one should be
    ''' checked against the other.
    ''' </summary>
    Private Shared Function Get50ModeShortDesciption(ByVal settingValue As String) As String

        Select Case settingValue
            Case "0"
                Return "~"
            Case "1"
                Return "IA"
            Case "2"
                Return "IB"
            Case "3"
                Return "IC"
            Case "4"
                Return "3ph"
            Case "5"
                Return "3IO"
            Case "6"
                Return "I2"
            Case "7"
                Return "IG"
            Case "8"
                Return "I1"
            Case "9"
                Return "Unb"
            Case Else
                'error
                Return "**ERROR**"
        End Select

    End Function

    ''' <summary>
    ''' This mapping is identical to Get50ModeShortDesciption.
    ''' </summary>
    Private Shared Function Get51ModeShortDesciption(ByVal settingValue As String) As String

        Select Case settingValue
            Case "0"
                Return "~"
            Case "1"
                Return "IA"
            Case "2"
                Return "IB"
            Case "3"
                Return "IC"
            Case "4"
                Return "3ph"
            Case "5"
                Return "3IO"
            Case "6"
                Return "I2"
            Case "7"
                Return "IG"
            Case "8"
                Return "I1"
            Case "9"
                Return "Unb"
            Case Else
                'error
                Return "**ERROR**"
        End Select

    End Function

    ''' <summary>
    ''' Set87 compares the label text with "P" and "F" to choose which pickup settings drive the
    ''' LED, so changing these strings changes the LED logic. "~" and "**ERROR**" both fall to
    ''' the phase-or-flux branch.
    ''' </summary>
    Private Shared Function Get87ModeShortDesciption(ByVal settingValue As String) As String

        Select Case settingValue
            Case "0"
                Return "~"
            Case "1"
                Return "P"
            Case "2"
                Return "F"
            Case Else
                'error
                Return "**ERROR**"
        End Select

    End Function

#End Region

End Class
