' Labels the analog output readings of two remote modules on a meter screen. On each
' ControlsUpdated, every output control gets a description naming the parameter its output is
' configured to carry. That description is looked up in the setting's list mappings, and the
' module's label array is used when there are none. Outputs of both modules share one numbered run
' of AnalogOutputConfig settings.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterAnalogOutputsController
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
        SetAnalogValuesPerModule(1, _rtdRemoteModules.Module1AnalogOutputTypes, _rtdRemoteModules.Module1AnalogOutputLables)
        SetAnalogValuesPerModule(2, _rtdRemoteModules.Module2AnalogOutputTypes, _rtdRemoteModules.Module2AnalogOutputLables)
    End Sub

    Private Sub SetAnalogValuesPerModule(ByVal moduleNum As Integer, ByVal analogTypes() As IRTDRemoteModules.AnalogTypes, ByVal labels() As String)
        ' Offset into the shared AnalogOutputConfig numbering: module 1 starts at 0 and module 2
        ' at 4, while any other module number keeps 0.
        Dim start As Integer = 0

        Select Case moduleNum
            Case 1
                start = 0
            Case 2
                start = 4
        End Select

        For i As Integer = 0 To analogTypes.Length - 1
            Dim ctrl As BaslerMeterValue = DirectCast(View.ControlTable(String.Format("Module{0}Output{1}", moduleNum, i + 1)), BaslerMeterValue)
            ' For example, module 2 at index 1 gives control Module2Output2 and setting
            ' AnalogOutputConfig6.ParamSelection.
            Dim selParam As String = String.Format("AnalogOutputConfig{0}.ParamSelection", start + i + 1)
            Dim key As String = App.GetSettingKey(selParam)
            ' The work object for the setting's key carries the list mappings that turn the stored
            ' selection into a readable description.
            Dim item As ScreenObjectCollection.ScreenObjectItem = App.Dac.GetWorkObject(key, App.ActiveCCData)
            Dim val As String = App.GetRTSettingValue(selParam)
            Dim selectionFound As Boolean = False

            'This stuff is needed so it shows the correct 
            'value... simply taking the labels array will 
            'NOT always result in a correct value display here.
            If Not item.ListMappings Is Nothing AndAlso item.ListMappings.Length > 0 Then
                For Each mapping As DataLibrary.ListMapping In item.ListMappings
                    ' Both sides are compared as integers, and the first mapping whose enum value
                    ' equals the stored selection is used.
                    If CInt(mapping.EnumValue) = CInt(val) Then
                        ctrl.Description = mapping.Description
                        selectionFound = True
                        Exit For
                    End If
                Next

                If Not selectionFound Then
                    ' A value with no matching mapping stays visible on screen, for example
                    ' "Invalid Selection: 12".
                    ctrl.Description = String.Format("Invalid Selection: {0}", val)
                End If
            Else
                ' Without mappings, the label at the same index is used, so labels must be at
                ' least as long as analogTypes.
                ctrl.Description = labels(i)
            End If

        Next
    End Sub
#End Region

#Region "Function Disabled"
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.BE1_11_ANALOG_OUTPUTS)
    End Function
#End Region
End Class
