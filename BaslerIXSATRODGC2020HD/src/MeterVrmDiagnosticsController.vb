' Shows the VRM diagnostics view only while FDApp does not report DNP_Virtual_Remotes disabled by
' style in RAM settings; otherwise the device-settings disabled message appears.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterVrmDiagnosticsController
    Inherits AppMeterController

    Private Const _function As FunctionListEnum = FunctionListEnum.DNP_Virtual_Remotes

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(_function, "", SettingsCollection.SettingCollectionTypeEnum.RAM)
    End Function
End Class
