' Reports the RTD inputs screen as disabled whenever the device style disables the
' OverTemperatureProtectionRtdn1LimiterAndInputs function.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class VRMRTDInputsController
    Inherits AppController

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.OverTemperatureProtectionRtdn1LimiterAndInputs)
    End Function

End Class
