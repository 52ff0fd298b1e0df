' Motor meter screen whose availability follows the motor alarms style check. It disables the
' reset button for higher CaseSens CC values. After each control update, it passes the motor and
' reset group names to SetToMaxWidth.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterMotorController
    Inherits BaseMeterController

#Region "Fields"
    Private _controls() As String = {"MotorGroup", "ResetGroup"}
#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Overrides"
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.MOTOR_ALARMS_TP_LM_LC, , dataType)
    End Function

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum

        If Equals(ctl.Name, "ResetButton") Then
            ' A CaseSens CC value of 7 or more disables the button, while 6 leaves it enabled.
            If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.CaseSens).CCValue >= 7 Then
                Return ControlStateEnum.Disable
            Else
                Return ControlStateEnum.Enabled
            End If
        End If

        ' Every other control keeps the base state rules.
        Return MyBase.GetControlState(ctl)
    End Function

#End Region

#Region "Event Handlers"
    Private Sub MeterMotorController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        SetToMaxWidth(_controls)
    End Sub
#End Region
End Class
