' Ties this engine screen's disabled state to the tie-breaker function's style check. When that
' check reports the function disabled, it shows the tie-breaker message.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Public Class MeterEngineConfigController
    Inherits AppMeterController


    ''' <summary>Disable the Engine screen if tie breaker supervision is active </summary>
    Protected Overrides Function FunctionDisabledCheck(dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' One call serves both live (rt) and offline settings through dataType.
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.TieBreaker, String.Empty, dataType)
    End Function
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppMeterController.DisabledForTieBreakerMessage, String.Empty, True)
    End Sub


End Class
