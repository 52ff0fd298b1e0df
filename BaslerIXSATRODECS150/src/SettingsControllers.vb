' Controllers for settings screens that layer screen-specific behavior on base controllers: ranges
' that depend on other settings, spin and validation rules, per-unit display conversions and
' layout alignment. Each controller hooks AutoGenControlsAdded to register rules with AddRule,
' keyed by control name, so an edit to one control re-runs a callback that recomputes ranges on
' dependent controls. Controllers that need ratings or setpoint ranges cast the application to
' ScreenLibrary.IRegulation in Initialize before calling the base, and later handlers read that
' stored field. Rule callbacks act only while their view is active, and the refresh paths finish
' by updating child controls of the affected group.
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports WeifenLuo.WinFormsUI.Docking

''' <summary>
''' Adds nothing to BaseSettingsController, so all of its behavior comes from the base class.
''' </summary>
Public Class UELimiterController
    Inherits BaseSettingsController

End Class

''' <summary>
''' Keeps the Corner2 maximum in step with a device setting and pulls the Corner2 value down to that
''' maximum when it exceeds it.
''' </summary>
Public Class UfLimiterController
    Inherits ScreenLibrary.UfLimiterController

    ''' <summary>
    ''' A change to the "Corner" control re-derives the Corner2 maximum, because Corner2 gets no
    ''' range update of its own.
    ''' </summary>
    Private Sub _UfLimiterController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        MyBase.AddRule("Corner", AddressOf UpdateCornerFrequency2)
    End Sub

    ''' <summary>
    ''' Runs again after a full control refresh, so a Corner2 value left above a new maximum is
    ''' clamped then too.
    ''' </summary>
    Private Sub _UfLimiterController_ControlsUpdated() Handles MyBase.ControlsUpdated
        UpdateCornerFrequency2()
    End Sub

    '*** SW-42755 Corner2 has dependent range on corner1, since it did not have range update by the occurs field
    '    it needs to get updates when corner one change.  A Side effect is when you tab in from another control
    '    it will update the field.
    Protected Overrides Sub ControlEnter(sender As Object, e As EventArgs)
        '*** SW-47376 Removed the code to keep im individual touches
        Dim ctrlName As String = CType(sender, Control).Name
        ' Only entering Corner2 triggers the recalculation; every control, Corner2 included, still
        ' reaches the base handler below.
        Select Case ctrlName
            Case "Corner2"
                UpdateCornerFrequency2()
        End Select
        MyBase.ControlEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Copies the maximum from setting "200050001" into DeviceNumMax, then compares the device
    ''' value with it; for example DeviceData "12.5" against maximum "10" becomes "10" and is
    ''' revalidated.
    ''' </summary>
    Private Sub UpdateCornerFrequency2()
        ' Does nothing while the view is inactive, so rule callbacks fired at that time leave
        ' Corner2 untouched.
        If Not ViewActive Then Exit Sub
        Dim corner2Ctrl As CustomControls.NumericTextBoxAndLabel = CType(View.ControlTable("Corner2"), CustomControls.NumericTextBoxAndLabel)

        ' The maximum is assigned before the comparison, so the check always uses the freshly read
        ' limit.
        corner2Ctrl.DeviceNumMax = App.GetSettingValueByKey("200050001")

        Dim deviceValue As Double
        Dim maxValue As Double
        ' If either string fails to parse, the value is left as is; a value equal to the maximum
        ' is kept because the test is strictly greater.
        If Double.TryParse(corner2Ctrl.DeviceData, deviceValue) AndAlso Double.TryParse(corner2Ctrl.DeviceNumMax, maxValue) AndAlso deviceValue > maxValue Then
            corner2Ctrl.DeviceData = corner2Ctrl.DeviceNumMax
            ' Revalidates after replacing the value, so the clamped value passes through the
            ' control's normal validation.
            corner2Ctrl.ValidateChildren()
        End If
    End Sub

End Class

'Overview page for Volt, PF, and Var
Public Class VARPFController
    Inherits AppController

    ''' <summary>
    ''' Set in Initialize and used by every range, validation and conversion call in this class.
    ''' </summary>
    Private _app As ScreenLibrary.IRegulation

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        ' Cast before the base initializes; an application that does not implement IRegulation
        ' makes CType throw here.
        _app = CType(app, ScreenLibrary.IRegulation)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub


    '*** SW-45257 Must allow Char 1= -.01 to . 01 to be valid range char1 vs 1032 for DECS
    '*** PF is Char1 for all products except BE1,-59ds and UV.
    Protected Overrides Sub ControlSpinChangeValidating(ByVal sender As System.Object, ByVal e As SpinChangeValidatingEventArgs)
        ' Only the four PF setpoint controls get custom spin handling; other names fall through
        ' with no action.
        Dim ctrlName As String = CType(sender, Control).Name
        Select Case ctrlName
            Case "PFSettingsSetpoint", "PFPreposition1Setpoint", "PFPreposition2Setpoint", "PFPreposition3Setpoint"
                ' The PF range comes from the application using setting keys "200000030" and
                ' "200000031", and is fetched again on each spin.
                Dim pfRange As ScreenLibrary.IRegulation.PFRange = _app.GetPFSetpointRange(sender, "200000030", "200000031")
                ' A new value below LowerBand.Min or above UpperBand.Max cancels the spin
                ' outright.
                If (e.NewValue < CDbl(pfRange.LowerBand.Min)) Or (e.NewValue > CDbl(pfRange.UpperBand.Max)) Then
                    e.Cancel = True
                ElseIf (e.OriginalValue = 1 And e.NewValue = 1) Or (e.OriginalValue = -1 And e.NewValue = -1) Then
                    If (CDbl(e.NumIncrement) > 0) Then
                        e.Cancel = True
                        SetValue(CType(sender, Control).Name, "-1", True, False)
                    Else
                        e.Cancel = True
                        SetValue(CType(sender, Control).Name, "1", True, False)
                    End If
                Else
                    '*** SW-55942 allow the control to go through the normal increment checking.
                    If CDbl(e.NumIncrement) > 0 Then
                        ' Values strictly between LowerBand.Max and UpperBand.Min lie in the gap
                        ' between the bands; a positive step that lands there snaps to
                        ' LowerBand.Max, e.g. with bands ending at -0.5 and starting at 0.5, a new
                        ' value of 0.2 becomes -0.5.
                        If (e.NewValue > pfRange.LowerBand.Max And e.NewValue < pfRange.UpperBand.Min) Then
                            e.NewValue = pfRange.LowerBand.Max
                        End If
                    ElseIf CDbl(e.NumIncrement) < 0 Then
                        ' A negative step landing in the gap snaps to UpperBand.Min instead; a
                        ' zero increment matches neither branch and leaves NewValue as it is.
                        If (e.NewValue > pfRange.LowerBand.Max And e.NewValue < pfRange.UpperBand.Min) Then
                            e.NewValue = pfRange.UpperBand.Min
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Fills the ByRef min, max and increment used to format a numeric control; the PF range is
    ''' fetched for every control, even ones handled by the base.
    ''' </summary>
    Public Overrides Sub UseCustomSettingInfo(ByRef ctl As CustomControls.INumericControl, ByRef formattedMin As String, ByRef formattedMax As String, ByRef formattedIncrement As String)
        Dim pfRange As ScreenLibrary.IRegulation.PFRange = _app.GetPFSetpointRange(ctl, "200000030", "200000031")
        With ctl
            Select Case ctl.ControlName
                Case "PFSettingsSetpoint", "PFPreposition1Setpoint", "PFPreposition2Setpoint", "PFPreposition3Setpoint"
                    ' For PF setpoints the displayed minimum is UpperBand.Min and the displayed
                    ' maximum is LowerBand.Max.
                    formattedMin = pfRange.UpperBand.Min
                    formattedMax = pfRange.LowerBand.Max
                    ' The device increment replaces the caller's value only when it is numeric and
                    ' not "0"; otherwise formattedIncrement keeps what was passed in.
                    If IsNumeric(ctl.DeviceNumIncrement) AndAlso ctl.DeviceNumIncrement <> "0" Then
                        formattedIncrement = ctl.DeviceNumIncrement
                    End If
                Case Else
                    MyBase.UseCustomSettingInfo(ctl, formattedMin, formattedMax, formattedIncrement)
            End Select
        End With
    End Sub

    Protected Overrides Sub ControlValidating(ByVal sender As Object, ByVal e As ValidatingEventArgs)
        Dim ctrlName As String = CType(sender, Control).Name
        Select Case ctrlName
            Case "PFSettingsSetpoint", "PFPreposition1Setpoint", "PFPreposition2Setpoint", "PFPreposition3Setpoint"
                ' PF setpoints are validated by the application with the same two keys, and the
                ' base validation is not run for them.
                _app.ValidatePFSetpoint(sender, "200000030", "200000031", e)
            Case Else
                MyBase.ControlValidating(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Refreshes VAR and PF setpoint ranges before all controls are updated, so the update works
    ''' with current ranges.
    ''' </summary>
    Private Sub AVRFCRFVRController_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls
        UpdateAllVARSetpointsAndRanges()
        UpdateAllPFSetpointsAndRanges()
    End Sub

    Private Sub _VARPFController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        ' Changing the VAR minimum or maximum recomputes the opposite limit and all VAR setpoint
        ' ranges.
        MyBase.AddRule("VARSettingsMin", AddressOf VARMinRangeChanged)
        MyBase.AddRule("VARSettingsMax", AddressOf VARMaxRangeChanged)

        ' Lead and lag share one callback because either one changes the PF setpoint ranges.
        MyBase.AddRule("PFSettingsPFLead", AddressOf PFLeadLagChanged)
        MyBase.AddRule("PFSettingsPFLag", AddressOf PFLeadLagChanged)

        Dim ctl As CustomControls.INumericControl

        ' The VAR limits are shown as a percent of rating rather than in the units used for the
        ' setpoints.
        ctl = View.ControlTable("VARSettingsMin")
        ctl.UnitFormat = PercentOfRatedFormat

        ctl = View.ControlTable("VARSettingsMax")
        ctl.UnitFormat = PercentOfRatedFormat

        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        ' The four VAR setpoints get per-unit display through PerUnitConversion.
        AddPUDisplayUnit(New String() {"VARSettingsSetpoint", "VARPreposition1Setpoint",
                                             "VARPreposition2Setpoint", "VARPreposition3Setpoint"},
                                             New NumericDisplayUnitAttribute.SpecialConversionDelegate(AddressOf PerUnitConversion))
    End Sub

    ''' <summary>
    ''' * Method is called for all of the individual controls and handles the per unit conversion.
    ''' </summary>
    ''' <param name="controlName">Control Name is required to be listed in the delegate.</param>
    ''' <param name="e">Information needed to perform the correct conversion.</param>
    Private Function PerUnitConversion(ByVal controlName As String, e As SpecialConversionEventArgs) As Double
        ' The rated kVA is read on each conversion, so a rating change applies on the next display
        ' or entry; e.Undo is passed through unchanged.
        Dim ratedVA As Double = _app.GetRatedKVA()
        Return ScreenLibrary.SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedVA, e.Undo)
    End Function

    Private Sub VARMinRangeChanged()
        ' Runs only while the view's DockContent is activated; View must be a DockContent or the
        ' cast throws.
        If (CType(View, DockContent).IsActivated) Then
            ' The maximum limit's range is rebuilt from the new minimum using key "200000022", and
            ' then the setpoints are refreshed against both limits.
            _app.UpdateMaxRange(View, View.ControlTable("VARSettingsMax"), "200000022")
            UpdateAllVARSetpointsAndRanges()
            UpdateChildControls(View.ControlTable("VARGroup"))

            ' Focus notification comes last, after the group's children have been updated.
            NotifySettingControlHasFocus(View, View.ActiveControl) '//***SW-85062
        End If
    End Sub

    Private Sub VARMaxRangeChanged()
        If (CType(View, DockContent).IsActivated) Then
            ' Mirrors VARMinRangeChanged, rebuilding the minimum limit with key "200000023".
            _app.UpdateMinRange(View, View.ControlTable("VARSettingsMin"), "200000023")
            UpdateAllVARSetpointsAndRanges()
            UpdateChildControls(View.ControlTable("VARGroup"))

            NotifySettingControlHasFocus(View, View.ActiveControl) '//***SW-85062
        End If
    End Sub

    Private Sub PFLeadLagChanged()
        If (CType(View, DockContent).IsActivated) Then
            ' Only PF ranges and the PF group are refreshed; VAR controls are untouched.
            UpdateAllPFSetpointsAndRanges()
            UpdateChildControls(View.ControlTable("PFGroup"))

            NotifySettingControlHasFocus(View, View.ActiveControl) 'SW-98845
        End If
    End Sub

    ''' <summary>
    ''' Each VAR setpoint control is paired with its own SetpointMode, so the main setpoint and
    ''' three prepositions get separate ranges.
    ''' </summary>
    Private Sub UpdateAllVARSetpointsAndRanges()
        _app.UpdateSetpointRange(View, View.ControlTable("VARSettingsSetpoint"),
                         ScreenLibrary.IRegulation.SetpointMode.VAR)
        _app.UpdateSetpointRange(View, View.ControlTable("VARPreposition1Setpoint"),
                         ScreenLibrary.IRegulation.SetpointMode.VAR_PP1)
        _app.UpdateSetpointRange(View, View.ControlTable("VARPreposition2Setpoint"),
                         ScreenLibrary.IRegulation.SetpointMode.VAR_PP2)
        _app.UpdateSetpointRange(View, View.ControlTable("VARPreposition3Setpoint"),
                         ScreenLibrary.IRegulation.SetpointMode.VAR_PP3)
    End Sub

    Private Sub UpdateAllPFSetpointsAndRanges()
        _app.UpdateSetpointRange(View, View.ControlTable("PFSettingsSetpoint"),
                         ScreenLibrary.IRegulation.SetpointMode.PF)
        _app.UpdateSetpointRange(View, View.ControlTable("PFPreposition1Setpoint"),
                         ScreenLibrary.IRegulation.SetpointMode.PF_PP1)
        _app.UpdateSetpointRange(View, View.ControlTable("PFPreposition2Setpoint"),
                         ScreenLibrary.IRegulation.SetpointMode.PF_PP2)
        _app.UpdateSetpointRange(View, View.ControlTable("PFPreposition3Setpoint"),
                         ScreenLibrary.IRegulation.SetpointMode.PF_PP3)
    End Sub

End Class

''' <summary>
''' Registers a Mode rule and blocks the screen when the style number disables the synchronizer
''' function.
''' </summary>
Public Class _25Controller
    Inherits AppController

    Private Sub _25Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        MyBase.AddRule("Mode", AddressOf ModeChanged)
    End Sub


    ''' <summary>
    ''' Returns True when the style disables the function, which is when the disabled message is
    ''' meant to be shown.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        'Binary Feature is present (Element is reversed so if the return is false it's enabled)
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.synchronizer)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' Looks up localized string 4926, falling back to the English text shown.
        Dim msg As String = MLString.ml_string(4926, "This function is disabled by the current style number.")
        View.ShowFunctionDisabledMessage(msg, "", True)
    End Sub

End Class

''' <summary>
''' Voltage controller whose primary and secondary pickups are shown per unit of the generator's
''' rated voltage.
''' </summary>
Public Class _27Controller
    Inherits AppController

    Private _app As ScreenLibrary.IRegulation

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _app = CType(app, ScreenLibrary.IRegulation)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub _27Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        MyBase.AddRule("PrimaryMode", AddressOf PrimaryModeChanged)
        MyBase.AddRule("SecondaryMode", AddressOf SecondaryModeChanged)
        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        ' Both pickups share one conversion, so they use the same voltage base.
        AddPUDisplayUnit(New String() {"PrimaryPickup", "SecondaryPickup"}, New NumericDisplayUnitAttribute.SpecialConversionDelegate(AddressOf PerUnitVoltageConversion))
    End Sub

    Private Function PerUnitVoltageConversion(ByVal controlName As String, e As SpecialConversionEventArgs) As Double
        ' The generator rated voltage is read on each conversion, so a rating change takes effect
        ' on the next conversion.
        Dim ratedVoltage As Double = _app.GetRatedVoltage(ScreenLibrary.IRegulation.RatingType.Generator)
        Return ScreenLibrary.SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedVoltage, e.Undo)
    End Function

    ''' <summary>
    ''' *** This is needed to align the secondary mode with the primary mode
    '''     the primary has a drop down so the text is not aligned with the label.
    ''' </summary>
    Protected Sub Me_InitViewUpdate() Handles MyBase.InitViewUpdated
        Dim primaryCtrl As Control
        Dim secondaryCtrl As Control

        primaryCtrl = View.ControlTable("Primary")
        secondaryCtrl = View.ControlTable("Secondary")

        ' Secondary is passed first, so it is moved to line up with Primary and not the other way
        ' round.
        AlignTops(secondaryCtrl, primaryCtrl)
    End Sub
End Class

''' <summary>
''' Same structure as _27Controller: mode rules, per-unit pickups against generator rated voltage,
''' and primary and secondary alignment.
''' </summary>
Public Class _59Controller
    Inherits AppController

    Private _app As ScreenLibrary.IRegulation

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _app = CType(app, ScreenLibrary.IRegulation)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub _59Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        MyBase.AddRule("PrimaryMode", AddressOf PrimaryModeChanged)
        MyBase.AddRule("SecondaryMode", AddressOf SecondaryModeChanged)
        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        AddPUDisplayUnit(New String() {"PrimaryPickup", "SecondaryPickup"}, New NumericDisplayUnitAttribute.SpecialConversionDelegate(AddressOf PerUnitVoltageConversion))
    End Sub

    Private Function PerUnitVoltageConversion(ByVal controlName As String, e As SpecialConversionEventArgs) As Double
        ' Rated voltage is read fresh on every conversion, as in _27Controller.
        Dim ratedVoltage As Double = _app.GetRatedVoltage(ScreenLibrary.IRegulation.RatingType.Generator)
        Return ScreenLibrary.SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedVoltage, e.Undo)
    End Function

    ''' <summary>
    ''' *** This is needed to align the secondary mode with the primary mode
    '''     the primary has a drop down so the text is not aligned with the label.
    ''' </summary>
    Protected Sub Me_InitViewUpdate() Handles MyBase.InitViewUpdated
        Dim primaryCtrl As Control
        Dim secondaryCtrl As Control

        primaryCtrl = View.ControlTable("Primary")
        secondaryCtrl = View.ControlTable("Secondary")

        AlignTops(secondaryCtrl, primaryCtrl)
    End Sub
End Class

''' <summary>
''' Registers the two mode rules and aligns Secondary with Primary, but adds no per-unit
''' conversions.
''' </summary>
Public Class _81Controller
    Inherits AppController

    Private Sub _81Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        MyBase.AddRule("PrimaryMode", AddressOf PrimaryModeChanged)
        MyBase.AddRule("SecondaryMode", AddressOf SecondaryModeChanged)
    End Sub

    ''' <summary>
    ''' *** This is needed to align the secondary mode with the primary mode
    '''     the primary has a drop down so the text is not aligned with the label.
    ''' </summary>
    Protected Sub Me_InitViewUpdate() Handles MyBase.InitViewUpdated
        Dim primaryCtrl As Control
        Dim secondaryCtrl As Control

        primaryCtrl = View.ControlTable("Primary")
        secondaryCtrl = View.ControlTable("Secondary")

        AlignTops(secondaryCtrl, primaryCtrl)
    End Sub
End Class
