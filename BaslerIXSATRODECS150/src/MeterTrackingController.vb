''' <summary>
''' Shows On/Off status for external tracking, internal tracking and null balance, each read from
''' its own binary point.
''' </summary>
Public Class MeterTrackingController
    Inherits AppMeterController

#Region "Class Constants"

#End Region

#Region "Class Attributes"
    Private _externalTrackingStatusBpi As Integer   'bpi that contains the value of the External Voltage Reference Active
    Private _internalTrackingStatusBpi As Integer   'bpi that contains the value of the Internal Voltage Reference Active in manual
    Private _nullBalanceLevelBpi As Integer         'bpi that contains the null balance level
#End Region

#Region "Constructor"
    Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "App Events"
    ''' <summary>
    ''' Request To Initialize/Add Window/Setup BPIs for monitoring
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="viewNameSuffix"></param>
    ''' <param name="viewText"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The three indices are looked up before MyBase.Initialize, so they are already set when
        ' the base class runs.
        _externalTrackingStatusBpi = App.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_DECS_EXTERNAL_TRACKING_ACTIVE")
        _internalTrackingStatusBpi = App.Dac.BinaryPoints.GetBPI("DECSREGULATORMETER_DECS_INTERNAL_TRACKING_ACTIVE")
        _nullBalanceLevelBpi = App.Dac.BinaryPoints.GetBPI("DECSCONTROL_DECS_NULL_BALANCE")
        MyBase.Initialize(App, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Adds the three status points to the caller's list, ahead of whatever the base class adds.
    ''' </summary>
    Public Overrides Sub RegisterAdditionalBinaryPoints(binaryPoints As IList(Of Integer))
        binaryPoints.Add(_externalTrackingStatusBpi)
        binaryPoints.Add(_internalTrackingStatusBpi)
        binaryPoints.Add(_nullBalanceLevelBpi)
        MyBase.RegisterAdditionalBinaryPoints(binaryPoints)
    End Sub

#End Region

#Region "View Events"
    ''' <summary>
    ''' BPIs updated event handler
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlViewController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' All three controls get the same On and Off string ids, so changing that text changes it
        ' on every status control.
        UpdateBpiMeterStatus(AutoGenView.ControlTable.Item("ExternalTrackStatus"), _externalTrackingStatusBpi, MLString.ml_string(6864, "On"), MLString.ml_string(121, "Off"))
        UpdateBpiMeterStatus(AutoGenView.ControlTable.Item("InternalTrackStatus"), _internalTrackingStatusBpi, MLString.ml_string(6864, "On"), MLString.ml_string(121, "Off"))
        UpdateBpiMeterStatus(AutoGenView.ControlTable.Item("NullBalanceStatus"), _nullBalanceLevelBpi, MLString.ml_string(6864, "On"), MLString.ml_string(121, "Off"))
    End Sub

#End Region

End Class
