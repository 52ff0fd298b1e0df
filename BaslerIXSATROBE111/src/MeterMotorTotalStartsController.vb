Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' This controller is for the DIA screen
'''
''' </summary>
''' <remarks></remarks>
Public Class MeterMotorTotalStartsController
    Inherits BaseMeterController

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Motor RTD Data Controller Controls Added Event
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MeterMotorRTDDataController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Wired after the generated controls exist, because EditButton must already be in the
        ' view.
        AddHandler AutoGenView.ControlTable("EditButton").Click, AddressOf Me.EditClicked
    End Sub

    ''' <summary>
    ''' Edit Button Clicked - Displays the Motor Total Starts Edit controller
    ''' </summary>
    ''' <param name="sender">Event object</param>
    ''' <param name="e">Event Args</param>
    ''' <remarks></remarks>
    Private Sub EditClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Open the edit box
        Dim motorTotalStartsEditController As New BaseEditController
        Dim editBoxTitle As String = MLString.ml_string(4437, "Motor Total Starts Editor")
        ' A generic BaseEditController is used here. The view and controller names select the
        ' total starts editor.
        Call motorTotalStartsEditController.Initialize(App, "", editBoxTitle, False, "MotorTotalStartsEdit", "MotorTotalStartsEditController")
        ' Modal dialog owned by this view. It blocks until the user closes it.
        Call motorTotalStartsEditController.View.ShowDialog(View)
    End Sub
End Class
