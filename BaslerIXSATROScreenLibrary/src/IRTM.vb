''' <summary>
''' Settings and hooks for the real-time monitor. Units differ per member: history is in minutes,
''' poll rate in milliseconds, and sample rate in seconds as Single, e.g. 0.1 s against a 100 ms
''' poll. Getters and setters come in pairs, so an implementation should return from each getter
''' what the matching setter stored.
''' </summary>
Public Interface IRTM
  Inherits IConfigInputOutputElement
#Region "Properties"
  ''' <summary>
  ''' One entry per parameter, returned by LoadParameterDeviceData. YMin and YMax carry that
  ''' parameter's range.
  ''' </summary>
  Structure ParameterDeviceData
    Public DeviceDataID As Integer
    Public ParamName As String
    ''' <summary>
    ''' Public fields in a Structure mean that reading an item from a List(Of ParameterDeviceData)
    ''' yields a copy. To change an entry, modify the copy and assign it back by index.
    ''' </summary>
    Public YMin As Double
    Public YMax As Double
  End Structure
#End Region 'Properties

#Region " Methods "
  ''' <summary>
  ''' Initial interface to meter to get data to fill in vars in screen
  ''' Get RTM History Duration in minutes
  ''' </summary>
  Function GetHistoryDurationInMin() As Integer
  ''' <summary>
  ''' Set RTM History Duration in minutes
  ''' </summary>
  Sub SetHistoryDurationInMin(duration As Integer)
  ''' <summary>
  ''' Get RTM Poll Rate in ms
  ''' </summary>
  Function GetPollRateInMs() As Integer
  ''' <summary>
  ''' Set RTM Poll Rate in ms
  ''' </summary>
  Sub SetPollRateInMs(rate As Integer)
  ''' <summary>
  ''' Get RTM Graph Height in pixels
  ''' </summary>
  Function GetGraphHeight() As Integer
  ''' <summary>
  ''' RTM Graph Height in pixels
  ''' </summary>
  Sub SetGraphHeight(height As Integer)
  ''' <summary>
  ''' RTM Auto size enabled
  ''' </summary>
  Function GetAutoSizeEnabled() As Boolean
  ''' <summary>
  ''' RTM Auto size enabled
  ''' </summary>
  Sub SetAutoSizeEnabled(enable As Boolean)
  ''' <summary>
  ''' RTM Layout Style 
  ''' </summary>
  Function GetLayoutStyle() As Integer
  ''' <summary>
  ''' RTM Layout Style 
  ''' </summary>
  Sub SetLayoutStyle(style As Integer)
  ''' <summary>
  ''' RTM Num Graphs displayed
  ''' </summary>
  Function GetNumGraphsDisplayed() As Integer
  ''' <summary>
  ''' RTM Num Graphs displayed
  ''' </summary>
  Sub SetNumGraphsDisplayed(style As Integer)
  ''' <summary>
  ''' RTM get cursor enabled
  ''' </summary>
  Function GetCursorsEnabled() As Boolean
  ''' <summary>
  ''' RTM set cursor enabled
  ''' </summary>
  Sub SetCursorsEnabled(enable As Boolean)
  ''' <summary>
  ''' RTM get sync Graphs enabled
  ''' </summary>
  Function GetSyncGraphsEnabled() As Boolean
  ''' <summary>
  ''' RTM set sync Graphs enabled
  ''' </summary>
  Sub SetSyncGraphsEnabled(enable As Boolean)
  ''' <summary>
  ''' RTM read data key 
  ''' </summary>
  Function GetReadDataPointsKey() As String
  ''' <summary>
  ''' RTM get key for time division multiplier (seconds)
  ''' </summary>
  Function GetTimeDivisionKey() As String
  ''' <summary>
  ''' RTM get our sample rate in seconds
  ''' </summary>
  Function GetSampleRateInSec() As Single
  ''' <summary>
  ''' RTM number of graphs maybe...or we can determine thru parameters selected for display
  ''' </summary>
  Function GetNumberOfGraphs() As Integer
  ''' <summary>
  ''' RTM get rtm parameter 
  ''' </summary>
  Function GetRTMParamSettingValue(ParamIndex As Integer) As Integer
  ''' <summary>
  ''' Is RTM response tests available?
  ''' </summary>
  Function IsRTMResponseTestsAvailable() As Boolean
  ''' <summary>
  ''' Is frequency response enabled?
  ''' </summary>
  Function IsFreqResponseEnabled() As Boolean
  ''' <summary>
  ''' Is step response enabled?
  ''' </summary>
  Function IsStepResponseEnabled() As Boolean
  ''' <summary>
  ''' Is time response enabled?
  ''' </summary>
  Function IsTimeResponseEnabled() As Boolean
  ''' <summary>
  ''' Show FVR in RTM parameter list
  ''' </summary>
  Function ShowFVR() As Boolean
  ''' <summary>
  ''' Specialized function to load data into parameter
  ''' </summary>
  Function LoadParameterDeviceData() As List(Of ParameterDeviceData)
  ''' <summary>
  ''' Get special scale maybe
  ''' </summary>
  Function GetSpecialScaleLabel(selectedParameterIndex As Integer, min As Double, max As Double, val As Double, scaleidx As Integer) As String
  ''' <summary>
  ''' Special points in graph processing
  ''' </summary>
  Sub SpecialPointsProcessing(selectedParameterIndex As Integer, pts As List(Of Utilities.ZGphPoint))

#End Region 'Methods
End Interface
