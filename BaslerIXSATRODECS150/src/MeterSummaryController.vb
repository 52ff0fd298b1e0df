' Shows four device status flags as On or Off text on the summary meter view. Initialize resolves
' each flag's binary point index, RegisterAdditionalBinaryPoints asks for those points to be read,
' and the ControlsUpdated handler writes the text into four BaslerMeterValue controls. The four
' fields tie these steps together, so Initialize must run before either of the others.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class MeterSummaryController
    Inherits AppMeterController

    ''' <summary>
    ''' Each index stays 0 until Initialize resolves it.
    ''' </summary>
    Private _externalTrackingStatusBpi As Integer
    Private _internalTrackingStatusBpi As Integer
    Private _nullBalanceLevelBpi As Integer
    Private _activeStatusBpi As Integer

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' All four lookups finish before MyBase.Initialize, so the indexes are already set before
        ' any step that runs after the base initialization.
        _externalTrackingStatusBpi = app.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_DECS_EXTERNAL_TRACKING_ACTIVE")
        _internalTrackingStatusBpi = app.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_DECS_INTERNAL_TRACKING_ACTIVE")
        _nullBalanceLevelBpi = app.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_NULL_BALANCE")
        _activeStatusBpi = app.Dac.BinaryPoints.GetBPI("DECSPSSMETER_DECS_PSS_ACTIVE")
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Register any additional binary points that need a read.
    ''' </summary>
    ''' <param name="binaryPoints">List of Ints. Each item is a DAC binary point that will be read when the view is initialized.</param>
    ''' <remarks></remarks>
    Public Overrides Sub RegisterAdditionalBinaryPoints(ByVal binaryPoints As System.Collections.Generic.IList(Of Integer))
        ' Each of the four indexes is added once, before the base class adds its own points.
        binaryPoints.Add(_externalTrackingStatusBpi)
        binaryPoints.Add(_internalTrackingStatusBpi)
        binaryPoints.Add(_nullBalanceLevelBpi)
        binaryPoints.Add(_activeStatusBpi)
        MyBase.RegisterAdditionalBinaryPoints(binaryPoints)
    End Sub

    Private Sub ControlViewController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Each status control must be a BaslerMeterValue, otherwise the CType throws. Each status
        ' uses the same On and Off texts.
        UpdateBpiMeterStatus(CType(AutoGenView.ControlTable("ExternalTrackStatus"), BaslerMeterValue), _externalTrackingStatusBpi, MLString.ml_string(6864, "On"), MLString.ml_string(121, "Off"))
        UpdateBpiMeterStatus(CType(AutoGenView.ControlTable("InternalTrackStatus"), BaslerMeterValue), _internalTrackingStatusBpi, MLString.ml_string(6864, "On"), MLString.ml_string(121, "Off"))
        ' The null-balance point comes from the control group, while the other three come from the
        ' regulator and PSS meter groups.
        UpdateBpiMeterStatus(CType(AutoGenView.ControlTable("NullBalanceStatus"), BaslerMeterValue), _nullBalanceLevelBpi, MLString.ml_string(6864, "On"), MLString.ml_string(121, "Off"))
        UpdateBpiMeterStatus(CType(AutoGenView.ControlTable("PSSActiveStatus"), BaslerMeterValue), _activeStatusBpi, MLString.ml_string(6864, "On"), MLString.ml_string(121, "Off"))
    End Sub
End Class
