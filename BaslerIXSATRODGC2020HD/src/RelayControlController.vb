Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Relay Control Controller.
''' </summary>
Public Class RelayControlController
    Inherits AppController

    ''' <summary>
    ''' Override to add Tie Breaker specific checks to the normal checks
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' The relay control screen is disabled whenever the style marks the tie breaker function
        ' as disabled.
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.TieBreakerDisable)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

End Class
