''' <summary>
''' Meter controller whose generated EditButton opens a modal demand editor for demand current once
''' the base class has added its generated controls.
''' </summary>
Public Class MeterDemandCurrentController
    Inherits MainLibrary.BaseMeterController

    Public Sub New()
        MyBase.New()

    End Sub

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        ' Wired only after AutoGenControlsAdded, when ControlTable holds the generated buttons.
        AddHandler AutoGenView.ControlTable.Item("EditButton").Click, AddressOf EditButtonClicked

    End Sub

    Private Sub EditButtonClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim pController As New DemandEditorController
        Dim pView = View
        pController.Initialize(App, View.ViewNameSuffix, "Demand Current Editor", False, "DemandCurrentEditor", "DemandEditorController")
        ' Each click builds a fresh editor, shown modally over this view.
        pController.View.ShowDialog(View)

    End Sub

End Class
