' Controls the meter energy screen: its generated edit button opens a modal energy editor. The
' button is disabled while the setpoint scratch-pad setting holds 1, and every other control keeps
' the base class state logic. The click handler is attached when the base class raises
' AutoGenControlsAdded.
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary

Public Class MeterEnergyController
    Inherits BaseMeterController

    ''' <summary>
    ''' Overrides the base rule only for the control named EditButton. For example, a scratch-pad
    ''' value of 1 yields Disabled, while any other value falls through to the base result.
    ''' </summary>
    Protected Overrides Function GetControlState(ByVal ctl As Control) As MainLibrary.BaseMeterController.ControlStateEnum
        If ctl.Name = "EditButton" AndAlso App.ActiveCCData(SettingCollectionTypeEnum.ScratchPad_Setpoints).CCValue = 1 Then
            Return MainLibrary.BaseMeterController.ControlStateEnum.Disabled
        Else
            Return MyBase.GetControlState(ctl)
        End If
    End Function

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        AddHandler Me.AutoGenView.ControlTable("EditButton").Click, AddressOf EditButtonClicked
    End Sub

    Private Sub EditButtonClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim MeterEnergyEditor As New MeterEnergyEditorController
        ' Unlike the demand editor, this passes an empty name suffix. The form is disposed when
        ' the modal dialog closes.
        MeterEnergyEditor.Initialize(App, "", "Meter Energy Editor", False, "MeterEnergyEditor", "MeterEnergyEditorController")
        Using editForm As Form = MeterEnergyEditor.View
            editForm.ShowDialog(Me.View)
        End Using
    End Sub
End Class
