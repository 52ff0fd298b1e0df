Imports Basler.IXSATRO.MainLibrary

Public Class MeterEnergyController
    Inherits BaseMeterController

    Private Sub AutoGenControlsAdded_Handler() Handles Me.AutoGenControlsAdded
        AddHandler AutoGenView.ControlTable.Item("Edit").Click, AddressOf EditButtonClicked
    End Sub

    Private Sub EditButtonClicked(ByVal sender As Object, ByVal e As EventArgs)

        Dim energyEditController As New MeterEnergyEditorController
        With energyEditController
            .Initialize(App, "", "Meter Energy Editor", False, "MeterEnergyEditor", _
                "MeterEnergyEditorController")
            ' Using disposes the form once the dialog closes.
            Using editForm As Form = .View
                editForm.ShowDialog(View)
            End Using
        End With
    End Sub

End Class
