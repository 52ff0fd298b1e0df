' Sets up the alarms metering screen. It registers one extra binary point and the low-priority
' label and alarm keys the screen reads, and the number of keys depends on the device revision
' value. When the controls update, the soft-alarm reason field holds a binary point index. That
' index is looked up and replaced with a description through GetDescFromSettingNameRef, so any
' description wrapped in "<<32" or "<<81" markers gets its text from _32Controller or
' _81Controller.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterAlarmsController
	Inherits AppMeterController

#Region " Registering points/keys "
	''' <summary>
	''' We have two AEMs for DCC V11+ to support 32 alarms configuration
	'''  so register Additional BP for 32 alarams
	''' </summary>
	''' <param name="binaryPoints">Additional points list to add to</param>
	''' <remarks></remarks>
	Public Overrides Sub RegisterAdditionalBinaryPoints(ByVal binaryPoints As System.Collections.Generic.IList(Of Integer))
		'Additional BP for 32 alarams
		binaryPoints.Add(32)

		' Point 32 is added before the base runs, so it comes ahead in the list of anything the
		' base appends.
		MyBase.RegisterAdditionalBinaryPoints(binaryPoints)
	End Sub

	''' <summary>
	''' Adds this assembly's control key entries to the dictionary of ControlKeys
	''' </summary>
	''' <param name="keys">The dictionary to add keys/priority, to</param>
	''' <remarks>Register keys in both this override and RegisterBPs()
	''' Holding all keys used in this tab within your dictionary ControlKeys is NOT enought -> 
	''' you also need to register the exact binary points in RegisterBPs()</remarks>
	Public Overrides Sub RegisterAdditionalKeys(ByVal keys As MainLibrary.RegisteredMeteringController.MeterKeys)
		' Every key in this method is registered at Low priority; only the set of keys varies with
		' the revision value read below.
		Array.ForEach(AppCommonKeys.ProgrammableAlarmLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.ConfigurableElementLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		'Alarms configuration
		Dim configProtectionCount As Integer = 8
		'DCC V11+ to support 32 Alarms configuration
		If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Revisions).CCValue > 2 Then
			' A revision value above 2 registers 32 protection labels (indices 0 to 31); otherwise
			' 8 (indices 0 to 7). ConfigProtectionLabels must hold at least that many entries, or
			' the loop below fails on the index.
			configProtectionCount = 32
		End If
		' Only the first configProtectionCount labels are taken, so with 8 the labels at 8 and
		' above are never registered.
		For i As Integer = 0 To configProtectionCount - 1
			keys.Add(AppCommonKeys.ConfigProtectionLabels(i), MainLibrary.RegisteredMeteringController.MeteringPriority.Low)
		Next
		Array.ForEach(AppCommonKeys.AnalogInputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.InputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.OutputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.AEM1InputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.AEM2InputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.AEM3InputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.AEM4InputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.AEM1RTDLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.AEM2RTDLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.AEM3RTDLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.AEM4RTDLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.AEM1ThermoLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.AEM2ThermoLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.AEM3ThermoLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.AEM4ThermoLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.CEM1InputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.CEM2InputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.CEM3InputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.CEM4InputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.CEM1OutputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.CEM2OutputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.CEM3OutputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		Array.ForEach(AppCommonKeys.CEM4OutputLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		' VRM RTD labels are registered only for a revision value of 6 or more.
		If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Revisions).CCValue > 5 Then 'Has VRM support
			Array.ForEach(AppCommonKeys.Vrm1RTDLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		End If
		' The list starts empty, and both controllers append their alarm counter keys to it. Every
		' key collected is then registered at Low priority in one pass.
		Dim counters As New List(Of String)
		_32Controller.RegisterKeysForAlarms(App, counters)
		_81Controller.RegisterKeysForAlarms(App, counters)
		counters.ForEach(New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		'Add DTC reason
		If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Revisions).CCValue >= 7 Then
			' This check uses >= unlike the strict > checks above, so a revision value of exactly
			' 7 already adds the DTC labels.
			Array.ForEach(AppCommonKeys.ConfigDTCLabels, New Action(Of String)(Sub(key) keys.Add(key, MainLibrary.RegisteredMeteringController.MeteringPriority.Low)))
		End If

		' The base runs after all keys above are in place, so it sees the full dictionary.
		MyBase.RegisterAdditionalKeys(keys)
	End Sub
#End Region


	''' <summary>
	''' Gets the description from the setting name reference
	''' </summary>
	''' <param name="settingNameRef">setting name reference</param>
	''' <returns>resutl</returns>
	''' <remarks></remarks>
	Protected Overrides Function GetDescFromSettingNameRef(settingNameRef As String) As String
		' Only references wrapped in both "<<" and ">>" are checked for a prefix. For example,
		' "<<32...>>" goes to the 32 controller, while "<<50...>>" or an unwrapped name falls
		' through to the base. A Nothing reference throws on StartsWith.
		If ((settingNameRef.StartsWith("<<") AndAlso settingNameRef.EndsWith(">>"))) Then
			If (settingNameRef.StartsWith("<<32")) Then
				Return _32Controller.Get32AlarmText(App, settingNameRef)
			ElseIf (settingNameRef.StartsWith("<<81")) Then
				Return _81Controller.Get81AlarmText(App, settingNameRef)
			End If
		End If
		Return (MyBase.GetDescFromSettingNameRef(settingNameRef))
	End Function

	''' <summary>
	''' Runs on every controls update, so the reason field is rewritten each time fresh values
	''' arrive.
	''' </summary>
	Private Sub MeterAlarmsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
		Dim bvLastSoftAlarm As CustomControls.BaslerMeterValue = CType(View.ControlTable("uiSoftAlarmReason"), CustomControls.BaslerMeterValue)
		If (bvLastSoftAlarm IsNot Nothing) Then
			' The meter value holds a binary point index rather than text, and 0 means no soft
			' alarm is recorded.
			Dim BPIndex As Integer = CInt(bvLastSoftAlarm.Value)
			If (BPIndex = 0) Then
				' Shows the localized "NA" text instead of the zero index.
				bvLastSoftAlarm.Value = MLString.ml_string(2062, "NA")
			Else
				Dim bpi As BinaryPointCollection.BPIItem = Nothing
				' If the index is not a known binary point, the field is left holding the raw
				' number.
				If (App.Dac.BinaryPoints.TryGetValue(BPIndex, bpi)) Then
					' Goes through this class's own override, so point descriptions with the
					' "<<32" or "<<81" markers are resolved to their alarm text.
					bvLastSoftAlarm.Value = GetDescFromSettingNameRef(bpi.Description)
				End If
			End If
		End If
	End Sub
End Class
