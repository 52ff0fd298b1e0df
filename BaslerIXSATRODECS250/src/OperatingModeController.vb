' Ties the RaiseLowerConfig combo's enabled state to the selected Mode, both when the user changes
' Mode and after each control update. It also refreshes the application's tree views when Mode
' changes.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class OperatingModeController
  Inherits BaseSettingsController

  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
    MyBase.ControlSelectedIndexChanged(sender, e)
    ' ViewActive skips the extra work for Mode changes made while the view is not active.
    If ViewActive Then
      Dim combo As BaslerComboBoxAndLabel = CType(sender, BaslerComboBoxAndLabel)
      If combo.Name = "Mode" Then
        App.UpdateTreeViews()
        UpdateRaiseLowerConfigEnableStatus(combo.SelectedIndex)
      End If
    End If
  End Sub

  Private Sub MeterDeviceInfoController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
    Dim modeCombo As BaslerComboBoxAndLabel = CType(View.ControlTable("Mode"), BaslerComboBoxAndLabel)
    UpdateRaiseLowerConfigEnableStatus(modeCombo.SelectedIndex)
  End Sub

  Private Sub UpdateRaiseLowerConfigEnableStatus(index As Integer)
    Dim combo As BaslerComboBoxAndLabel = CType(View.ControlTable("RaiseLowerConfig"), BaslerComboBoxAndLabel)
    ' For example, Mode index 1 with CCValue 6 enables the combo, while index 1 with CCValue 5, or
    ' index 0 with any value, disables it.
    If index = 1 And App.ActiveCCData.CCValue >= 6 Then
      combo.Enabled = True
    Else
      combo.Enabled = False
    End If
    combo = Nothing
  End Sub
End Class
