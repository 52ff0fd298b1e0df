Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class AvrBiasController
    Inherits AppController

    ''' <summary>
    ''' Names of the controls shown in power factor units and converted by DoPFConversion.
    ''' </summary>
    Private _pfControls() As String

    Public Sub New()

        _pfControls = New String() {"pfSetpoint", "pfAnalogMax", "pfAnalogMin"}

    End Sub
    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded

        ' The three PF controls use DoPFConversion with two decimal places.
        AddSpecialDisplayUnit(_pfControls, String.Empty, AddressOf DoPFConversion, "#0.00", False)

        ' Each selector's rule re-evaluates which dependent controls are enabled.
        AddRule("PanelOutputType", AddressOf CheckOutputType)
        AddRule("PanelContactType", AddressOf CheckContactType)
        AddRule("VoltagePanelTrimSPSource", AddressOf CheckTrimSetpointSource)

    End Sub
    Private Sub ControlsUpdated_Handler(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Runs on every ControlsUpdated event, not only on initialization.
        InitPFControlOptions()
    End Sub

    ''' <summary>
    ''' Disabled if the style disables the AVR trim panel or the device CC value is above 5.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean

        ' Check the style number & fucntions disabled by device settings
        Return (FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.AVRTrimPanel, "", SettingCollectionTypeEnum.Device) OrElse
                (App.ActiveCCData(SettingCollectionTypeEnum.Device).CCValue > 5))
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' The CC check comes first, so when both conditions hold only the device settings message
        ' is shown.
        If App.ActiveCCData(SettingCollectionTypeEnum.Device).CCValue > 5 Then
            View.ShowFunctionDisabledMessage(DisabledByDeviceSettingsMessage, String.Empty, True)
            Exit Sub
        End If
        If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.AVRTrimPanel, "", SettingCollectionTypeEnum.Device) Then
            View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
        End If
    End Sub

    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As Basler.IXSATRO.CustomControls.INumericControl) As Boolean
        ' Answers True for every control passed in.
        Return True
    End Function

    Private Sub CheckOutputType()

        ' Output type index 1 is the voltage regulating mode. It disables the contact type and
        ' enables the trim, kVar gain and trim source controls.
        Dim isVoltageRegulating As Boolean = (GetSelectedIndex("PanelOutputType") = 1)
        SetEnabled("PanelContactType", Not isVoltageRegulating)

        SetEnabled("VoltagePanelTrimEnable", isVoltageRegulating)
        SetEnabled("VoltagePanelVoltTrimDeadband", isVoltageRegulating)
        SetEnabled("VoltagePanelKi", isVoltageRegulating)
        SetEnabled("VoltagePanelKd", isVoltageRegulating)
        SetEnabled("VoltagePanelTd", isVoltageRegulating)
        SetEnabled("VoltagePanelLoopGain", isVoltageRegulating)

        SetEnabled("kVarKi", isVoltageRegulating)
        SetEnabled("kVarKd", isVoltageRegulating)
        SetEnabled("kVarTd", isVoltageRegulating)
        SetEnabled("kVarKg", isVoltageRegulating)
        SetEnabled("KvarParToMainsGain", isVoltageRegulating)

        SetEnabled("VoltagePanelTrimSPSource", isVoltageRegulating)
        SetEnabled("VoltagePanelTrimBiasSource", isVoltageRegulating)
        SetEnabled("VoltagePanelTrimBiasPercent", isVoltageRegulating)

        ' Both dependent checks also read the output type, so they are rerun to keep their
        ' controls consistent after it changes.
        CheckContactType()
        CheckTrimSetpointSource()

    End Sub

    Private Sub CheckContactType()
        Dim isPulseContact As Boolean = (GetSelectedIndex("PanelContactType") = 0)
        Dim isVoltageRegulating As Boolean = (GetSelectedIndex("PanelOutputType") = 1)

        ' Pulse interval and width are enabled only when the contact type index is not 0 and the
        ' output type is not voltage regulating.
        If (isPulseContact OrElse isVoltageRegulating) Then
            SetEnabled("PanelPulseInterval", False)
            SetEnabled("PanelPulseWidth", False)
        Else
            SetEnabled("PanelPulseInterval", True)
            SetEnabled("PanelPulseWidth", True)
        End If
    End Sub

    Private Sub CheckTrimSetpointSource()
        Dim isVoltageRegulating As Boolean = (GetSelectedIndex("PanelOutputType") = 1)
        Dim isAutomaticTrimSP As Boolean = (GetSelectedIndex("VoltagePanelTrimSPSource") = 1)

        ' Trim voltages are enabled only when both the output type and the trim setpoint source
        ' are at index 1.
        Dim enableTrimSP As Boolean = (If(isVoltageRegulating, isAutomaticTrimSP, False))

        SetEnabled("VoltageTrimSPTrimVoltage", enableTrimSP)
        SetEnabled("VoltageTrimSPAltVoltage1", enableTrimSP)
        SetEnabled("VoltageTrimSPAltVoltage2", enableTrimSP)
        SetEnabled("VoltageTrimSPAltVoltage3", enableTrimSP)
        SetEnabled("VoltageTrimSPAltVoltage4", enableTrimSP)

    End Sub

    Private Sub InitPFControlOptions()

        'We need to allow negative signs prior to the setting values being set.
        Dim setpoint As INumericControl = DirectCast(View.ControlTable("pfSetpoint"), INumericControl)
        Dim maxAnalog As INumericControl = DirectCast(View.ControlTable("pfAnalogMax"), INumericControl)
        Dim minAnalog As INumericControl = DirectCast(View.ControlTable("pfAnalogMin"), INumericControl)

        ' Allows a minus sign because converted PF values can be negative, for example -0.5. The
        ' casts throw if any of these controls is not an INumericControl.
        setpoint.AllowNegativeSign = True
        maxAnalog.AllowNegativeSign = True
        minAnalog.AllowNegativeSign = True

    End Sub

    '        Power Factor specific conversion
    ' 
    '        Maps 0 < PF <= +1 to 100 < CC <= 200 and -1 <= PF <= 0 to 200 <= CC <= 300
    ' 
    'Parameters:
    '    e.Undo                     Windows Forms to CC when true
    '    e.Value                      value in Windows Forms when Undo=False
    '    returns								value in Windows Forms when Undo = True;
    '                              value in CC when Undo = False
    '    e.IntValue                  Index of the current table value to use for conversion.
    Private Function DoPFConversion(controlName As String, e As SpecialConversionEventArgs) As Double

        Dim retVal As Double = 1.0
        Dim newValue As Double

        ' Example from stored code to display: 150 gives (150 Mod 200 - 100) / 100 = 0.5, 250
        ' gives -0.5, 300 and 100 both give 0, and 200 gives -1, which is shown as 1.
        If e.Undo = True Then

            ' Convert from Command Code to Windows Forms
            newValue = ((e.Value Mod 200.0) - 100.0) / 100.0

            ' Because of this replacement, a stored 200 always displays as 1.0.
            If newValue = -1.0 Then newValue = 1.0  ' 0% and 200% have different output

            retVal = newValue

        Else

            ' Convert from Windows Forms to Command Code
            If e.Value > 0.0 Then newValue = 200.0 - (100.0 - (e.Value * 100.0)) Else newValue = 200.0 + (100.0 + (e.Value * 100.0))

            ' Example from display to stored code: 0.5 gives 200 - (100 - 50) = 150, -0.5 gives
            ' 250, both 1.0 and -1.0 give 200, and 0 goes to the negative branch and gives 300.
            retVal = newValue

        End If

        Return retVal

    End Function

End Class
