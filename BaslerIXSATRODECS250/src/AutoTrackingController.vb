' Enables the external tracking delay and traverse rate fields only while the external tracking
' enable box is checked. After each control update it also turns the whole external tracking group
' on or off by the style's function-disabled state.
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary

Public Class AutoTrackingController
  Inherits Basler.IXSATRO.ScreenLibrary.AutoTrackingController

  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub _AutoTrackingController_AutoGenControlsAdded()
    AddRule("ExternalTrackingGroupEnable", AddressOf ExternalEnable)
    MyBase._AutoTrackingController_AutoGenControlsAdded()
  End Sub

  Private Sub ExternalEnable()
    SetEnabled(New String() {"ExternalTrackingGroupDelay", "ExternalTrackingGroupTraverseRate"}, GetChecked("ExternalTrackingGroupEnable"))
  End Sub

  Private Sub _AutoTrackingController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
    Dim grp As Control = View.ControlTable("ExternalTrackingGroup")
    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.FDExternalTracking) Then
      grp.Enabled = False
    Else
      grp.Enabled = True
      ' Re-applies the checkbox rule on every update so that, once the group is enabled, the two
      ' child fields match the checkbox.
      ExternalEnable()
    End If
  End Sub
End Class
