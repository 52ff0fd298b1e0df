' Shows four on/off status readouts on the summary meter screen. Initialize looks up the binary
' point index for each status once and stores it in a field before calling the base Initialize.
' Each ControlsUpdated event then passes each stored index, together with its readout control and
' the On and Off texts, to UpdateBpiMeterStatus.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class MeterSummaryController
    Inherits BaseMeterController

    ''' <summary>
    ''' These binary point indexes come from GetBPI, are filled in Initialize, and are read on every
    ''' controls update.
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
		_nullBalanceLevelBpi = app.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_NULL_BALANCE")
        _activeStatusBpi = app.Dac.BinaryPoints.GetBPI("DECSPSSMETER_DECS_PSS_ACTIVE")
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' All four readouts share the same On and Off string ids, so changing one pair changes the
    ''' text of every status here.
    ''' </summary>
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
