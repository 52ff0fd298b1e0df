Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Meter Energy controller class. The meter energy controller's view doesn't have
''' an auto generated control. It contains an "Edit" button. Clicking the button
''' open the meter energy editor.
''' </summary>
''' <remarks></remarks>
Public Class MeterEnergyController
    Inherits AppMeterController

    ''' <summary>
    ''' Base class controller (ViewController) implements an event when auto generated controls
    '''  have been added to the view. This sub is called when the auto generated controls are added.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        ' The handler is added every time controls are generated. If that happens more than once,
        ' one click opens the editor more than once.
        AddHandler AutoGenView.ControlTable("Edit").Click, AddressOf EditButtonClicked
    End Sub

    ''' <summary>
    ''' This sub is called when the Edit button on the view is clicked.
    ''' </summary>
    ''' <param name="sender">unused</param>
    ''' <param name="e">unused</param>
    ''' <remarks></remarks>
    Private Sub EditButtonClicked(ByVal sender As Object, ByVal e As EventArgs)
        ' A new editor controller is built on every click. ShowDialog then blocks until the editor
        ' closes, with the meter view as owner.
        Dim energyEditController As New MeterEnergyEditorController()
        energyEditController.Initialize(App, "", "Meter Energy Editor", False, "MeterEnergyEditor", "MeterEnergyEditorController")
        energyEditController.View.ShowDialog(View)
        energyEditController.View.Dispose()
    End Sub


End Class
