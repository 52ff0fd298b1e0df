' Motor restart settings screen. It blanks the motor group caption once its controls are
' generated, and it is disabled when the style disables the thermal function.
Imports Basler.IXSATRO.MainLibrary

Public Class MotorRestartController
    Inherits BaseSettingsController

    Private Sub MotorRestartController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        Dim g As System.Windows.Forms.GroupBox = View.ControlTable("MotorGroup")
        g.Text = ""

    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(IXSATRO.MainLibrary.FunctionListEnum.Thermal)
    End Function
End Class
