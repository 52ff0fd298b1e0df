' Disables the group start screen with the same exercise-timer style check and tie-breaker message
' that ExerciseTimerController uses.
Imports Basler.IXSATRO.MainLibrary

Public Class GroupStartController
    Inherits AppController

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.ExerciseTimer)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

End Class
