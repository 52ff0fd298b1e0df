Imports System
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

' Reports->Meter->Breaker Monitor Screen
Public Class BreakerReportController
    Inherits BaseMeterController

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The generated view must contain a control named EditButton.
    ''' </summary>
    Private Sub AutoGenControlsAdded_Handler() Handles Me.AutoGenControlsAdded
        AddHandler AutoGenView.ControlTable("EditButton").Click, AddressOf EditButtonClicked
    End Sub

    Private Sub EditButtonClicked(ByVal sender As Object, ByVal e As EventArgs)

        ' A new editor controller is built on every click; nothing is reused between openings.
        Dim controller As New BreakerReportEditorController
        ' we can only hide scrolls if the top level form is of the same type, this is a work-around since we can't use "Typeof" when the form.cs is being designed
        controller.Initialize(App, View.ViewNameSuffix, MLString.ml_string(686, "Breaker Monitor Editor"), False, "BreakerReportEditorView", "BreakerReportEditorController")
        ' Shown modal and owned by this view, so the handler waits here until the editor
        ' closes.
        controller.View.ShowDialog(View)
        controller.View.Dispose()
    End Sub
End Class

Public Class BreakerReportEditorController
    Inherits BaseEditController

    Public Sub New()
        MyBase.New()
    End Sub

End Class
