' Makes the group breaker hardware screen usable only when the plugin reports a group breaker
' configured. Every controls update or selection change re-runs CheckContactTypes, which enables
' all controls by that flag. It then enables the group open and close pulse-time inputs only when
' the contact type index is 0.
Imports Basler.IXSATRO.Communications.Commands

Public Class GroupBreakerHardwareController
    Inherits BaseBreakerHardwareController

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub GroupBreakerHardwareController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckContactTypes()
        UpdateBreakerConfig()
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return Not Plugin.GroupBreakerConfigured
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledByDeviceSettingsMessage, String.Empty, True)

    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        CheckContactTypes()
        MyBase.ControlSelectedIndexChanged(sender, e)
    End Sub

    Private Sub CheckContactTypes()
        SetEnabledAllControls(Plugin.GroupBreakerConfigured)
        'GroupBkrOpenPulseTime, GroupBkrClosePulseTime 
        If Plugin.GroupBreakerConfigured Then
            ' Any other contact type index disables the two pulse-time inputs.
            SetEnabled(New String() {"GroupBkrOpenPulseTime", "GroupBkrClosePulseTime"}, GetSelectedIndex("GroupBkrContactType") = 0)
        End If


    End Sub

End Class
