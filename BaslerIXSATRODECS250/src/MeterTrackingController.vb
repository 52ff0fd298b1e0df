' Displays three on/off readouts in the tracking meter view: external tracking, internal tracking
' and null balance. Initialize looks up each binary point's index by name once and caches it in a
' field before calling the base initialization. Each ControlsUpdated event then passes every
' cached index, with localized On and Off text, to UpdateBpiMeterStatus, which fills the matching
' BaslerMeterValue control.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterTrackingController
    Inherits BaseMeterController

    Private _externalTrackingStatusBpi As Integer
    Private _internalTrackingStatusBpi As Integer
    Private _nullBalanceLevelBpi As Integer

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _externalTrackingStatusBpi = app.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_DECS_EXTERNAL_TRACKING_ACTIVE")
        _internalTrackingStatusBpi = app.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_DECS_INTERNAL_TRACKING_ACTIVE")
        _nullBalanceLevelBpi = app.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_NULL_BALANCE")

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub


    Private Sub ControlViewController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateBpiMeterStatus(DirectCast(AutoGenView.ControlTable("ExternalTrackStatus"), BaslerMeterValue), _
                             _externalTrackingStatusBpi, ml_string(4752, "On"), ml_string(105, "Off"))
        UpdateBpiMeterStatus(DirectCast(AutoGenView.ControlTable("InternalTrackStatus"), BaslerMeterValue), _
                             _internalTrackingStatusBpi, ml_string(4752, "On"), ml_string(105, "Off"))
        ' Null balance uses the same On/Off wording as the tracking readouts, although its point
        ' comes from the DECSCONTROL group rather than the regulator meter group.
        UpdateBpiMeterStatus(DirectCast(AutoGenView.ControlTable("NullBalanceStatus"), BaslerMeterValue), _
                             _nullBalanceLevelBpi, ml_string(4752, "On"), ml_string(105, "Off"))
    End Sub
End Class
