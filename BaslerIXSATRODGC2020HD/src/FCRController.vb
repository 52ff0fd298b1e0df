' Marks this screen disabled, showing the standard device-settings message, whenever the device
' style disables Metering_Configuration. Otherwise it behaves as a plain AppController.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.DGC_2020HD.MLString
Imports WeifenLuo.WinFormsUI.Docking
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Logger

Public Class FCRController
    Inherits AppController

    Public Sub New()

    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Metering_Configuration)
    End Function
End Class
