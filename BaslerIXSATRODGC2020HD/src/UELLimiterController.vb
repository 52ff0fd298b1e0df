' Marks the UEL limiter screen disabled whenever the device style disables UELSCONEN, and then
' shows the device-settings disabled message through the view's three-argument overload.
Imports Basler.IXSATRO.MainLibrary

Public Class UELLimiterController
    Inherits AppController


    Public Sub New()
        MyBase.New()


    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Me.View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return MyBase.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.UELSCONEN)
    End Function

End Class
