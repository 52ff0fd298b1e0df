Imports Basler.IXSATRO.MainLibrary

Public Class SpeedController
    Inherits AppController

#Region " Overridden Methods "

    ''' <summary>
    ''' Override to add Tie Breaker specific checks to the normal checks
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' The speed screen is disabled whenever the style marks the tie breaker function as
        ' disabled.
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.TieBreakerDisable)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

#End Region

End Class
