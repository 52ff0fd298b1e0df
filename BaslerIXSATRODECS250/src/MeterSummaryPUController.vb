' Shows four on/off status readouts on the per-unit summary screen. Initialize resolves each
' status name to a binary point index through GetBPI and keeps it in a field, then calls the base
' Initialize. Every ControlsUpdated event hands each index and its readout control, together with
' the On and Off texts, to UpdateBpiMeterStatus.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class MeterSummaryPUController
    Inherits BaseMeterController

    ''' <summary>
    ''' These indexes are set once in Initialize and reused on each update, so the names are looked
    ''' up only one time per screen.
    ''' </summary>
    Private _externalTrackingStatusBpi As Integer
    Private _internalTrackingStatusBpi As Integer
    Private _nullBalanceLevelBpi As Integer
    Private _activeStatusBpi As Integer

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, _
                                       ByVal viewText As String)
        'set the BPIs
		_externalTrackingStatusBpi = app.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_DECS_EXTERNAL_TRACKING_ACTIVE")
		_internalTrackingStatusBpi = app.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_DECS_INTERNAL_TRACKING_ACTIVE")
		_activeStatusBpi = app.Dac.BinaryPoints.GetBPI("DECSPSSMETER_DECS_PSS_ACTIVE")
		_nullBalanceLevelBpi = app.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_NULL_BALANCE")
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub



    Private Sub ControlViewController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        'External Track Status
        UpdateBpiMeterStatus(DirectCast(AutoGenView.ControlTable.Item("ExternalTrackStatus"), BaslerMeterValue), _
                _externalTrackingStatusBpi, MLString.ml_string(4752, "On"), MLString.ml_string(105, "Off"))
        'Internal Track Status
        UpdateBpiMeterStatus(DirectCast(AutoGenView.ControlTable.Item("InternalTrackStatus"), BaslerMeterValue), _
                _internalTrackingStatusBpi, MLString.ml_string(4752, "On"), MLString.ml_string(105, "Off"))
        'NullBalance Status
        UpdateBpiMeterStatus(DirectCast(AutoGenView.ControlTable.Item("NullBalanceStatus"), BaslerMeterValue), _
                _nullBalanceLevelBpi, MLString.ml_string(4752, "On"), MLString.ml_string(105, "Off"))
        'PSS Active Status
        UpdateBpiMeterStatus(DirectCast(AutoGenView.ControlTable.Item("PSSActiveStatus"), BaslerMeterValue), _
                _activeStatusBpi, MLString.ml_string(4752, "On"), MLString.ml_string(105, "Off"))

    End Sub

End Class
