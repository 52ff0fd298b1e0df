' Relabels three readouts on the per-unit generator screen before every full control update,
' choosing the texts from the operating mode setting.
Imports Basler.IXSATRO.MainLibrary

Public Class MeterGeneratorPUController
	Inherits BaseMeterController

#Region "Methods"

	''' <summary>
	''' Sets the labels to "Motor" or "Generator" depending on what
	''' the current operating mode is.
	''' </summary>
	''' <remarks></remarks>
	Private Sub MeterGeneratorPUController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls
		' The value is converted to a string first: "0" gives generator labels, "1" gives motor
		' labels, and any other value leaves the labels as they were. The control keys keep their
		' generator names either way.
		Select Case CStr(App.GetRTSettingValue("SystemConfig.OperatingMode"))
			Case "0"
				AutoGenView.ControlTable.Item("Generator Voltage").Text = MLString.ml_string(145, "Generator Voltage")
				AutoGenView.ControlTable.Item("Generator Line Current").Text = MLString.ml_string(7336, "Generator Line Current")
				AutoGenView.ControlTable.Item("Generator Frequency").Text = MLString.ml_string(7337, "Generator Frequency")

			Case "1"
				AutoGenView.ControlTable.Item("Generator Voltage").Text = MLString.ml_string(8704, "Motor Voltage")
                AutoGenView.ControlTable.Item("Generator Line Current").Text = MLString.ml_string(8705, "Motor Current")
                AutoGenView.ControlTable.Item("Generator Frequency").Text = MLString.ml_string(8706, "Motor Frequency")
        End Select
    End Sub

#End Region

End Class
