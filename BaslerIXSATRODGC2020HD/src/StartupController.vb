Imports Basler.IXSATRO.MainLibrary

Public Class StartupController
    Inherits AppController

    ''' <summary>
    '''     Override because we don't want to add it to the base class that could be used by other
    '''     devices
    ''' </summary>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    ''' <summary>
    '''     Override to check settings file for individual enables
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Only the Startup entry is checked; unlike the tie breaker screens, this screen depends
        ' on its own style enable.
        Dim result As Boolean = FDApp.IsFunctionDisabledbyStyle(CInt(FunctionListEnum.Startup))

        Return result
    End Function

End Class
