''' <summary>
''' Reports the field overvoltage page as disabled when the device style excludes that function, and
''' then shows the disabled-by-device-settings message.
''' </summary>
Public Class FieldOVController
    Inherits AppController
#Region " Constructor "


#End Region

#Region "Public Functions"
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage)
    End Sub
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.FieldOverVoltage_32, "")
    End Function
#End Region

End Class
