' Adapts the generic analysis screen for this device by keeping a local list of graph Y ranges,
' one entry per device data ID. The list is loaded during Initialize, read when a graph asks for
' its parameter data, and edited when the user changes a graph's Y limits. A graph's number is
' parsed from the digits in its control's name. Its device data ID is the value stored in settings
' memory under that same control name. The class also registers extra metering keys, some only for
' higher CC values, and throttles forced combo box refreshes to one per control per five seconds.
Imports System.Linq
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class AppAnalysisViewController
    Inherits ScreenLibrary.AnalysisViewController

    ''' <summary>
    ''' Minimum number of seconds between forced refreshes of any one combo box.
    ''' </summary>
    Private Const UPDATE_INTERVAL_SECONDS As Integer = 5

    ''' <summary>
    ''' Y-range entries matched by DeviceDataID; Nothing until Initialize runs, then edited in place
    ''' by YMinMaxChangedEvent.
    ''' </summary>
    Private _paramRanges As List(Of IRTM.ParameterDeviceData)
    ''' <summary>
    ''' Last forced-refresh time for each combo box, keyed by control name; a name that is absent
    ''' counts as never refreshed.
    ''' </summary>
    Private _parmCtlsLastUpdated As Dictionary(Of String, DateTime) = New Dictionary(Of String, DateTime)

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        'load our local parameter ranges
        _paramRanges = CType(app, IRTM).LoadParameterDeviceData()
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)

        ' Parse the control number off the name
        Dim tempCtl As Control = DirectCast(sender, Control)
        ' Every digit in the name is joined in order, so a name whose digits are 1 then 2 gives
        ' graph 12; a name with no digits leaves this empty, and CInt then throws.
        Dim str As String = ""
        For Each c As Char In tempCtl.Name
            If IsNumeric(c) Then
                str &= c
            End If
        Next
        ' The control's name doubles as its settings key, and the value stored there is passed as
        ' the second argument.
        Dim idx As Integer = CType(GetSettingValueFromMemory(tempCtl.Name), Integer)
        GraphParameterChangeHandler(CInt(str), idx)
        EnableTestMenuButtons()
    End Sub

    Protected Overrides Function GetParameterDeviceData(graph As ParamGraphUC, paramIndex As Integer, ByRef valid As Boolean) As IRTM.ParameterDeviceData
        Dim deviceID As Integer = CType(GetSettingValueFromMemory(DirectCast(graph.uiParameter, Control).Name), Integer)
        ' valid is True when at least one entry has this ID; the return is the first such entry,
        ' or Nothing when none matches.
        valid = _paramRanges.Where(Function(parm) parm.DeviceDataID = deviceID).Select(Function(parm) parm).Any()
        Return _paramRanges.Where(Function(parm) parm.DeviceDataID = deviceID).Select(Function(parm) parm).FirstOrDefault()
    End Function

    Public Overrides Sub RegisterAdditionalKeys(keys As Basler.IXSATRO.MainLibrary.RegisteredMeteringController.MeterKeys)

        ' Generator Status = 401900000
        keys.Add("401900000", RegisteredMeteringController.MeteringPriority.medium)

        ' Generator Timers = 401900001
        keys.Add("401900001", RegisteredMeteringController.MeteringPriority.medium)

        ' Aux Analog Inputs 1-4 = 401900005-401900008
        Dim ccValue As Integer = App.ActiveCCData.CCValue
        ' Aux analog inputs are added only for CC values above 2, so 3 registers them and 2 does
        ' not.
        If ccValue > 2 Then
            keys.Add("401900005", RegisteredMeteringController.MeteringPriority.medium)
            keys.Add("401900006", RegisteredMeteringController.MeteringPriority.medium)
            keys.Add("401900007", RegisteredMeteringController.MeteringPriority.medium)
            keys.Add("401900008", RegisteredMeteringController.MeteringPriority.medium)
        End If

        'RTU Status = 401900003
        keys.Add("401900003", RegisteredMeteringController.MeteringPriority.medium)

        ' Real Time Monitor Sample Time
        keys.Add(App.GetSettingKey(SettingsCollection.RtmSampleTime), RegisteredMeteringController.MeteringPriority.medium)

        ' Each label key in these arrays is registered at low priority.
        Array.ForEach(AppCommonKeys.AnalogInputLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))
        Array.ForEach(AppCommonKeys.AEM1InputLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))
        Array.ForEach(AppCommonKeys.AEM2InputLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))
        Array.ForEach(AppCommonKeys.AEM3InputLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))
        Array.ForEach(AppCommonKeys.AEM4InputLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))
        Array.ForEach(AppCommonKeys.AEM1RTDLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))
        Array.ForEach(AppCommonKeys.AEM2RTDLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))
        Array.ForEach(AppCommonKeys.AEM3RTDLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))
        Array.ForEach(AppCommonKeys.AEM4RTDLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))
        Array.ForEach(AppCommonKeys.AEM1ThermoLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))
        Array.ForEach(AppCommonKeys.AEM2ThermoLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))
        Array.ForEach(AppCommonKeys.AEM3ThermoLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))
        Array.ForEach(AppCommonKeys.AEM4ThermoLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))

        ' VRM RTD labels are added only when the CC value is above 5.
        If App.ActiveCCData.CCValue > 5 Then
            Array.ForEach(AppCommonKeys.Vrm1RTDLabels, Sub(key As String) keys.Add(key, RegisteredMeteringController.MeteringPriority.low))
        End If

        ' The base registration runs after every key above has been added.
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Protected Overrides Sub UpdateComboBoxControlData(ctl As Windows.Forms.Control, comboBox As CustomControls.IComboBox, workObject As ScreenObjectCollection.ScreenObjectItem)

        ' While the list is open, no refresh is forced, but the base update still runs.
        If Not comboBox.DroppedDown Then
            Dim lastUpdate As DateTime = Date.MinValue
            ' For a missing name, TryGetValue yields Date.MinValue, so the interval check passes
            ' on the first call.
            Me._parmCtlsLastUpdated.TryGetValue(ctl.Name, lastUpdate)
            ' With a last update at 10:00:00, a call at 10:00:04 leaves the item clean; a call at
            ' 10:00:06 marks it dirty and resets the time.
            If lastUpdate.AddSeconds(UPDATE_INTERVAL_SECONDS) < DateTime.Now Then
                workObject.IsDirty = True
                _parmCtlsLastUpdated(ctl.Name) = DateTime.Now
            End If
        End If

        MyBase.UpdateComboBoxControlData(ctl, comboBox, workObject)
    End Sub

    Protected Overrides Sub YMinMaxChangedEvent(sender As Object)
        If Initialized Then
            'When the min and max values are changed by the user, they need to be saved
            'in memory for exporting to the background images.
            Dim graph As ParamGraphUC = DirectCast(sender, ParamGraphUC)

            ' Nothing is recorded until Initialize has loaded the ranges.
            If _paramRanges Is Nothing Then
                Exit Sub
            End If

            Dim deviceID As Integer = CType(GetSettingValueFromMemory(DirectCast(graph.uiParameter, Control).Name), Integer)

            ' Only the first entry with this ID is updated in place, and the loop exits after it.
            If _paramRanges.Where(Function(parm) parm.DeviceDataID = deviceID).Select(Function(parm) parm).Any() Then
                For Each parm As IRTM.ParameterDeviceData In _paramRanges
                    If parm.DeviceDataID = deviceID Then
                        parm.YMax = graph.GetYMax()
                        parm.YMin = graph.GetYMin()
                        Exit For
                    End If
                Next
            Else
                ' A new entry takes its ParamName from the text of the combo box's selected item.
                _paramRanges.Add(New IRTM.ParameterDeviceData() With {.DeviceDataID = deviceID, .ParamName = CType(graph.uiParameter, ComboBox).SelectedItem.ToString, .YMin = graph.GetYMin(), .YMax = graph.GetYMax()})
            End If
        End If

    End Sub


End Class
