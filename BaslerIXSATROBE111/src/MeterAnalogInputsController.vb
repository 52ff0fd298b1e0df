' Labels the analog input readings of two remote modules on a meter screen. Initialize keeps the
' application as IRTDRemoteModules. Every ControlsUpdated walks module 1 and then module 2, giving
' each input control a description read from the runtime settings. Whether the screen is disabled
' depends on the style check for the analog input function.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterAnalogInputsController
    Inherits BaseMeterController
#Region "Fields"
    Private _rtdRemoteModules As IRTDRemoteModules
#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Overrides"
    Protected Overloads Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _rtdRemoteModules = DirectCast(app, IRTDRemoteModules)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region "Event Handlers"
    Private Sub MeterAnalogInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetAnalogUnits()
    End Sub
#End Region

#Region "Stuff"
    Private Sub SetAnalogUnits()
        ' The number of inputs per module comes from the length of that module's analog type
        ' array.
        SetAnalogValuesPerModule(1, _rtdRemoteModules.Module1AnalogInputTypes, _rtdRemoteModules.Module1AnalogInputLabels)
        SetAnalogValuesPerModule(2, _rtdRemoteModules.Module2AnalogInputTypes, _rtdRemoteModules.Module2AnalogInputLabels)
    End Sub

    Private Sub SetAnalogValuesPerModule(ByVal moduleNum As Integer, ByVal analogTypes() As IRTDRemoteModules.AnalogTypes, ByVal labels() As String)
        For i As Integer = 0 To analogTypes.Length - 1
            ' Control and setting names use the 1-based input number, so module 2 at index 0 gives
            ' control Module2Input1 and setting AnalogInputLabels.Label2-1.
            Dim ctrl As BaslerMeterValue = DirectCast(View.ControlTable(String.Format("Module{0}Input{1}", moduleNum, i + 1)), BaslerMeterValue)
            Dim key As String = String.Format("AnalogInputLabels.Label{0}-{1}", moduleNum, i + 1)
            Dim val As String = App.GetRTSettingValue(key)
            ctrl.Description = val
        Next
    End Sub
#End Region

#Region "Function Disabled"
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.BE1_11_ANALOG_INPUT)
    End Function
#End Region

End Class
