' Enables and disables the synchronizer settings according to the selected sync types and the
' breaker configuration. When the generated controls are added, rules attach CheckSyncType to both
' sync-type selectors. Each control update reruns that check and the tie-breaker check, unless
' synchronizing is disabled by style.
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Sync Settings controller
''' </summary>
Public Class SyncSettingsController
    Inherits AppController
    ''' <summary>
    ''' Control names are kept in fields so the rules and the enable checks use the same lists for
    ''' active sync and sync check.
    ''' </summary>
    Const _activeSyncType As String = "ActiveSyncSyncType"
    ReadOnly _activeSyncDisabledForAnticipatoryControls As String() = {"ActiveSyncMinSlip", "ActiveSyncMaxSlip", "ActiveSyncClosingAngle"}
    ReadOnly _activeSyncDisabledForPhaseLockLoopControls As String() = {"ActiveSyncFgenGrtrFbus"}
    Const _synchCheckSyncType As String = "SyncCheckSyncType"
    ReadOnly _syncCheckDisabledForAnticipatoryControls As String() = {"SyncCheckClosingAngle"}
    ReadOnly _syncCheckDisabledForPhaseLockLoopControls As String() = {"SyncCheckFgenGrtrFbus"}

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage(), String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Synchronizing)
    End Function

    ''' <summary>
    ''' Disable settings that don't apply to Anticipatory
    ''' </summary>
    Private Sub CheckSyncType()
        Dim syncEnabled As Boolean
        ' Index 0 disables the slip and closing-angle controls and enables the Fgen
        ' greater-than-Fbus control; any other index reverses this, so exactly one of the two
        ' groups is enabled.
        syncEnabled = (GetSelectedIndex(_activeSyncType) <> 0)
        SetEnabled(_activeSyncDisabledForAnticipatoryControls, syncEnabled)
        SetEnabled(_activeSyncDisabledForPhaseLockLoopControls, Not syncEnabled)
        ' The sync check selector follows the same rule, evaluated independently of active sync.
        syncEnabled = (GetSelectedIndex(_synchCheckSyncType) <> 0)
        SetEnabled(_syncCheckDisabledForAnticipatoryControls, syncEnabled)
        SetEnabled(_syncCheckDisabledForPhaseLockLoopControls, Not syncEnabled)
    End Sub

    ''' <summary>
    ''' Enable Slip Controls if No Tie Breaker configured
    ''' </summary>
    Private Sub CheckBreakerConfiguration()
        Dim syncEnabled As Boolean
        ' The speed and voltage gain controls are enabled only when no tie breaker is configured.
        syncEnabled = Not Plugin.TieBreakerConfigured
        SetEnabled(New String() {"ActiveSyncGroupSpeedGain", "ActiveSyncGroupVoltageGain"}, syncEnabled)
    End Sub

    Private Sub SyncSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Both rules call the same method, so changing either selector re-evaluates both groups.
        AddRule(_activeSyncType, AddressOf CheckSyncType)
        AddRule(_synchCheckSyncType, AddressOf CheckSyncType)
    End Sub

    Private Sub SyncSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' When synchronizing is disabled by style, no enable states are changed.
        If FunctionDisabledCheck() Then
            Exit Sub
        End If
        CheckSyncType()
        CheckBreakerConfiguration()
    End Sub

End Class
