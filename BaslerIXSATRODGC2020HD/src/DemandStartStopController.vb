Imports Basler.IXSATRO.MainLibrary

Public Class DemandStartStopController
    Inherits AppController

    Public Sub New()
        MyBase.New()
    End Sub
    Private Sub ExerciserControllerr_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("IslandedEnable", AddressOf SetEnabledState)
        AddRule("MainsParallelEnable", AddressOf SetMainsParallelEnabledState)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.TieBreaker)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

    ''' <summary>
    ''' Index 1 enables only the per-unit group and index 2 only the spin group; any other index
    ''' disables both, and the selector itself is always re-enabled.
    ''' </summary>
    Private Sub SetEnabledState()
        Dim slave As Boolean = False
        Dim speed As Boolean = False
        Select Case GetSelectedIndex("IslandedEnable")
            Case 1 : slave = True
            Case 2 : speed = True
        End Select

        SetEnabled("IslandedEnable", True)
        SetEnabled("IslandedPerUnitGroup", slave)
        SetEnabled("IslandedSpinGroup", speed)
    End Sub

    ''' <summary>
    ''' Same index mapping as SetEnabledState, applied to the mains-parallel selector and groups.
    ''' </summary>
    Private Sub SetMainsParallelEnabledState()
        Dim slave As Boolean = False
        Dim speed As Boolean = False
        Select Case GetSelectedIndex("MainsParallelEnable")
            Case 1 : slave = True
            Case 2 : speed = True
        End Select

        SetEnabled("MainsParallelEnable", True)
        SetEnabled("MainsParallelPerUnitGroup", slave)
        SetEnabled("MainsParallelSpinGroup", speed)
    End Sub

End Class
