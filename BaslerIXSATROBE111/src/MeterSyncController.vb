' A sync meter screen controller whose disabled check returns True only when neither ProtSync25AVV
' nor ProtSync25ADV is enabled. For example, AVV enabled with ADV off gives False.
Imports Basler.IXSATRO.MainLibrary

Public Class MeterSyncController
    Inherits BaseMeterController

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Dim pDomain As Domain = Me.App
        Return Not (pDomain.GetFunctionDisabledType(FunctionListEnum.ProtSync25AVV).IsEnabled _
                Or pDomain.GetFunctionDisabledType(FunctionListEnum.ProtSync25ADV).IsEnabled)
    End Function
End Class
