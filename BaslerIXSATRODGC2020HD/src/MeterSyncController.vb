' Treats the sync view as disabled when the current style turns off the GCBO line and generator
' voltage sync-check functions, and shows the style-disabled message in that case.
Imports Basler.IXSATRO.DataLibrary


Public Class MeterSyncController

  Inherits AppMeterController

  Protected Overrides Function FunctionDisabledCheck(dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean

    Return FDApp.IsFunctionDisabledbyStyle(Basler.IXSATRO.MainLibrary.FunctionListEnum.GCBOLineandGenVoltageSyncCheckFunctions, "", dataType)

  End Function

  Protected Overrides Sub DisplayFunctionDisabledMessage()
    View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage, String.Empty, True)
  End Sub

End Class
