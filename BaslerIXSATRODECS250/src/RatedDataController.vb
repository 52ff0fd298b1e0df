Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities

''' -----------------------------------------------------------------------------
''' <summary>
''' The Settings Controller for the DECS 250 project(s)
''' </summary>
''' -----------------------------------------------------------------------------
Public Class RatedDataController
    Inherits AppController

    Private _poleRatioCalculator As PoleRatioCalculator
    Private _app As IRegulation
    Private _decsApp As IDECS_250

    ''' <summary>
    ''' Both casts are stored before the base is called, so the fields are already set if base
    ''' initialization calls back into this class; CType throws if app lacks either interface.
    ''' </summary>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _app = CType(app, IRegulation)
        _decsApp = CType(app, IDECS_250)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
    ''' <summary>
    ''' The application's rated power factor check replaces the base validation for
    ''' GenDataPowerFactor rather than adding to it; every other control falls through to MyBase.
    ''' </summary>
    Protected Overrides Sub ControlValidating(sender As Object, e As MainLibrary.ValidatingEventArgs)
        Select Case CType(sender, Control).Name
            Case "GenDataPowerFactor"
                _app.ValidateRatedPF(CType(sender, INumericControl), e)
            Case Else
                MyBase.ControlValidating(sender, e)
        End Select
    End Sub
    Public Overrides Sub UseCustomSettingInfo(ByRef ctl As INumericControl, ByRef formattedMin As String, ByRef formattedMax As String, ByRef formattedIncrement As String)
        Dim PFDefaults As IRegulation.PFRange = _app.GetDefaultPFRange

        ' For the power factor control, the minimum comes from the upper band's Min and the
        ' maximum from the lower band's Max. The device increment is used only when it is numeric
        ' and not "0"; otherwise formattedIncrement keeps whatever the caller passed in by
        ' reference.
        Select Case ctl.ControlName
            Case "GenDataPowerFactor"
                formattedMin = PFDefaults.UpperBand.Min
                formattedMax = PFDefaults.LowerBand.Max
                If IsNumeric(ctl.DeviceNumIncrement) AndAlso ctl.DeviceNumIncrement <> "0" Then
                    formattedIncrement = ctl.DeviceNumIncrement
                End If
            Case Else
                MyBase.UseCustomSettingInfo(ctl, formattedMin, formattedMax, formattedIncrement)
        End Select
    End Sub

    Protected Overrides Sub ControlSpinChangeValidating(sender As Object, e As SpinChangeValidatingEventArgs)
        Dim PFDefaults As IRegulation.PFRange = _app.GetDefaultPFRange

        ' Only the power factor control is handled; with no Case Else, spins on any other control
        ' get no processing here.
        Select Case CType(sender, Control).Name
            Case "GenDataPowerFactor"
                If e.NewValue < Convert.ToDouble(PFDefaults.LowerBand.Min) Or e.NewValue > Convert.ToDouble(PFDefaults.UpperBand.Max) Then
                    'ignore the change, allow the control to constrain the value within the control's limits
                    e.Cancel = True
                ElseIf ((e.OriginalValue = 1) And e.NewValue = 1) Or ((e.OriginalValue = -1) And e.NewValue = -1) Then
                    'the spin change would stay put, set it to the other side
                    If Convert.ToDouble(e.NumIncrement) > 0 Then
                        ' Cancelling stops the spinner from applying its own value, and SetValue
                        ' then writes the opposite end instead: a positive increment sitting at 1
                        ' or -1 lands on -1, and a negative one lands on 1.
                        e.Cancel = True
                        SetValue(CType(sender, Control).Name, "-1", True)
                    Else
                        e.Cancel = True
                        SetValue(CType(sender, Control).Name, "1", True)
                    End If
                Else
                    'we are changing through the in-between area
                    If Convert.ToDouble(e.NumIncrement) > 0 Then            ' going from lead to lag (down)
                        ' A value strictly inside the gap between LowerBand.Max and UpperBand.Min
                        ' is snapped to an edge. If, say, LowerBand.Max were -0.6 and
                        ' UpperBand.Min 0.6, a positive step to 0.2 becomes -0.6. Values exactly
                        ' on either edge fail the strict test and are kept.
                        If e.NewValue > PFDefaults.LowerBand.Max And e.NewValue < PFDefaults.UpperBand.Min Then
                            e.NewValue = PFDefaults.LowerBand.Max  ' set it to the lag band limit
                        End If
                    ElseIf Convert.ToDouble(e.NumIncrement) < 0 Then        ' going from lag to lead (up)
                        ' This uses the same strict gap test, but a negative step snaps to
                        ' UpperBand.Min instead, so 0.2 in the example above becomes 0.6.
                        If e.NewValue > PFDefaults.LowerBand.Max And e.NewValue < PFDefaults.UpperBand.Min Then
                            e.NewValue = PFDefaults.UpperBand.Min            ' set it to the lead band limit
                        End If
                    Else
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Asks for confirmation on any click routed here; on No, the check box is put back to its
    ''' state before the click.
    ''' </summary>
    Public Overrides Sub BeforeControlClick(sender As Object, e As System.ComponentModel.CancelEventArgs)
        Dim Message As String = ml_string(7951, "This setting may cause damage to the system.  Do you want to proceed?")
        Dim Title As String = String.Format(ml_string(7953, "{0} Warning"), App.ProgramData.DeviceName)
        Dim result As Windows.Forms.DialogResult

        result = Windows.Forms.MessageBox.Show(Message, Title, Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question)
        If result = Windows.Forms.DialogResult.No Then
            ' restore the previous check state
            Dim before As Boolean = ViewActive
            ' ViewActive is cleared during the restore so handlers that test it, such as
            ' ControlSelectedIndexChanged below, ignore this programmatic change; it is then
            ' returned to its earlier value rather than forced on.
            ViewActive = False
            ' The restore relies on the sender being a BaslerCheckBox, whose OldState holds the
            ' state before the click.
            Dim selection As BaslerCheckBox = CType(sender, BaslerCheckBox)
            selection.Checked = selection.OldState
            ViewActive = before
        End If

        ' The base runs after either answer; a refusal shows up only as the restored check state,
        ' since e.Cancel is never set here.
        MyBase.BeforeControlClick(sender, e)
    End Sub

    ''' <summary>
    ''' Only changes made while ViewActive is set are acted on. Choosing index 1 in
    ''' FieldDataFieldType writes "0" to eight settings by key; any other index or combo box saves
    ''' nothing, and the base is not called.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        If ViewActive Then
            Dim Combo As IComboBox = CType(sender, IComboBox)
            Select Case Combo.Name
                Case "FieldDataFieldType"
                    If Combo.SelectedIndex = 1 Then
                        App.SaveSettingByKey("200010004", "0")
                        App.SaveSettingByKey("200010005", "0")
                        App.SaveSettingByKey("200010039", "0")
                        App.SaveSettingByKey("200010040", "0")
                        App.SaveSettingByKey("200010009", "0")
                        App.SaveSettingByKey("200010010", "0")
                        App.SaveSettingByKey("200010014", "0")
                        App.SaveSettingByKey("200010015", "0")
                    End If

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Updates the computed controls after controls are saved
    ''' </summary>
    ''' <param name="sender">Sender of event</param>
    ''' <param name="e">Arguments passed by event</param>
    Protected Overrides Sub ControlSaved(sender As Object, e As EventArgs)
        ' The derived displays are refreshed before the base's saved handling runs.
        UpdateCalculatedControls()
        MyBase.ControlSaved(sender, e)
    End Sub

    Private Sub _RatedDataControllerController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' The lookups by name here expect each control to already exist in View.ControlTable,
        ' which is why this runs on AutoGenControlsAdded.
        Dim Button As BaslerButton = CType(View.ControlTable("PoleRatioCalcButton"), BaslerButton)
        AddHandler Button.Click, AddressOf CalcClickEvent

        ' Each rule is registered under a rated value control's Name and points at a method that
        ' refreshes four setpoint ranges by key.
        AddRule(CType(View.ControlTable("GenDataRating"), NumericTextBoxAndLabel).Name, New BaseController.RuleDelegate(AddressOf UpdateForKVAChange))
        AddRule(CType(View.ControlTable("GenDataVoltage"), NumericTextBoxAndLabel).Name, New BaseController.RuleDelegate(AddressOf UpdateForVoltsChange))
        AddRule(CType(View.ControlTable("FieldDataVoltageFullLoad"), NumericTextBoxAndLabel).Name, New BaseController.RuleDelegate(AddressOf UpdateForFVRChange))
        AddRule(CType(View.ControlTable("FieldDataCurrentFullLoad"), NumericTextBoxAndLabel).Name, New BaseController.RuleDelegate(AddressOf UpdateForFcRChange))
    End Sub

#Region "Pole Ratio Calculator"
    Private Sub CalcClickEvent(sender As Object, e As EventArgs)
        Dim btn As BaslerButton = CType(sender, BaslerButton)

        Dim poleRatioCalcValue As NumericTextBoxAndLabel = CType(View.ControlTable("PoleRatioCalcValue"), NumericTextBoxAndLabel)
        ' The calculator is launched against PoleRatioCalcValue by name, and that control is then
        ' refreshed through UpdateSingleControl.
        LaunchPoleRatioCalculator("PoleRatioCalcValue")
        UpdateSingleControl(poleRatioCalcValue, True)
    End Sub
#End Region
#Region "Calculate Values"

    ''' <summary>
    ''' The derived values, group label and field type visibility are reapplied on every refresh,
    ''' not only the first.
    ''' </summary>
    Private Sub View_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateCalculatedControls()
        CustomizeRatedData()
        CustomizeFieldType()
    End Sub

    Private Sub CustomizeRatedData()
        ' Only the Generator and Motor groups relabel GenData; any other group leaves its existing
        ' text.
        Select Case Decs250.OperatingGroup
            Case DECS_250_Base.IDECS_250.OperatingGroupMode.Generator

                AutoGenView.ControlTable.Item("GenData").Text = ml_string(6680, "Generator Rated Data")

            Case DECS_250_Base.IDECS_250.OperatingGroupMode.Motor
                AutoGenView.ControlTable.Item("GenData").Text = ml_string(8707, "Motor Rated Data")

        End Select

    End Sub

    Private Sub CustomizeFieldType()
        ' The field type selector is visible only for the _250E model; every other model hides it.
        If _decsApp.Model = DECS_250_Base.IDECS_250.ModelType._250E Then
            AutoGenView.ControlTable.Item("FieldDataFieldType").Visible = True
        Else
            AutoGenView.ControlTable.Item("FieldDataFieldType").Visible = False
        End If

    End Sub


#End Region
#Region "Label Rules"

    ''' <summary>
    ''' Each rule makes four calls that share the same three trailing keys and differ only in the
    ''' first key. Adding a setpoint to a rule means adding another call with those same three keys.
    ''' </summary>
    Private Sub UpdateForKVAChange()
        _app.UpdateSetpointRangeByKey("200000016", "505000002", "200000022", "200000023")
        _app.UpdateSetpointRangeByKey("200000019", "505000002", "200000022", "200000023")
        _app.UpdateSetpointRangeByKey("200000021", "505000002", "200000022", "200000023")
        _app.UpdateSetpointRangeByKey("200000055", "505000002", "200000022", "200000023")
    End Sub
    Private Sub UpdateForVoltsChange()
        _app.UpdateSetpointRangeByKey("200000008", "501000004", "200000014", "200000015")
        _app.UpdateSetpointRangeByKey("200000011", "501000004", "200000014", "200000015")
        _app.UpdateSetpointRangeByKey("200000013", "501000004", "200000014", "200000015")
        _app.UpdateSetpointRangeByKey("200000053", "501000004", "200000014", "200000015")
    End Sub
    Private Sub UpdateForFVRChange()
        _app.UpdateSetpointRangeByKey("200000032", "506000000", "200000038", "200000039")
        _app.UpdateSetpointRangeByKey("200000035", "506000000", "200000038", "200000039")
        _app.UpdateSetpointRangeByKey("200000037", "506000000", "200000038", "200000039")
        _app.UpdateSetpointRangeByKey("200000059", "506000000", "200000038", "200000039")
    End Sub
    Private Sub UpdateForFcRChange()
        _app.UpdateSetpointRangeByKey("200000000", "507000001", "200000006", "200000007")
        _app.UpdateSetpointRangeByKey("200000003", "507000001", "200000006", "200000007")
        _app.UpdateSetpointRangeByKey("200000005", "507000001", "200000006", "200000007")
        _app.UpdateSetpointRangeByKey("200000051", "507000001", "200000006", "200000007")
    End Sub
#End Region

#Region "Compute Rated Settings and Update"
    ''' <summary>
    ''' The three updates are independent: each reads settings or the application directly, and none
    ''' uses another's result, so their order doesn't matter.
    ''' </summary>
    Private Sub UpdateCalculatedControls()
        ComputeAndUpdateRatedCurrent()
        ComputeAndUpdateRealPower()
        ComputeAndUpdateReactivePower()
    End Sub

    Private Sub ComputeAndUpdateRatedCurrent()
        Dim Control As INumericControl = CType(View.ControlTable("GenDataCurrent"), INumericControl)
        ' Text is formatted with the control's own DeviceFormat and increment, as the control formats its values.
        Dim New_Text As String = FormatUtils.Format(_app.GetRatedCurrent(IRegulation.RatingType.Generator), Control.DeviceFormat, Control.DeviceNumIncrement)

        Control.Text = New_Text
    End Sub

    ''' <summary>
    ''' Real power is the setting at 505000002 multiplied by the one at 505000003, e.g. 100 × 0.8 =
    ''' 80; CDbl throws if either setting isn't numeric.
    ''' </summary>
    Private Sub ComputeAndUpdateRealPower()
        Dim Control As INumericControl = CType(View.ControlTable("GenDataRealPower"), INumericControl)
        Dim New_Text As String = FormatUtils.Format(CDbl(App.GetSettingValueByKey("505000002")) * CDbl(App.GetSettingValueByKey("505000003")), Control.DeviceFormat, Control.DeviceNumIncrement)
        Control.Text = New_Text
    End Sub

    Private Sub ComputeAndUpdateReactivePower()
        Dim Control As INumericControl = CType(View.ControlTable("GenDataReactivePower"), INumericControl)
        Dim VA As Double = CDbl(App.GetSettingValueByKey("505000002"))
        Dim Real As Double = VA * CDbl(App.GetSettingValueByKey("505000003"))
        ' Reactive power is sqrt(VA² − Real²), so 100 and 0.8 give sqrt(10000 − 6400) = 60. A
        ' negative factor gives the same result because Real is squared, and a factor above 1 in
        ' magnitude makes Math.Sqrt return NaN.
        Dim New_Text As String = FormatUtils.Format(Math.Sqrt(Math.Pow(VA, 2) - Math.Pow(Real, 2)), Control.DeviceFormat, Control.DeviceNumIncrement)

        Control.Text = New_Text
    End Sub

#End Region

    ''' <summary>
    ''' Remove event handlers from controls.
    ''' </summary>
    Public Overrides Sub ViewClosed()
        RemoveEventHandlers()
        MyBase.ViewClosed()
    End Sub

    Public Overrides Sub Destroy()
        ' ViewClosed and Destroy both detach the button handler; removing a delegate that is no
        ' longer attached has no effect, so running both does nothing extra.
        RemoveEventHandlers()
        MyBase.Destroy()
    End Sub

    Private Sub RemoveEventHandlers()
        ' Skips the removal when the view was never built or has no button, so closing before the
        ' controls were added doesn't throw.
        If View IsNot Nothing Then
            If View.ControlTable("PoleRatioCalcButton") IsNot Nothing Then
                Dim Button As BaslerButton = CType(View.ControlTable("PoleRatioCalcButton"), BaslerButton)
                RemoveHandler Button.Click, AddressOf CalcClickEvent
            End If
        End If
    End Sub

End Class
