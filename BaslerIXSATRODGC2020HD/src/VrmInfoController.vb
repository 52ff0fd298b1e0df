Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Gates the VRM information screen by device style. The check asks FDApp about the VRM_Info
''' function and pairs it with the device-settings disabled message.
''' </summary>
Public Class VrmInfoController
    Inherits AppController

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.VRM_Info)
    End Function
End Class
