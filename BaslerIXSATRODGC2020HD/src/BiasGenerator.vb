' Enables, disables and hides the controls on the AVR and governor bias setting screens, based on
' device settings and on the selections made on each screen. Two base controllers mark a whole
' screen as disabled when its function is switched off by style or the active CC value is below 6,
' and they pick the message to show. Each derived controller registers rules in its
' AutoGenControlsAdded handler so that changing a selector re-runs a check. It also re-runs its
' checks in ControlsUpdated. Several checks end by calling a narrower check, so the more specific
' enable state is the one applied last.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

#Region "BiasVarController"

#Region "Generated BiasVarController Base"

''' <summary>
''' Base for the AVR bias screens: a screen counts as disabled when the AVR function is disabled by
''' style or the CC value is below 6.
''' </summary>
Public Class BaseAvrBiasController : Inherits AppController

    #Region "Function Disabled"

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.AVR) OrElse App.ActiveCCData.CCValue < 6
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' The CC test comes first, so the device-settings message wins when both conditions hold;
        ' if neither holds, no message is shown.
        If App.ActiveCCData.CCValue < 6 Then
            View.ShowFunctionDisabledMessage(DisabledByDeviceSettingsMessage, String.Empty, True)
        ElseIf FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.AVR) Then
            View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
        End If
    End Sub

    #End Region

End Class

''' <summary>
''' Governor counterpart of BaseAvrBiasController, with the same two conditions but testing the
''' GOVERNOR function.
''' </summary>
Public Class BaseGovernorBiasController : Inherits AppController

    #Region "Function Disabled"

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.GOVERNOR) OrElse App.ActiveCCData.CCValue < 6

    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        If App.ActiveCCData.CCValue < 6 Then
            View.ShowFunctionDisabledMessage(DisabledByDeviceSettingsMessage, String.Empty, True)
        ElseIf FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.GOVERNOR) Then
            View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
        End If
    End Sub

    #End Region

End Class

#End Region

''' <summary>
''' Power factor screen: every PF value control goes through a special display conversion, and the
''' setpoint or analog group is enabled according to the controller type and the setpoint source.
''' </summary>
Public Class BiasPowerFactorController : Inherits BaseAvrBiasController

    #Region "Setpoint Source and PF/Var Controller Type"

    ''' <summary>
    ''' Names of the PF controls that get the PF display conversion and that accept a negative sign.
    ''' </summary>
    Private ReadOnly _pfControls() As String

    Public Sub New()
        _pfControls = {"PfSetpoint_Pnl_Setpoint",
                       "PfSetpoint_Pnl_SetpointMin",
                       "PfAnalogMax",
                       "PfSetpoint_Pnl_SetpointMax",
                       "PfAnalogMin",
                       "PfSetpoint_PP1_Setpoint",
                       "PfSetpoint_PP2_Setpoint",
                       "PfSetpoint_PP3_Setpoint",
                       "PfSetpoint_PP4_Setpoint",
                       "PfSetpoint_PP5_Setpoint"}
    End Sub

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        ' Registers DoPFConversion for all PF controls with a two-decimal format, and re-runs the
        ' source check whenever PfSource changes.
        AddSpecialDisplayUnit(_pfControls, String.Empty, AddressOf DoPFConversion, "#0.00", False)
        AddRule("PfSource", AddressOf CheckPfSetpointSource)
    End Sub

    Private Sub ControlsUpdated_Handler(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        InitPFControlOptions()
        CheckVarPfControllerEnabled()
    End Sub

    ''' <summary>
    ''' Returns True for every control, so each numeric control on this screen uses the special
    ''' display unit path.
    ''' </summary>
    Protected Overrides Function UseSpecialDisplayUnit(ctl As INumericControl) As Boolean
        Return True
    End Function

    Private Sub CheckPfSetpointSource()
        ' The setpoint group is enabled only when the PF controller type is "1" and source index 0
        ' is selected; the analog group needs type "1" and any other index.
        Dim usingExtremePF As Boolean = (App.GetSettingValueByKey(DGC2020HDPlugIn.VAR_PF_CONTROLLER) = "1")
        Dim usingSetpoint As Boolean = (GetSelectedIndex("PfSource") = 0)
        SetEnabled("PfSetpoint_", usingExtremePF AndAlso usingSetpoint)
        SetEnabled("PfAnalog", usingExtremePF AndAlso Not usingSetpoint)
    End Sub

    Private Sub CheckVarPfControllerEnabled()
        ' CInt throws if the stored value for this key is not numeric.
        Dim varPfController As Integer = CInt(App.GetSettingValueByKey("600910078"))
        SetEnabled("Pf", Not varPfController = 0)
        ' Called after the broad "Pf" call so that the setpoint-versus-analog decision is applied
        ' last.
        CheckPfSetpointSource()
    End Sub

    Private Sub InitPFControlOptions()
        Dim pfControl As INumericControl
        For Each controlName As String In _pfControls
            ' TryCast returns Nothing for a name that maps to a non-numeric control, and such a
            ' name is skipped.
            pfControl = TryCast(View.ControlTable(controlName), INumericControl)
            If pfControl IsNot Nothing Then
                pfControl.AllowNegativeSign = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps between a signed power factor and a 0 to 300 code: positive v gives 100 + 100v (0.8
    ''' gives 180), and zero or negative v gives 300 + 100v (-0.8 gives 220, 0 gives 300).
    ''' </summary>
    Private Function DoPFConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim userValue As Double = 1
        If e.Undo Then
            ' The reverse mapping is (code Mod 200 - 100) / 100: 180 gives 0.8, 220 gives 20 - 100
            ' = -0.8, and 300 gives 0.
            userValue = (e.Value Mod 200 - 100) / 100
            ' Both +1 and -1 encode to 200, which decodes to -1; it is reported as 1, so unity PF
            ' keeps a positive sign after a round trip.
            If userValue = -1 Then
                userValue = 1
            End If
        Else
            If e.Value > 0 Then
                userValue = 200 - (100 - (e.Value * 100))
            Else
                userValue = 200 + (100 + (e.Value * 100))
            End If
        End If
        Return userValue
    End Function

    #End Region

End Class

''' <summary>
''' Var screen: the mirror image of BiasPowerFactorController, active when the controller type is
''' "0" instead of "1".
''' </summary>
Public Class BiasVarController : Inherits BaseAvrBiasController

    #Region "Setpoint Source and PF/Var Controller Type"

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        AddRule("VarSource", AddressOf CheckVarSetpointSource)
    End Sub

    Private Sub ControlsUpdated_Handler(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckVarPfControllerEnabled()
    End Sub

    Protected Overrides Function UseSpecialDisplayUnit(ctl As INumericControl) As Boolean
        Return True
    End Function

    Private Sub CheckVarSetpointSource()
        Dim usingVarController As Boolean = (App.GetSettingValueByKey(DGC2020HDPlugIn.VAR_PF_CONTROLLER) = "0")
        Dim usingSetpoint As Boolean = (GetSelectedIndex("VarSource") = 0)
        ' The setpoint group needs the var controller type and source index 0; the analog group
        ' needs the var controller type and any other index.
        SetEnabled("VarSetpoint_", usingVarController AndAlso usingSetpoint)
        SetEnabled("VarAnalog", usingVarController AndAlso Not usingSetpoint)
    End Sub

    Private Sub CheckVarPfControllerEnabled()
        Dim varPfController As Integer = CInt(App.GetSettingValueByKey("600910078"))
        ' Var controls are enabled only when the key's value is exactly 0, the opposite of the PF
        ' screen's test.
        SetEnabled("Var", varPfController = 0)
        CheckVarSetpointSource()
    End Sub

    #End Region

End Class

''' <summary>
''' Var/PF gains screen: the integral, derivative and loop gain controls are enabled only in auto
''' mode.
''' </summary>
Public Class BiasVarPfController : Inherits BaseAvrBiasController

    #Region "Gains Control"

    Private Sub ControlsUpdated_Handler(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckOutputType()
    End Sub

    Protected Overrides Function UseSpecialDisplayUnit(ctl As INumericControl) As Boolean
        Return True
    End Function

    Private Sub CheckOutputType()
        ' Auto mode means the setting under key 600910044 is exactly "1"; any other value,
        ' including empty, disables the gains.
        Dim usingAutoMode As Boolean = (App.GetSettingValueByKey("600910044") = "1")
        SetEnabled("Ki", usingAutoMode)
        SetEnabled("Kd", usingAutoMode)
        SetEnabled("Td", usingAutoMode)
        SetEnabled("Kg", usingAutoMode)
        SetEnabled("ParToMainsGain", usingAutoMode)
    End Sub

    #End Region

End Class

''' <summary>
''' Voltage bias screen: the trim and gain controls depend on auto mode, and the trim setpoint
''' tables also depend on the trim setpoint source.
''' </summary>
Public Class BiasVoltageController : Inherits BaseAvrBiasController

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        AddRule("VoltControl_TrimSPSource", AddressOf CheckTrimSetpointSource)
    End Sub

    Private Sub ControlsUpdated_Handler(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckOutputType()
    End Sub

    #Region "Gains Control"

    Protected Overrides Function UseSpecialDisplayUnit(ctl As INumericControl) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Enables or disables the trim, gain and source controls together, then refines the setpoint
    ''' tables through CheckTrimSetpointSource.
    ''' </summary>
    Private Sub CheckOutputType()
        Dim usingAutoMode As Boolean = (App.GetSettingValueByKey("600910044") = "1")

        SetEnabled("VoltTrim_Enable", usingAutoMode)

        SetEnabled("VoltControl_TrimDeadband", usingAutoMode)

        SetEnabled("Gains_Ki", usingAutoMode)
        SetEnabled("Gains_Kd", usingAutoMode)
        SetEnabled("Gains_Td", usingAutoMode)
        SetEnabled("Gains_LoopGain", usingAutoMode)

        SetEnabled("VoltControl_TrimSPSource", usingAutoMode)
        SetEnabled("VoltControl_TrimBiasSource", usingAutoMode)
        SetEnabled("VoltControl_TrimBiasPercent", usingAutoMode)
        SetEnabled("VoltControl_VoltTrimDroopOffset", usingAutoMode)
        SetEnabled("VoltControl_VoltTrimDroopPercent", usingAutoMode)
        ' Must run last: the table controls need both auto mode and the setpoint source, so this
        ' call overrides what the broad calls above left.
        CheckTrimSetpointSource()
    End Sub

    Private Sub CheckTrimSetpointSource()
        Dim usingAutoMode As Boolean = (App.GetSettingValueByKey("600910044") = "1")
        ' Unlike the other screens, the setpoint source here is index 1, not index 0.
        Dim usingSetpoint As Boolean = (GetSelectedIndex("VoltControl_TrimSPSource") = 1)
        ' Example: auto mode with source index 0 gives tablesOn = False, so the PP setpoints and
        ' ramp rates stay disabled.
        Dim tablesOn As Boolean = usingAutoMode AndAlso usingSetpoint

        SetEnabled({"VoltTrimSP_PP1_Setpoint",
                    "VoltTrimSP_PP2_Setpoint",
                    "VoltTrimSP_PP3_Setpoint",
                    "VoltTrimSP_PP4_Setpoint",
                    "VoltTrimSP_PP5_Setpoint",
                    "VoltTrimSP_PP1_Setpoint",
                    "VoltTrimSP_PP1_RampRate",
                    "VoltTrimSP_PP2_RampRate",
                    "VoltTrimSP_PP3_RampRate",
                    "VoltTrimSP_PP4_RampRate",
                    "VoltTrimSP_PP5_RampRate",
                    "VoltControl_MaxSetpoint",
                    "VoltControl_MinSetpoint",
                    "VoltControl_RampRate",
                    "VoltControl_TrimVoltage",
                    "VoltControl_AutoSave"},
                   tablesOn)
    End Sub

    #End Region

End Class

#End Region

''' <summary>
''' Speed bias screen: in auto mode (key 600910045 equal to "1"), the loop gains, speed trim
''' settings, setpoint and PP1 to PP5 setpoint and ramp controls are all enabled together.
''' </summary>
Public Class GovBiasSpeedController : Inherits BaseGovernorBiasController

    Private Sub ControlsUpdated_Handler(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckOutputType()
    End Sub

    Private Sub CheckOutputType()
        Dim usingAutoMode As Boolean = (App.GetSettingValueByKey("600910045") = "1")

        SetEnabled("LoopSpeedTrim", usingAutoMode)

        SetEnabled("LoopKi", usingAutoMode)
        SetEnabled("LoopKd", usingAutoMode)
        SetEnabled("LoopTd", usingAutoMode)
        SetEnabled("LoopLoopGain", usingAutoMode)

        SetEnabled("LoopSpeedTrimSetPt", usingAutoMode)
        SetEnabled("LoopSpeedTrimAutoSave", usingAutoMode)
        SetEnabled("LoopSpeedTrimDeadband", usingAutoMode)
        SetEnabled("LoopRemoteSpeedBias", usingAutoMode)
        SetEnabled("LoopRemoteSpdBiasPercent", usingAutoMode)
        SetEnabled("LoopSpeedTrimDroopOffset", usingAutoMode)
        SetEnabled("LoopSpeedTrimDroopPercent", usingAutoMode)

        SetEnabled("Setpoint", usingAutoMode)
        SetEnabled({"SpeedPP1_RampRate",
                   "SpeedPP2_RampRate",
                   "SpeedPP3_RampRate",
                   "SpeedPP4_RampRate",
                   "SpeedPP5_RampRate",
                   "SpeedPP1_Setpoint",
                   "SpeedPP2_Setpoint",
                   "SpeedPP3_Setpoint",
                   "SpeedPP4_Setpoint",
                   "SpeedPP5_Setpoint",
                   "SetpointSetpointMax",
                   "SetpointSetpointMin",
                   "SetpointAdjustRate"}, usingAutoMode)

    End Sub

End Class

''' <summary>
''' Governor output screen: hides the unrelated groups and links contact type and pulse timing to
''' the output type.
''' </summary>
Public Class GovOutputConfigController : Inherits BaseGovernorBiasController

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        AddRule("PanelOutputType", AddressOf CheckOutputType)
        AddRule("PanelContactType", AddressOf CheckContactType)
    End Sub

    Private Sub ControlsUpdated_Handler(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Runs on every ControlsUpdated, so these groups are hidden again after each refresh.
        SetVisible("Loop", False)
        SetVisible("Droop", False)
        SetVisible("LoadAnticipate", False)
        SetVisible("kWIsland", False)
        SetVisible("kWMainsParallel", False)
        SetVisible("kWGains", False)
    End Sub


    #Region "Output Configuration"

    ''' <summary>
    ''' Output type index 1 is treated as continuous, and the contact type control is then disabled.
    ''' </summary>
    Private Sub CheckOutputType()
        Dim isContinuous As Boolean = (GetSelectedIndex("PanelOutputType") = 1)

        SetEnabled("PanelContactType", Not isContinuous)
        ' Re-evaluates the pulse controls, because they also depend on the output type.
        CheckContactType()
    End Sub

    Private Sub CheckContactType()
        Dim isInternal As Boolean = (GetSelectedIndex("PanelContactType") = 0)
        Dim isContinuous As Boolean = (GetSelectedIndex("PanelOutputType") = 1)
        ' Pulse interval and width are enabled only for a non-continuous output with a contact
        ' type other than index 0.
        If isInternal OrElse isContinuous Then
            SetEnabled("PanelPulseInterval", False)
            SetEnabled("PanelPulseWidth", False)
        Else
            SetEnabled("PanelPulseInterval", True)
            SetEnabled("PanelPulseWidth", True)
        End If
    End Sub

    #End Region

End Class

#Region "GovKwController"

''' <summary>
''' kW gains screen: the kW gain controls follow the same auto-mode key as the speed bias screen.
''' </summary>
Public Class KWController : Inherits BaseGovernorBiasController

    Private Sub ControlsUpdated_Handler(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckOutputType()
    End Sub

    Private Sub CheckOutputType()
        Dim usingAutoMode As Boolean = (App.GetSettingValueByKey("600910045") = "1")
        SetEnabled("kWGainsKi", usingAutoMode)
        SetEnabled("kWGainsKd", usingAutoMode)
        SetEnabled("kWGainsTd", usingAutoMode)
        SetEnabled("kWGainsLoopGain", usingAutoMode)
        SetEnabled("kWGainsKwParToMainsGain", usingAutoMode)
        SetEnabled("kWGainsSyncGain", usingAutoMode)
    End Sub

End Class

''' <summary>
''' Load anticipation screen: the panel follows its enable checkbox, and the screen adds its own
''' style check to the governor conditions.
''' </summary>
Public Class LoadAnticipationController : Inherits BaseGovernorBiasController

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        AddRule("LoadAnticipateEnable", AddressOf CheckLoadAnticipation)
    End Sub

    Private Sub CheckLoadAnticipation()
        SetEnabled("LoadAnticipatePanel", GetChecked("LoadAnticipateEnable"))
    End Sub

    #Region "Function Disabled"

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Disabled when load anticipation is disabled by style, or when any of the base governor
        ' conditions holds.
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.WATTVAR_LOAD_ANTICIPATION) OrElse MyBase.FunctionDisabledCheck()
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' The style message is used only when the CC value is at least 6. Otherwise the base class
        ' shows the device-settings or tie-breaker message, so a CC value below 6 always shows the
        ' device-settings message.
        If App.ActiveCCData.CCValue >= 6 AndAlso _
            FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.WATTVAR_LOAD_ANTICIPATION) Then
            View.ShowFunctionDisabledMessage(DisabledByStyleMessage, String.Empty, True)
        Else
            MyBase.DisplayFunctionDisabledMessage()
        End If
    End Sub

    #End Region

End Class

''' <summary>
''' Islanded kW screen: source index 0 enables the setpoint controls, and any other index enables
''' the analog controls instead.
''' </summary>
Public Class IslandedModeController : Inherits BaseGovernorBiasController

    #Region "Setpoint Source and PF/Var Controller Type"

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        AddRule("kW_Island_ControlkWSetPointSource", AddressOf CheckkWIslandSetpointSource)
    End Sub

    Private Sub CheckkWIslandSetpointSource()
        Dim usingSetpoint As Boolean = (GetSelectedIndex("kW_Island_ControlkWSetPointSource") = 0)
        SetEnabled("kW_Island_Setpoint", usingSetpoint)
        SetEnabled("kW_Island_Analog", Not usingSetpoint)
    End Sub

    #End Region

End Class

''' <summary>
''' Mains parallel base load screen: same setpoint-versus-analog switch, driven by the base load
''' level source.
''' </summary>
Public Class MainsParallelController : Inherits BaseGovernorBiasController

    #Region "Setpoint Source and PF/Var Controller Type"

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        AddRule("kW_MainsParallel_ControlBaseLoadLevelSource", AddressOf CheckMainsParallelSetpointSource)
    End Sub

    Private Sub CheckMainsParallelSetpointSource()
        Dim usingSetpoint As Boolean = (GetSelectedIndex("kW_MainsParallel_ControlBaseLoadLevelSource") = 0)
        SetEnabled("kW_MainsParallel_Setpoint", usingSetpoint)
        SetEnabled("kW_MainsParallel_Analog", Not usingSetpoint)
    End Sub

    #End Region

End Class

#End Region

#Region "Analog Parameters Helper"

''' <summary>
''' Stores the name of a parameter control and a list of related control names, both replaced
''' together by SetParameters.
''' </summary>
Public Class AnalogParametersHelper : Inherits AppController

    Private _paramControls() As String
    Private _parameterControl As String

    Public Sub SetParameters(parameterControl As String, paramControls() As String)
        _paramControls = paramControls
        _parameterControl = parameterControl
    End Sub
End Class

#End Region
