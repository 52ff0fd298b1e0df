' Relabels the five meter controls that belong to one analog output with a single programmable
' label. The base controller decides when SetProgrammableLabel is called and with which output
' name.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterAnalogOutputsController
    Inherits BaseMeterAnalogOutputsController

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub SetProgrammableLabel(ByVal outputName As String, _
                                                 ByVal label As String)
        ' Each control key is a prefix plus the output name, so output "1" gives Analog1,
        ' AnalogRaw1 and the three OutOfRange keys. All five keys must exist in
        ' AutoGenView.ControlTable with the cast types.
        CType(AutoGenView.ControlTable.Item(String.Format("Analog{0}", outputName)), BaslerMeterValue).Description = label
        CType(AutoGenView.ControlTable.Item(String.Format("AnalogRaw{0}", outputName)), BaslerMeterValue).Description = label
        CType(AutoGenView.ControlTable.Item(String.Format("OutOfRangeStatus{0}", outputName)), BaslerLEDAndLabel).Description = label
        CType(AutoGenView.ControlTable.Item(String.Format("OutOfRangePreAlarm{0}", outputName)), BaslerLEDAndLabel).Description = label
        CType(AutoGenView.ControlTable.Item(String.Format("OutOfRangeAlarm{0}", outputName)), BaslerLEDAndLabel).Description = label
    End Sub

End Class
