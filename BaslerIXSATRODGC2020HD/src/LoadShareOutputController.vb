' Blocks the load share output screen when the edited style disables the parallel function, and
' shows the shared tie-breaker notice instead of a style message.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class LoadShareOutputController
    Inherits AppController

    
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledByStyle(FunctionListEnum.ParallelFunction, "", SettingsCollection.SettingCollectionTypeEnum.Edited)
    End Function

    
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledForTieBreakerMessage, String.Empty, True)
    End Sub
End Class
