''' <summary>
''' Enables the delay and traverse-rate controls of the internal tracking group only while its
''' enable box is checked, re-evaluating when that box changes and after each controls update.
''' </summary>
Public Class AutoTrackingController
    Inherits MainLibrary.BaseSettingsController

#Region " Private Sub "
    Protected Overridable Sub _AutoTrackingController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("InternalTrackingGroupEnable", AddressOf InternalEnable)
    End Sub

    Private Sub AutoTrackingController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        InternalEnable()
    End Sub


    Private Sub InternalEnable()
        SetEnabled(New String() {"InternalTrackingGroupDelay", "InternalTrackingGroupTraverseRate"}, GetChecked("InternalTrackingGroupEnable"))
    End Sub
#End Region

End Class
