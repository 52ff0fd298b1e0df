' Runs one of up to four remote analog input screens. It picks which function-disable flag applies
' from the first character of the view name suffix and refuses any application that is not an
' IAEMex. Once controls exist, a rule on InputSetupMode switches between the voltage range and
' current range fields. Each ControlsUpdated re-applies that switch and enables the arming delay,
' but only while the function is not disabled.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.DGC_2020HD.MLString
Imports WeifenLuo.WinFormsUI.Docking
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Logger
Public Class RemoteAnalogInputsController
    Inherits AppController
    Private _aemApp As IAEMex
    Private _function As Basler.IXSATRO.MainLibrary.FunctionListEnum

    Private ReadOnly _voltControls As String()
    Private ReadOnly _currentControls As String()
    Public Sub New()
        MyBase.New()
        _voltControls = New String() {"InputRangeVoltMax", "InputRangeVoltMin"}
        _currentControls = New String() {"InputRangeCurrMax", "InputRangeCurrMin"}
    End Sub

    Protected Overrides Sub Initialize(app As Basler.IXSATRO.MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _aemApp = TryCast(app, IAEMex)
        If _aemApp Is Nothing Then
            Throw New Exception(ml_string(18242, "Operation not valid for this device."))
        End If
        ' The suffix must have at least one character, or Substring throws. A first character
        ' other than 1 to 4 leaves _function at its default enum value. The function is chosen
        ' before the base Initialize runs.
        Dim num As String = viewNameSuffix.Substring(0, 1)
        If num = 1.ToString Then
            _function = FunctionListEnum.Remote_Analog_Input_1
        ElseIf num = 2.ToString Then
            _function = FunctionListEnum.Remote_Analog_Input_2
        ElseIf num = 3.ToString Then
            _function = FunctionListEnum.Remote_Analog_Input_3
        ElseIf num = 4.ToString Then
            _function = FunctionListEnum.Remote_Analog_Input_4
        End If
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(_function)
    End Function
    Private Sub RemoteAnalogOutputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("InputSetupMode", AddressOf SetEnabledState)
    End Sub

    Private Sub RemoteAnalogInputsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        If FunctionDisabledCheck() = False Then
            SetEnabled("InputSetupArmingDelay", True)
            SetEnabledState()
        End If
    End Sub

    Private Sub SetEnabledState()
        ' Mode 1 is paired with the voltage range fields and mode 0 with the current range fields.
        SetEnabledDependency("InputSetupMode", 1, _voltControls)
        SetEnabledDependency("InputSetupMode", 0, _currentControls)

    End Sub
End Class
