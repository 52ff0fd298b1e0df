' Settings screen controller for a remote analog input. It enables either the current or the
' voltage range controls according to the selected input type. It treats the screen as disabled
' when the style turns the function off or when the remote module serving this view is switched
' off. FunctionDisabledCheck maps the view suffix to module 1 or 2 and records which module caused
' the disable, and DisplayFunctionDisabledMessage uses that record to choose its message.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class RemAnalogInputsController
    Inherits BaseSettingsController

    Private Enum InputType
        Voltage = 0
        Current = 1
    End Enum

    Private currentControls() As String
    Private voltageControls() As String
    Private _viewNameSuffix As String
    Private _rtdModuleDisabled As Boolean
    Private _rtdModuleNumber As String
    ''' <summary>
    ''' Setting names whose value "0" marks the matching remote module as off.
    ''' </summary>
    Const REMOTEMODULE1SETTING As String = "Remote_Module_1.Enable_Module"
    Const REMOTEMODULE2SETTING As String = "Remote_Module_2.Enable_Module"

    Public Sub New()
        MyBase.New()

        currentControls = New String() {"RangeSetupCurrMin", "RangeSetupCurrMax"}
        voltageControls = New String() {"RangeSetupVoltMin", "RangeSetupVoltMax"}

    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Kept for FunctionDisabledCheck, which picks the remote module from it.
        _viewNameSuffix = viewNameSuffix
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As Control = sender
        Select Case (ctl.Name)
            Case "InputSetupType"
                SetControlStates()
        End Select
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        If _rtdModuleDisabled Then
            ' The module number recorded by FunctionDisabledCheck fills {0}; for example, a view
            ' suffix of "5" gives "2".
            Dim message As String = String.Format(MLString.ml_string(4461, "This function is currently disabled since Remote RTD Module {0} is disabled."), _rtdModuleNumber)
            View.ShowFunctionDisabledMessage(message, App.ProgramData.DeviceName, True)
        Else
            MyBase.DisplayFunctionDisabledMessage()
        End If
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Dim disabled As Boolean = FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.RemoteRTDScaledMetering)

        'Check the specific settings object state
        If Not disabled Then
            ' Suffixes "1" to "4" belong to module 1, and any other suffix is treated as module 2.
            If _viewNameSuffix = "1" OrElse _viewNameSuffix = "2" OrElse _viewNameSuffix = "3" OrElse _viewNameSuffix = "4" Then
                _rtdModuleNumber = "1"
                If (MyBase.App.GetSettingValue(REMOTEMODULE1SETTING) = "0") Then
                    disabled = True
                    _rtdModuleDisabled = True
                End If
            Else
                _rtdModuleNumber = "2"
                If (MyBase.App.GetSettingValue(REMOTEMODULE2SETTING) = "0") Then
                    disabled = True
                    _rtdModuleDisabled = True
                End If
            End If
        Else
            _rtdModuleDisabled = False
        End If

        Return disabled
    End Function

    Private Sub SetControlStates()
        Dim selectedType As Integer
        ' Index 1 (Current) enables the current min/max pair and disables the voltage pair; index
        ' 0, or any other index, does the opposite.
        selectedType = GetSelectedIndex("InputSetupType")

        'Enable/disable the scaling controls
        If selectedType = InputType.Current Then
            SetEnabled(currentControls, True)
            SetEnabled(voltageControls, False)
        Else
            SetEnabled(voltageControls, True)
            SetEnabled(currentControls, False)
        End If
    End Sub

    Private Sub RemAnalogInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The range controls are toggled only while the function is enabled.
        If Not FunctionDisabled Then
            SetControlStates()
        End If
    End Sub
End Class
