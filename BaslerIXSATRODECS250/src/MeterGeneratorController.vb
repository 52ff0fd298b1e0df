' Relabels three generator meter readouts before every full control update, choosing the texts
' from the operating mode setting.
Imports Basler.IXSATRO.MainLibrary

Public Class MeterGeneratorController
	Inherits BaseMeterController

#Region "Methods"

	''' <summary>
	''' Sets the labels to "Motor" or "Generator" depending on what
	''' the current operating mode is.
	''' </summary>
	''' <remarks></remarks>
	Private Sub MeterGeneratorController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls
		' The setting is compared as a string: "0" sets the generator labels, "1" sets the motor
		' labels, and any other value leaves the current labels unchanged. The controls are found
		' by their generator names in both cases.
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
