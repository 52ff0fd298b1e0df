' Opens the demand real power editor as a modal dialog when the meter screen's generated edit
' button is clicked. The click handler is attached when the base class raises
' AutoGenControlsAdded.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class MeterDemandWattController
    Inherits BaseMeterController

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        AddHandler Me.AutoGenView.ControlTable("EditButton").Click, AddressOf EditButtonClicked
    End Sub

    Private Sub EditButtonClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim demandeditor As New DemandEditorController
        ' Passes this view's name suffix on to the editor. The Using block disposes the editor
        ' form once the dialog closes.
        demandeditor.Initialize(App, Me.View.ViewNameSuffix, "Demand Real Power Editor", False, "DemandWattEditor", "DemandEditorController")
        Using editForm As Form = demandeditor.View
            editForm.ShowDialog(Me.View)
        End Using

    End Sub
End Class
