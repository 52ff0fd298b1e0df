Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class LearnedMotorDataController
    Inherits BaseMeterController

#Region "Fields"
    ''' <summary>
    ''' The application object passed to Initialize, viewed as IRTDRemoteModules; it is the source
    ''' of the RTD group labels.
    ''' </summary>
    Private _rtdApp As IRTDRemoteModules
    Private _avgStart As BaslerMeterValue
#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Overrides"
    Public Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String, ByVal viewName As String, ByVal controllerName As String)
        _rtdApp = DirectCast(app, IRTDRemoteModules)
        MyBase.Initialize(app, viewNameSuffix, viewText, viewName, controllerName)
    End Sub

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.MOTOR_ALARMS_TP_LM_LC, , dataType)
    End Function
#End Region

#Region "Event Handlers"
    Private Sub LearnedMotorDataController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        _avgStart = CType(View.ControlTable("StartDuration"), BaslerMeterValue)
        _avgStart.Description = MLString.ml_string(4428, "Average Start Duration")
    End Sub

    ''' <summary>
    ''' Relies on _avgStart having been captured by the AutoGenControlsAdded handler before controls
    ''' are updated.
    ''' </summary>
    Private Sub MeterAnalogNumInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetTemperatureUnits()

        ' Minutes are shown as returned and seconds are padded to two digits, so 2 minutes and 5
        ' seconds give "2:05".
        Dim avgStartStr As String = String.Format("{0}:{1:00}", App.GetRTSettingValue("LearnedMotorData.AvgStartDurMin"), CInt(App.GetRTSettingValue("LearnedMotorData.AvgStartDurSec")))
        _avgStart.Value = avgStartStr
    End Sub
#End Region

#Region "Stuff"
    Private Sub SetTemperatureUnits()
        ' Sets one description per label, so three labels fill RTDGroup1 to RTDGroup3 from indexes
        ' 0 to 2.
        For i As Integer = 0 To _rtdApp.RTDGroupLabels.Length - 1
            Dim ctl As BaslerMeterValue = DirectCast(View.ControlTable(String.Format("RTDGroup{0}", i + 1)), BaslerMeterValue)
            ctl.Description = _rtdApp.RTDGroupLabels(i)
        Next
    End Sub
#End Region
End Class
