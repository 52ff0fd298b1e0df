' Decides whether the synchronisation function is disabled for a data type. It asks the
' application whether Synch is disabled by style across all style numbers.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class MeterSyncController
    Inherits BaseMeterController

    Protected Overrides Function FunctionDisabledCheck(dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Synch, SettingsCollection.STYLE_NUMBER_ALL, dataType)
    End Function

End Class
