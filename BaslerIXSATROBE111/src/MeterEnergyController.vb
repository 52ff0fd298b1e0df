' A meter energy screen controller that opens a modal energy editor from its EditButton and
' disables that button under one device setting, leaving the state of every other control to the
' base class.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Public Class MeterEnergyController
    Inherits BaseMeterController

    ''' <summary>
    ''' Disables EditButton when the active CC value of the device settings collection is 1. For
    ''' example, a CCValue of 1 gives Disable, while a CCValue of 0 falls through to MyBase.
    ''' </summary>
    Protected Overrides Function GetControlState(ByVal ctl As Control) As BaseMeterController.ControlStateEnum
        Dim state As BaseMeterController.ControlStateEnum
        If ctl.Name = "EditButton" AndAlso Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Device).CCValue = 1 Then
            state = BaseMeterController.ControlStateEnum.Disable
        Else
            state = MyBase.GetControlState(ctl)
        End If
        Return state
    End Function

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        AddHandler AutoGenView.ControlTable("EditButton").Click, AddressOf EditButtonClicked
    End Sub

    Private Sub EditButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim editController As New MeterEnergyEditorController
        Dim pView As BaseView = Me.View
        Dim TabText As String = ml_string(299, "Meter Energy Editor")
        ' Unlike the demand editors, this call passes an empty view name suffix.
        editController.Initialize(Me.App, "", TabText, False, "MeterEnergyEditor", "MeterEnergyEditorController")
        Using editForm As Form = editController.View
            editForm.ShowDialog(Me.View)
        End Using
    End Sub

End Class
