Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' This controller is for the REL screen
''' 
''' </summary>
''' <remarks></remarks>
Public Class MeterMotorStartDataController
    Inherits BaseMeterController


    ''' <summary>
    ''' Cached when the controls are added and written on every update.
    ''' </summary>
    Private _duration As BaslerMeterValue


    ''' <summary>
    ''' Standard IXSATRO Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Adds the editor event handler
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MeterMotorRTDDataController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddHandler AutoGenView.ControlTable("EditButton").Click, AddressOf Me.EditClicked
        ' Must exist in View.ControlTable as a BaslerMeterValue, because ControlsUpdated writes to
        ' it without checking.
        _duration = CType(View.ControlTable("DurationLevel"), BaslerMeterValue)
    End Sub

    ''' <summary>
    ''' Handles Controls Updated Event
    ''' </summary>
    ''' <param name="initializedState">True/False - Initialized state of the controls</param>
    ''' <remarks></remarks>
    Private Sub MeterMotorStartDataController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        Dim m As String = App.GetRTSettingValue("MaintenanceMotorData.MaxDurStartMin")
        ' Seconds go through CInt so the format can pad them to two digits, while minutes are
        ' shown as received. For example, "2" and "5" give "2:05". A non-numeric seconds value
        ' makes CInt throw.
        Dim s As Integer = CInt(App.GetRTSettingValue("MaintenanceMotorData.MaxDurStartSecs"))
        Dim duration = String.Format("{0}:{1:00}", m, s)
        _duration.Value = duration 

    End Sub

    ''' <summary>
    ''' Handles the click of the edit button.
    ''' </summary>
    ''' <param name="sender">The control the event was raised by</param>
    ''' <param name="e">Click event EventArgs</param>
    ''' <remarks></remarks>
    Private Sub EditClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Open the edit box
        Dim MotorStartDataEditController As New MotorStartDataEditController
        Dim editBoxTitle As String = MLString.ml_string(4436, "Motor Start Data Editor")
        ' The view and controller names select the start data editor, which opens modally owned by
        ' this view.
        Call MotorStartDataEditController.Initialize(App, "", editBoxTitle, False, "MotorStartDataEdit", "MotorStartDataEditController")
        Call MotorStartDataEditController.View.ShowDialog(View)
    End Sub


End Class
