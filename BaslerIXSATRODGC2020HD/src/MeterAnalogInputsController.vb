Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Meter screen for analog inputs 1 to 4. It binds the status, alarm and pre-alarm LEDs to
''' binary points, sets the input labels and disables the resistive inputs.
''' </summary>
Public Class MeterAnalogInputsController
	Inherits AppMeterController

	Private Sub MeterAnalogInputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
		Try
			' Control names and binary point names must share the input number. For example, i
			' = 2 binds "Input2StatusThreshold1" to "AI2PROTECTION_THRESH1_TRIP".
			For i As Int32 = 1 To 4
				SetLEDBitNumber("Input" & i.ToString() & "StatusOutOfRange", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "INPUTCONFIG_ANALOG_INPUT_OUT_OF_RANGE"))
				SetLEDBitNumber("Input" & i.ToString() & "StatusThreshold1", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "PROTECTION_THRESH1_TRIP"))
				SetLEDBitNumber("Input" & i.ToString() & "StatusThreshold2", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "PROTECTION_THRESH2_TRIP"))
				SetLEDBitNumber("Input" & i.ToString() & "StatusThreshold3", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "PROTECTION_THRESH3_TRIP"))
				SetLEDBitNumber("Input" & i.ToString() & "StatusThreshold4", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "PROTECTION_THRESH4_TRIP"))
				SetLEDBitNumber("Input" & i.ToString() & "AlarmOutOfRange", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "INPUTCONFIG_ANALOG_INPUT_OUT_OF_RANGE_ALARM"))
				SetLEDBitNumber("Input" & i.ToString() & "AlarmThreshold1", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "PROTECTION_THRESH1_ALARM"))
				SetLEDBitNumber("Input" & i.ToString() & "AlarmThreshold2", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "PROTECTION_THRESH2_ALARM"))
				SetLEDBitNumber("Input" & i.ToString() & "AlarmThreshold3", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "PROTECTION_THRESH3_ALARM"))
				SetLEDBitNumber("Input" & i.ToString() & "AlarmThreshold4", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "PROTECTION_THRESH4_ALARM"))
				SetLEDBitNumber("Input" & i.ToString() & "PreAlarmOutOfRange", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "INPUTCONFIG_ANALOG_INPUT_OUT_OF_RANGE_PREALARM"))
				SetLEDBitNumber("Input" & i.ToString() & "PreAlarmThreshold1", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "PROTECTION_THRESH1_PREALARM"))
				SetLEDBitNumber("Input" & i.ToString() & "PreAlarmThreshold2", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "PROTECTION_THRESH2_PREALARM"))
				SetLEDBitNumber("Input" & i.ToString() & "PreAlarmThreshold3", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "PROTECTION_THRESH3_PREALARM"))
				SetLEDBitNumber("Input" & i.ToString() & "PreAlarmThreshold4", App.Dac.BinaryPoints.GetBPI("AI" & i.ToString() & "PROTECTION_THRESH4_PREALARM"))
				'set active color to red on alarm LEDs
				SetActiveColorToRed("Input" & i.ToString() & "AlarmOutOfRange")
				' Only the alarm and pre-alarm LEDs are set to red when active; the status
				' LEDs keep their default color.
				SetActiveColorToRed("Input" & i.ToString() & "AlarmThreshold1")
				SetActiveColorToRed("Input" & i.ToString() & "AlarmThreshold2")
				SetActiveColorToRed("Input" & i.ToString() & "AlarmThreshold3")
				SetActiveColorToRed("Input" & i.ToString() & "AlarmThreshold4")
				'Prealarms do show in red as pointed-out BUG 849. Quote from BUG: Initialize led color for preAlarms to red since operators expect to see red instead of the default green
				SetActiveColorToRed("Input" & i.ToString() & "PreAlarmOutOfRange")
				SetActiveColorToRed("Input" & i.ToString() & "PreAlarmThreshold1")
				SetActiveColorToRed("Input" & i.ToString() & "PreAlarmThreshold2")
				SetActiveColorToRed("Input" & i.ToString() & "PreAlarmThreshold3")
				SetActiveColorToRed("Input" & i.ToString() & "PreAlarmThreshold4")
			Next

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub MeterAnalogInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
		' The labels are read from the Revisions collection on every control update, so label
		' changes appear without reopening the screen.
		SetProgrammableLabels(Plugin.AnalogInputLabels(SettingsCollection.SettingCollectionTypeEnum.Revisions))
	End Sub

	''' <summary>
	''' Disable all controls in the resistive input columns
	''' </summary>
	''' <param name="ctl">The control being checked</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
		' The Input3 and Input4 controls are disabled only when the sender type in the
		' Settings collection is Resistive. In every other case the base class decides the
		' control state.
		If ctl.Name.StartsWith("Input3") OrElse ctl.Name.StartsWith("Input4") Then
			If Plugin.SenderType(SettingsCollection.SettingCollectionTypeEnum.Settings) = IDGC2020HD.Senders.Resistive Then
				Return BaseMeterController.ControlStateEnum.Disabled
			End If
		End If
		Return MyBase.GetControlState(ctl)
	End Function


	''' <summary>
	''' Adds this assembly's control key entries to the dictionary of ControlKeys
	''' </summary>
	''' <param name="keys">The dictionary to add keys/priority, to</param>
	''' <remarks>Register keys in both this override and RegisterBPs()
	''' Holding all keys used in this tab within your dictionary ControlKeys is NOT enought -> 
	''' you also need to register the exact binary points in RegisterBPs()</remarks>
	Public Overrides Sub RegisterAdditionalKeys(ByVal keys As MainLibrary.RegisteredMeteringController.MeterKeys)
		'the 'full scale' input added for DCC Issue 011
		keys.Add("1909000", MainLibrary.RegisteredMeteringController.MeteringPriority.High)
		keys.Add("1909300", MainLibrary.RegisteredMeteringController.MeteringPriority.High)
		keys.Add("1909600", MainLibrary.RegisteredMeteringController.MeteringPriority.High)
		keys.Add("1909900", MainLibrary.RegisteredMeteringController.MeteringPriority.High)
		' Labels are registered at Low priority, unlike the four keys above, which are
		' registered at High priority.
		Array.ForEach(AppCommonKeys.AnalogInputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))

		MyBase.RegisterAdditionalKeys(keys)
	End Sub

	Private Sub SetProgrammableLabels(ByVal labels() As String)
		' Labels map by position: labels(0) goes to Input1, labels(1) to Input2, and so on. An
		' array longer than the set of InputN controls asks for a name that is not in the
		' control table.
		For i As Int32 = 0 To labels.Length - 1
			SetProgrammableLabel("Input" & (1 + i).ToString(), labels(i))
		Next i
	End Sub

	Private Sub SetProgrammableLabel(ByVal inputName As String, ByVal label As String)
		AutoGenView.ControlTable(inputName).Text = label
	End Sub

End Class
