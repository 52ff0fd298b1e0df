' Reports the recloser meter as disabled whenever the device style disables the protAdvRecloser
' function.
Imports Basler.IXSATRO.MainLibrary
Public Class MeterRecloserController
    Inherits BaseMeterController

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.protAdvRecloser)
    End Function

End Class
