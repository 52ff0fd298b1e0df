' Supplies the field rated data screen's disabled check and message: the function counts as
' disabled when the device style disables it, and the device-settings message is then shown.
Imports Basler.IXSATRO.MainLibrary

Public Class FieldRatedDataController
    Inherits AppController
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.FieldRatedData)
    End Function
End Class
