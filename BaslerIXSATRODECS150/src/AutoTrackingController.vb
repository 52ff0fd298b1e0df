''' <summary>
''' Controller for Auto-Tracking Screen
''' </summary>
Public Class AutoTrackingController
    Inherits AppController

#Region "Constructor"

    Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' The rules make each group's Enable checkbox drive whether that group's delay and
    ''' traverse-rate controls can be edited.
    ''' </summary>
    Private Sub _AutoTrackingController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        AddRule("InternalTrackingGroupEnable", AddressOf InternalEnable)
        AddRule("ExternalTrackingGroupEnable", AddressOf ExternalEnable)
    End Sub
    ''' <summary>
    ''' Example: unchecking InternalTrackingGroupEnable disables InternalTrackingGroupDelay and
    ''' InternalTrackingGroupTraverseRate.
    ''' </summary>
    Private Sub InternalEnable()
        SetEnabled({"InternalTrackingGroupDelay", "InternalTrackingGroupTraverseRate"},
                   GetChecked("InternalTrackingGroupEnable"))
    End Sub

    Private Sub ExternalEnable()
        SetEnabled({"ExternalTrackingGroupDelay", "ExternalTrackingGroupTraverseRate"},
                   GetChecked("ExternalTrackingGroupEnable"))
    End Sub

    ''' <summary>
    ''' Only the external group depends on the style check; the internal group is governed only by
    ''' its own rule.
    ''' </summary>
    Private Sub _AutoTrackingController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        Dim controlToDisable As Control = Me.View.ControlTable("ExternalTrackingGroup")
        If Me.FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.AutomaticTracking, "") Then
            controlToDisable.Enabled = False
        Else
            controlToDisable.Enabled = True
            ' Re-enabling the whole group also enables its children, so ExternalEnable reapplies
            ' the checkbox state to delay and traverse rate.
            ExternalEnable()
        End If
    End Sub


#End Region


End Class
