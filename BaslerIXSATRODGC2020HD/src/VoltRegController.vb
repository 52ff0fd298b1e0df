' Disables the voltage regulation screen when the device style turns off that function, showing
' the tie-breaker message rather than the general device-settings one.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class VoltRegController
    Inherits AppController

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.VoltageRegulation)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub
End Class
