' Opens a modal reactive power demand editor: after the base class adds its generated controls,
' the EditButton click is wired to build a new DemandEditorController each time.
Imports Basler.IXSATRO.MainLibrary
Public Class MeterDemandVarController
    Inherits BaseMeterController

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        ' The lookup needs a control named EditButton in the generated view, and the handler is
        ' added again each time the event fires.
        AddHandler AutoGenView.ControlTable("EditButton").Click, AddressOf EditButtonClicked
    End Sub

    Private Sub EditButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim editController As New DemandEditorController
        Dim pView As BaseView = Me.View
        Dim TabText As String = ml_string(220, "Demand Reactive Power Editor")
        editController.Initialize(Me.App, Me.View.ViewNameSuffix, TabText, False, "DemandVarEditor", "DemandEditorController")
        Using editForm As Form = editController.View
            editForm.ShowDialog(Me.View)
        End Using
    End Sub

End Class
