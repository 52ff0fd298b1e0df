' Meter controller that reports itself disabled whenever the application's style disables the
' non-linear voltage limiter function.
Imports Basler.IXSATRO.MainLibrary

Public Class MeterNLSController
  Inherits BaseMeterController

  Public Sub New()

  End Sub

  Protected Overrides Function FunctionDisabledCheck() As Boolean
    Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.cFunctionList_NonLinearVoltageLimiter)
  End Function

End Class
