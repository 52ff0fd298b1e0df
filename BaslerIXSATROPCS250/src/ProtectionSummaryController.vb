' Fills a protection summary screen with LED states and mode controls for the protection elements,
' and hides the elements that the device style disables. Initialize casts the view first.
' SetupForm then sets each element's visibility once and folds the power and differential elements
' into two group flags. SetLEDS hands each element to the shared setters of the current, voltage,
' power and frequency summary controllers, passing the element's LED, its mode control, the common
' tooltip and a suffix. The reclosing shots are handled here by Set79, which reads a shot only
' while the earlier shots are still active.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls

Public Class ProtectionSummaryController
    Inherits BaseSummaryController

    ''' <summary>
    ''' Typed view taken from Me.View in Initialize. Every Set method below reads its controls
    ''' through it, so they all depend on Initialize having run first.
    ''' </summary>
    Private _view As ProtectionSummary

    ''' <summary>
    ''' View and setting names handed to the base SetLED helper. Set79 reads the four 79 time names
    ''' one per shot, and all four shots share the same uiMode setting.
    ''' </summary>
    Public Const _48VIEWNAME As String = "_48View"
    Public Const _66VIEWNAME As String = "_66View"
    Public Const _79VIEWNAME As String = "_79View"
    Public Const _79MODENAME As String = "uiMode"
    Public Const _79RECLOSETIME1NAME As String = "uiRecloseTime1"
    Public Const _79RECLOSETIME2NAME As String = "uiRecloseTime2"
    Public Const _79RECLOSETIME3NAME As String = "uiRecloseTime3"
    Public Const _79RECLOSETIME4NAME As String = "uiRecloseTime4"
    Public Const RESTARTINHIBITVIEWNAME As String = "MotorRestartView"

    Dim _currentOption1Option As Char


    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Assigned before the base initialization, so _view is already set for anything that step
        ' calls. The cast throws if the view is not a ProtectionSummary.
        _view = CType(Me.View, ProtectionSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetupForm()
        ' Both groups start visible and are hidden at the end only if none of their elements
        ' passes the style checks below.
        _view.uiCurrentDifferentialGroup.Visible = True
        _view.uiPowerGroup.Visible = True
        ' Set by each element of the group that the style enables. The LEDs' Visible cannot be read
        ' back for the checks at the end: it stays False until the screen is shown.
        Dim powerShown As Boolean = False
        Dim differentialShown As Boolean = False

        ' Each check sets visibility from the style alone. Elements not tested here, such as 27P-1
        ' to 27P-4 or 50-1 to 50-5, keep whatever visibility they already have.
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F24) Then
            _view.ui24LED.Visible = False
        Else
            _view.ui24LED.Visible = True
        End If

        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F25) Then
            _view.ui25LED.Visible = False
        Else
            _view.ui25LED.Visible = True
        End If

        ' Only the fifth 27P element is style-dependent, so it is checked by its instance name.
        ' The LED and its mode control are always shown or hidden together.
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F27P, "27P-5") Then
            _view.ui27P_5LED.Visible = False
            _view.ui27P_5Mode.Visible = False
        Else
            _view.ui27P_5LED.Visible = True
            _view.ui27P_5Mode.Visible = True
        End If
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F27X, "27X-1") Then
            _view.ui27X_1LED.Visible = False
            _view.ui27X_1Mode.Visible = False
        Else
            _view.ui27X_1LED.Visible = True
            _view.ui27X_1Mode.Visible = True
        End If
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F27X, "27X-2") Then
            _view.ui27X_2LED.Visible = False
            _view.ui27X_2Mode.Visible = False
        Else
            _view.ui27X_2LED.Visible = True
            _view.ui27X_2Mode.Visible = True
        End If
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F27X, "27X-3") Then
            _view.ui27X_3LED.Visible = False
            _view.ui27X_3Mode.Visible = False
        Else
            _view.ui27X_3LED.Visible = True
            _view.ui27X_3Mode.Visible = True
        End If
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F27X, "27X-4") Then
            _view.ui27X_4LED.Visible = False
            _view.ui27X_4Mode.Visible = False
        Else
            _view.ui27X_4LED.Visible = True
            _view.ui27X_4Mode.Visible = True
        End If

        ' Each enabled 32 element marks the power group as needed, and a disabled one leaves the
        ' flag unchanged. For example, with 32-1 disabled and 32-2 enabled, powerShown ends True
        ' and the group stays visible.
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F32, "32-1") Then
            _view.ui32_1LED.Visible = False
            _view.ui32_1Mode.Visible = False
        Else
            _view.ui32_1LED.Visible = True
            _view.ui32_1Mode.Visible = True
            powerShown = True
        End If
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F32, "32-2") Then
            _view.ui32_2LED.Visible = False
            _view.ui32_2Mode.Visible = False
        Else
            _view.ui32_2LED.Visible = True
            _view.ui32_2Mode.Visible = True
            powerShown = True
        End If

        ' Checked without an instance name, so the single style verdict for 37 drives both this
        ' LED and its mode control.
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F37) Then
            _view.ui37_1LED.Visible = False
            _view.ui37_1Mode.Visible = False
        Else
            _view.ui37_1LED.Visible = True
            _view.ui37_1Mode.Visible = True
        End If


        ' 40Q and 40Z have an LED but no mode control, yet they count toward the power group in
        ' the same way as the 32 elements.
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F40Q) Then
            _view.ui40QLED.Visible = False
        Else
            _view.ui40QLED.Visible = True
            powerShown = True
        End If

        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F40Z) Then
            _view.ui40ZLED.Visible = False
        Else
            _view.ui40ZLED.Visible = True
            powerShown = True
        End If

        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F50, "50-6") Then
            _view.ui50_6LED.Visible = False
            _view.ui50_6Mode.Visible = False
        Else
            _view.ui50_6LED.Visible = True
            _view.ui50_6Mode.Visible = True
        End If

        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F51, "51-6") Then
            _view.ui51_6LED.Visible = False
            _view.ui51_6Mode.Visible = False
        Else
            _view.ui51_6LED.Visible = True
            _view.ui51_6Mode.Visible = True
        End If

        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F51, "51-7") Then
            _view.ui51_7LED.Visible = False
            _view.ui51_7Mode.Visible = False
        Else
            _view.ui51_7LED.Visible = True
            _view.ui51_7Mode.Visible = True
        End If
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F59P, "59P-3") Then
            _view.ui59P_3LED.Visible = False
            _view.ui59P_3Mode.Visible = False
        Else
            _view.ui59P_3LED.Visible = True
            _view.ui59P_3Mode.Visible = True
        End If
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F59P, "59P-4") Then
            _view.ui59P_4LED.Visible = False
            _view.ui59P_4Mode.Visible = False
        Else
            _view.ui59P_4LED.Visible = True
            _view.ui59P_4Mode.Visible = True
        End If
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F59X, "59X-3") Then
            _view.ui59X_3LED.Visible = False
            _view.ui59X_3Mode.Visible = False
        Else
            _view.ui59X_3LED.Visible = True
            _view.ui59X_3Mode.Visible = True
        End If
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F59X, "59X-4") Then
            _view.ui59X_4LED.Visible = False
            _view.ui59X_4Mode.Visible = False
        Else
            _view.ui59X_4LED.Visible = True
            _view.ui59X_4Mode.Visible = True
        End If

        ' When 79 is disabled, the whole reclosing group is hidden rather than the individual
        ' reclose LEDs.
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F79) Then
            _view.uiReclosingGroup.Visible = False
        Else
            _view.uiReclosingGroup.Visible = True
        End If

        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F81, "81-5") Then
            _view.ui81_5LED.Visible = False
            _view.ui81_5Mode.Visible = False
        Else
            _view.ui81_5LED.Visible = True
            _view.ui81_5Mode.Visible = True
        End If

        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F81, "81-6") Then
            _view.ui81_6LED.Visible = False
            _view.ui81_6Mode.Visible = False
        Else
            _view.ui81_6LED.Visible = True
            _view.ui81_6Mode.Visible = True
        End If
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F81, "81-7") Then
            _view.ui81_7LED.Visible = False
            _view.ui81_7Mode.Visible = False
        Else
            _view.ui81_7LED.Visible = True
            _view.ui81_7Mode.Visible = True
        End If
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F81, "81-8") Then
            _view.ui81_8LED.Visible = False
            _view.ui81_8Mode.Visible = False
        Else
            _view.ui81_8LED.Visible = True
            _view.ui81_8Mode.Visible = True
        End If

        ' 87 and 87N are the only elements that decide the differential group. Like 40Q, 87N has
        ' no mode control.
        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F87) Then
            _view.ui87_1LED.Visible = False
            _view.ui87_1Mode.Visible = False
        Else
            _view.ui87_1LED.Visible = True
            _view.ui87_1Mode.Visible = True
            differentialShown = True
        End If

        If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F87N) Then
            _view.ui87N_1LED.Visible = False
        Else
            _view.ui87N_1LED.Visible = True
            differentialShown = True
        End If

        ' This must stay after the checks above because it reads the flags they set. The
        ' group is hidden only when 32-1, 32-2, 40Q and 40Z are all disabled.
        If Not powerShown Then
            _view.uiPowerGroup.Visible = False
        End If

        ' The differential group is hidden only when both 87 and 87N are disabled.
        If Not differentialShown Then
            _view.uiCurrentDifferentialGroup.Visible = False
        End If
    End Sub

    Protected Overrides Sub SetLEDS()
        ' One Try covers every group, so an exception in one group skips the groups after it for
        ' this pass, and it is logged, not rethrown. For example, a failure in SetVoltageGroup
        ' leaves the breaker failure, frequency, power and reclosing LEDs with their previous
        ' states.
        Try
            SetCurrentGroup()
            SetVoltageGroup()
            SetBreakerFailureGroup()
            SetFrequencyGroup()
            SetPowerGroup()
            SetReclosingGroup()
        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared helper that sets an LED from the Mode setting of the 48 view, using Enabled checking
    ''' and an empty value setting name.
    ''' </summary>
    Public Shared Sub Set48(ByVal led As SummaryLEDAndLabel, ByVal viewNamesuffix As String, ByVal app As IApplication)
        BaseSummaryController.SetLED(led, _48VIEWNAME, "", "Mode", "", app, BaseSummaryController.CheckingType.Enabled)
    End Sub

    ''' <summary>
    ''' Same as Set48, but reads the Mode setting of the 66 view.
    ''' </summary>
    Public Shared Sub Set66(ByVal led As SummaryLEDAndLabel, ByVal viewNamesuffix As String, ByVal app As IApplication)
        BaseSummaryController.SetLED(led, _66VIEWNAME, "", "Mode", "", app, BaseSummaryController.CheckingType.Enabled)
    End Sub

    ''' <summary>
    ''' Sets the four reclose shot LEDs from one mode setting and one reclose time per shot, and
    ''' evaluates a shot only while the one before it is neither off nor disabled. A disabled first
    ''' shot disables all four, and an off shot forces every later shot off without reading its
    ''' time. For example, if shot 1 is neither disabled nor off and shot 2 comes back LedOff, shots
    ''' 3 and 4 are set LedOff and times 3 and 4 are never read.
    ''' </summary>
    Public Shared Sub Set79(ByVal led1 As SummaryLEDAndLabel, ByVal led2 As SummaryLEDAndLabel, ByVal led3 As SummaryLEDAndLabel, ByVal led4 As SummaryLEDAndLabel, ByVal app As IApplication)

        BaseSummaryController.SetLED(led1, _79VIEWNAME, "", _79MODENAME, _79RECLOSETIME1NAME, app, BaseSummaryController.CheckingType.ModeAndValue)
        If led1.SummaryLEDState = SummaryLEDState.SummaryLEDStates.LedDisabled Then
            led2.SummaryLEDState = SummaryLEDState.SummaryLEDStates.LedDisabled
            led3.SummaryLEDState = SummaryLEDState.SummaryLEDStates.LedDisabled
            led4.SummaryLEDState = SummaryLEDState.SummaryLEDStates.LedDisabled
        ElseIf led1.SummaryLEDState = SummaryLEDState.SummaryLEDStates.LedOff Then
            led2.SummaryLEDState = SummaryLEDState.SummaryLEDStates.LedOff
            led3.SummaryLEDState = SummaryLEDState.SummaryLEDStates.LedOff
            led4.SummaryLEDState = SummaryLEDState.SummaryLEDStates.LedOff
        Else
            BaseSummaryController.SetLED(led2, _79VIEWNAME, "", _79MODENAME, _79RECLOSETIME2NAME, app, BaseSummaryController.CheckingType.ModeAndValue)
            ' From shot 2 onward only LedOff cascades. A disabled shot 2 still lets shot 3 be
            ' evaluated.
            If led2.SummaryLEDState = SummaryLEDState.SummaryLEDStates.LedOff Then
                led3.SummaryLEDState = SummaryLEDState.SummaryLEDStates.LedOff
                led4.SummaryLEDState = SummaryLEDState.SummaryLEDStates.LedOff
            Else
                BaseSummaryController.SetLED(led3, _79VIEWNAME, "", _79MODENAME, _79RECLOSETIME3NAME, app, BaseSummaryController.CheckingType.ModeAndValue)
                If led3.SummaryLEDState = SummaryLEDState.SummaryLEDStates.LedOff Then
                    led4.SummaryLEDState = SummaryLEDState.SummaryLEDStates.LedOff
                Else
                    BaseSummaryController.SetLED(led4, _79VIEWNAME, "", _79MODENAME, _79RECLOSETIME4NAME, app, BaseSummaryController.CheckingType.ModeAndValue)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' All six 50 elements and all seven 51 elements are updated, including any that SetupForm hid.
    ''' </summary>
    Private Sub SetCurrentGroup()

        Set50s()
        Set51s()


    End Sub

    ''' <summary>
    ''' Voltage group order is 24, then 25, then the 27 and 59 families.
    ''' </summary>
    Private Sub SetVoltageGroup()
        Set24s()
        Set25s()
        Set27s()
        Set59s()

    End Sub

    Private Sub SetBreakerFailureGroup()
        Set50BFs()

    End Sub

    Private Sub SetFrequencyGroup()
        Set81s()

    End Sub

    Private Sub SetPowerGroup()
        Set32s()

    End Sub


    Private Sub SetReclosingGroup()
        Set79s()

    End Sub


    ''' <summary>
    ''' 24 and 25 take only an LED and an empty suffix, with no mode control or tooltip.
    ''' </summary>
    Private Sub Set24s()
        VoltageProtectionSummaryController.Set24(_view.ui24LED, "", Me.App)

    End Sub

    Private Sub Set25s()
        VoltageProtectionSummaryController.Set25(_view.ui25LED, "", Me.App)
    End Sub

    Private Sub Set27s()
        With _view
            ' Each call passes the element's LED, its mode control, the one tooltip the screen
            ' shares and a suffix naming the element: P1 to P5 for Set27 and X1 to X4 for Set27X.
            VoltageProtectionSummaryController.Set27(.ui27P_1LED, .ui27P_1Mode, .uiToolTip, "P1", Me.App)
            VoltageProtectionSummaryController.Set27(.ui27P_2LED, .ui27P_2Mode, .uiToolTip, "P2", Me.App)
            VoltageProtectionSummaryController.Set27(.ui27P_3LED, .ui27P_3Mode, .uiToolTip, "P3", Me.App)
            VoltageProtectionSummaryController.Set27(.ui27P_4LED, .ui27P_4Mode, .uiToolTip, "P4", Me.App)
            VoltageProtectionSummaryController.Set27(.ui27P_5LED, .ui27P_5Mode, .uiToolTip, "P5", Me.App)

            VoltageProtectionSummaryController.Set27X(.ui27X_1LED, .ui27X_1Mode, .uiToolTip, "X1", Me.App)
            VoltageProtectionSummaryController.Set27X(.ui27X_2LED, .ui27X_2Mode, .uiToolTip, "X2", Me.App)
            VoltageProtectionSummaryController.Set27X(.ui27X_3LED, .ui27X_3Mode, .uiToolTip, "X3", Me.App)
            VoltageProtectionSummaryController.Set27X(.ui27X_4LED, .ui27X_4Mode, .uiToolTip, "X4", Me.App)
        End With

    End Sub

    ''' <summary>
    ''' Both 32 elements are updated even when SetupForm has hidden them or the whole power group.
    ''' </summary>
    Private Sub Set32s()
        With _view
            PowerProtectionSummaryController.Set32(.ui32_1LED, .ui32_1Mode, .uiToolTip, "1", Me.App)
            PowerProtectionSummaryController.Set32(.ui32_2LED, .ui32_2Mode, .uiToolTip, "2", Me.App)

        End With

    End Sub

    Private Sub Set50s()
        With _view
            CurrentProtectionSummaryController.Set50(.ui50_1LED, .ui50_1Mode, .uiToolTip, "1", Me.App)
            CurrentProtectionSummaryController.Set50(.ui50_2LED, .ui50_2Mode, .uiToolTip, "2", Me.App)
            CurrentProtectionSummaryController.Set50(.ui50_3LED, .ui50_3Mode, .uiToolTip, "3", Me.App)
            CurrentProtectionSummaryController.Set50(.ui50_4LED, .ui50_4Mode, .uiToolTip, "4", Me.App)
            CurrentProtectionSummaryController.Set50(.ui50_5LED, .ui50_5Mode, .uiToolTip, "5", Me.App)
            CurrentProtectionSummaryController.Set50(.ui50_6LED, .ui50_6Mode, .uiToolTip, "6", Me.App)
        End With
    End Sub

    Private Sub Set50BFs()
        ' Breaker failure has a single LED with suffix "1" and no mode control or tooltip.
        CurrentProtectionSummaryController.Set50BF(_view.ui50BFLED, "1", Me.App)

    End Sub

    Private Sub Set51s()
        With _view
            ' 51 has seven elements against six for 50. Only 51-6 and 51-7 are style-checked in
            ' SetupForm.
            CurrentProtectionSummaryController.Set51(.ui51_1LED, .ui51_1Mode, .uiToolTip, "1", Me.App)
            CurrentProtectionSummaryController.Set51(.ui51_2LED, .ui51_2Mode, .uiToolTip, "2", Me.App)
            CurrentProtectionSummaryController.Set51(.ui51_3LED, .ui51_3Mode, .uiToolTip, "3", Me.App)
            CurrentProtectionSummaryController.Set51(.ui51_4LED, .ui51_4Mode, .uiToolTip, "4", Me.App)
            CurrentProtectionSummaryController.Set51(.ui51_5LED, .ui51_5Mode, .uiToolTip, "5", Me.App)
            CurrentProtectionSummaryController.Set51(.ui51_6LED, .ui51_6Mode, .uiToolTip, "6", Me.App)
            CurrentProtectionSummaryController.Set51(.ui51_7LED, .ui51_7Mode, .uiToolTip, "7", Me.App)
        End With
    End Sub

    Private Sub Set59s()
        With _view
            ' 59P and 59X use separate setters, with suffixes P1 to P4 and X1 to X4. Only the
            ' third and fourth element of each family is style-checked in SetupForm.
            VoltageProtectionSummaryController.Set59(.ui59P_1LED, .ui59P_1Mode, .uiToolTip, "P1", Me.App)
            VoltageProtectionSummaryController.Set59(.ui59P_2LED, .ui59P_2Mode, .uiToolTip, "P2", Me.App)
            VoltageProtectionSummaryController.Set59(.ui59P_3LED, .ui59P_3Mode, .uiToolTip, "P3", Me.App)
            VoltageProtectionSummaryController.Set59(.ui59P_4LED, .ui59P_4Mode, .uiToolTip, "P4", Me.App)

            VoltageProtectionSummaryController.Set59X(.ui59X_1LED, .ui59X_1Mode, .uiToolTip, "X1", Me.App)
            VoltageProtectionSummaryController.Set59X(.ui59X_2LED, .ui59X_2Mode, .uiToolTip, "X2", Me.App)
            VoltageProtectionSummaryController.Set59X(.ui59X_3LED, .ui59X_3Mode, .uiToolTip, "X3", Me.App)
            VoltageProtectionSummaryController.Set59X(.ui59X_4LED, .ui59X_4Mode, .uiToolTip, "X4", Me.App)
        End With
    End Sub

    Private Sub Set79s()
        With _view
            ' Delegates to the shared Set79 above, which applies the shot cascade.
            Set79(.uiReclose1LED, .uiReclose2LED, .uiReclose3LED, .uiReclose4LED, Me.App)
        End With

    End Sub

    Private Sub Set81s()
        With _view
            ' All eight 81 elements are updated, though only 81-5 to 81-8 are style-checked in
            ' SetupForm.
            FrequencyProtectionSummaryController.Set81(.ui81_1LED, .ui81_1Mode, .uiToolTip, "1", Me.App)
            FrequencyProtectionSummaryController.Set81(.ui81_2LED, .ui81_2Mode, .uiToolTip, "2", Me.App)
            FrequencyProtectionSummaryController.Set81(.ui81_3LED, .ui81_3Mode, .uiToolTip, "3", Me.App)
            FrequencyProtectionSummaryController.Set81(.ui81_4LED, .ui81_4Mode, .uiToolTip, "4", Me.App)
            FrequencyProtectionSummaryController.Set81(.ui81_5LED, .ui81_5Mode, .uiToolTip, "5", Me.App)
            FrequencyProtectionSummaryController.Set81(.ui81_6LED, .ui81_6Mode, .uiToolTip, "6", Me.App)
            FrequencyProtectionSummaryController.Set81(.ui81_7LED, .ui81_7Mode, .uiToolTip, "7", Me.App)
            FrequencyProtectionSummaryController.Set81(.ui81_8LED, .ui81_8Mode, .uiToolTip, "8", Me.App)
        End With
    End Sub

End Class
