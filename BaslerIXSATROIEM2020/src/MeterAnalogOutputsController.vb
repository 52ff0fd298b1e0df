' Drives the analog output status screen. Every control is disabled unless the AEM is enabled in
' the connected settings, and each controls update relabels the outputs from
' _aem.RemoteAnalogOutputLabels. Each label goes into the descriptions of five generated controls
' per output, which are found by name in AutoGenView.ControlTable. Initialize must run first
' because it sets _aem, which the other members read.
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Controller class for Analog Status screen
''' </summary>
Public Class MeterAnalogOutputsController
    Inherits AppMeterController

#Region "Instance Data"

    Private _aem As ScreenLibrary.IAEM
#End Region
#Region "Methods Overridden"
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' _aem is assigned before the base Initialize runs; the cast throws InvalidCastException
        ' if the app does not implement IAEM.
        _aem = DirectCast(app, ScreenLibrary.IAEM)
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub
    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)

        If _aem.AemEnabled(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Connected) Then
            MyBase.SetCtlEnabledState_Handler(ctl)
        Else
            ctl.Enabled = False
        End If
    End Sub

    Protected Sub SetProgrammableLabels(ByVal labels As String())


        ' Label i goes to output i+1, so a four-label array updates Output1 through Output4, and
        ' each of those outputs needs its controls in the table.
        For i As Integer = 0 To labels.Length - 1

            SetProgrammableLabel(String.Format("Output{0}", 1 + i), labels(i))
        Next

    End Sub

    Private Sub SetProgrammableLabel(ByVal outputName As String, ByVal label As String)

        Dim val As CustomControls.BaslerMeterValue

        ' For outputName "Output2" the keys are AnalogOutput2, AnalogRawOutput2,
        ' OutOfRangeStatusOutput2, OutOfRangePreAlarmOutput2 and OutOfRangeAlarmOutput2.
        val = DirectCast(AutoGenView.ControlTable(String.Format("Analog{0}", outputName)), CustomControls.BaslerMeterValue)
        val.Description = label

        val = DirectCast(AutoGenView.ControlTable(String.Format("AnalogRaw{0}", outputName)), CustomControls.BaslerMeterValue)
        val.Description = label


        Dim led As CustomControls.BaslerLEDAndLabel
        led = DirectCast(AutoGenView.ControlTable(String.Format("OutOfRangeStatus{0}", outputName)), CustomControls.BaslerLEDAndLabel)
        led.Description = label

        led = DirectCast(AutoGenView.ControlTable(String.Format("OutOfRangePreAlarm{0}", outputName)), CustomControls.BaslerLEDAndLabel)
        led.Description = label

        led = DirectCast(AutoGenView.ControlTable(String.Format("OutOfRangeAlarm{0}", outputName)), CustomControls.BaslerLEDAndLabel)
        led.Description = label

    End Sub

    Private Sub MeterAnalogOutputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated

        SetProgrammableLabels(_aem.RemoteAnalogOutputLabels)

    End Sub
#End Region
End Class
