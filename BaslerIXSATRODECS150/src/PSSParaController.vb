' Two controllers gate the PSS output and PSS parameter screens on the current style number. Each
' reports whether FDApp marks FunctionListEnum.PSS as disabled by style, and each supplies the
' same localized disabled message, shown through the view. The two classes are identical apart
' from their names.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class PSSOutputController
  Inherits AppController

  Protected Overrides Function FunctionDisabledCheck() As Boolean

    Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PSS)

  End Function

  Protected Overrides Sub DisplayFunctionDisabledMessage()

    Dim overrideText As String = MLString.ml_string(4926, "This function is disabled by the current style number.")

    View.ShowFunctionDisabledMessage(overrideText, "", True)

  End Sub

End Class

Public Class PSSParaController
  Inherits AppController

  Protected Overrides Function FunctionDisabledCheck() As Boolean

    Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PSS)

  End Function

  Protected Overrides Sub DisplayFunctionDisabledMessage()

    Dim overrideText As String = MLString.ml_string(4926, "This function is disabled by the current style number.")

    View.ShowFunctionDisabledMessage(overrideText, "", True)

  End Sub


End Class
