' Runs one of four remote thermocouple input views, and only for a device application that
' implements IAEMex. The first character of the view name suffix picks which thermocouple function
' this instance stands for. The disabled check asks the device settings about that function. Each
' time the controls are refreshed, the arming delay input is enabled only when no tie breaker is
' configured.
Option Strict On
Option Explicit On

Imports Basler.IXSATRO.MainLibrary

Public Class RemoteThermoInputsController
    Inherits AppController

#Region "Member Variables"
    Private _aemApp As IAEMex
    Private _function As MainLibrary.FunctionListEnum
#End Region

    Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' An application that is not IAEMex is rejected here, before the base initialization runs.
        _aemApp = TryCast(app, IAEMex)
        If _aemApp Is Nothing Then
            Throw New Exception(MLString.ml_string(18242, "Operation not valid for this device."))
        End If
        ' For example, a suffix of "3" maps to set 3. A suffix starting with any character other
        ' than 1 to 4 leaves _function at its default value. An empty suffix makes Substring
        ' throw.
        Select Case viewNameSuffix.Substring(0, 1)
            Case 1.ToString
                _function = MainLibrary.FunctionListEnum.F_REMOTE_THERMOCOUPLE_INPUTS_1
            Case 2.ToString
                _function = MainLibrary.FunctionListEnum.F_REMOTE_THERMOCOUPLE_INPUTS_2
            Case 3.ToString
                _function = MainLibrary.FunctionListEnum.F_REMOTE_THERMOCOUPLE_INPUTS_3
            Case 4.ToString
                _function = MainLibrary.FunctionListEnum.F_REMOTE_THERMOCOUPLE_INPUTS_4
        End Select
        ' _function is already chosen when the base initialization runs.
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Me.View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return Me.FDApp.IsFunctionDisabledbyStyle(_function, "", SettingsCollection.SettingCollectionTypeEnum.OperationalSettings)
    End Function

    Private Sub RemoteAnalogInputsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        If Not FunctionDisabledCheck() Then
            ' The arming delay is locked whenever Plugin reports a tie breaker. When the function
            ' itself is disabled, this handler leaves the control alone.
            Me.SetEnabled("InputSetupArmingDelay", Not Plugin.TieBreakerConfigured())
        End If
    End Sub

End Class
