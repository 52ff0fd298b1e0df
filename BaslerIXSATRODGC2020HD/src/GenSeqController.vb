Imports Basler.IXSATRO.MainLibrary

Public Class GenSeqController
    Inherits AppController

    ''' <summary>
    ''' The islanded and mains-parallel routines differ only in the control names they pass.
    ''' </summary>
    Private Sub SetEnabledState()

        SetEnabledDependency("IslandedMode", 0, {
            "IslandedMaxGenStartTime",
            "IslandedMaxGenStopTime",
            "IslandedLastUnitShutdown"
        })

    End Sub

    Private Sub SetMainsParallelEnabledState()

        SetEnabledDependency("MainsParallelMode", 0, {
            "MainsParallelMaxGenStartTime",
            "MainsParallelMaxGenStopTime",
            "MainsParallelLastUnitShutdown"
        })

    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub GenSeqController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("IslandedMode", AddressOf SetEnabledState)
        AddRule("MainsParallelMode", AddressOf SetMainsParallelEnabledState)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.TieBreaker)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub


End Class
