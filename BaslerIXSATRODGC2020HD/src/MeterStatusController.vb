Imports Basler.IXSATRO
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Pof

Public Class MeterStatusController
	Inherits AppMeterController

	''' <summary>
	''' Online path: the private overload is asked first with device settings. The base class
	''' decides only when it answers Unknown, which happens for an unlisted name or for a rule that
	''' let the control through. Example: a control named "Vrm" with CCValue 7, no tie breaker and
	''' VRM1 enabled reaches Exit Select, yields Unknown here, and MyBase.GetControlState gives the
	''' final state.
	''' </summary>
	Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
		Dim controlStateEnum As BaseMeterController.ControlStateEnum = GetControlState(ctl, DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceCollectionType)

		If controlStateEnum = BaseMeterController.ControlStateEnum.Unknown Then
			controlStateEnum = MyBase.GetControlState(ctl)
		End If

		Return controlStateEnum
	End Function

	''' <summary>
	''' Offline counterpart of the override above: the same name rules run with FileCollectionType
	''' passed as dataType, so a loaded settings file hides or disables the same groups a connected
	''' device with those settings would.
	''' </summary>
	Protected Overrides Function GetOfflineControlState(ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
		Dim controlStateEnum As BaseMeterController.ControlStateEnum = GetControlState(ctl, DataLibrary.SettingsCollection.SettingCollectionTypeEnum.FileCollectionType)

		If controlStateEnum = BaseMeterController.ControlStateEnum.Unknown Then
			controlStateEnum = MyBase.GetOfflineControlState(ctl)
		End If

		Return controlStateEnum
	End Function

	''' <summary>
	''' Flips a two-state setting for a toggle button: the current value is read from the device and
	''' its opposite is returned as text. Only "0" and "1" are toggled. Any other value, such as "2"
	''' or an empty string, sets cancel and returns String.Empty.
	''' </summary>
	Protected Overrides Function GetToggleButtonValue(ctlName As String, ByRef cancel As Boolean) As String
		Dim newVal As String = String.Empty
		Dim curVal As String

		' The value is compared as exact text in the Select below, so a value with extra
		' characters, such as " 1", falls into Case Else and cancels.
		curVal = MyBase.GetSettingValueFromDevice(ctlName, True)
		' cancel is ByRef, so it is reset here explicitly; otherwise a True left in the caller's
		' variable would survive a successful toggle.
		cancel = False

		Select Case curVal
			Case "0"
				newVal = "1"
			Case "1"
				newVal = "0"
			Case Else
				cancel = True
		End Select

		Return newVal
	End Function

	''' <summary>
	''' Printing follows configuration rather than the on-screen state. For names with a known
	''' prefix, the base answer is replaced by a tie-breaker test read from device settings. Names
	''' with no matching prefix keep the base answer. The result is logged verbosely before being
	''' returned.
	''' </summary>
	Public Overrides Function IsControlPrintable(ctl As System.Windows.Forms.Control) As Boolean
		Dim printable As Boolean

		printable = MyBase.IsControlPrintable(ctl)

		' Prefixes are matched with StartsWith, so a whole family such as "StatEngineRunning"
		' follows its group. The "Stat" and "TieBrkStat" families are complementary: exactly one
		' of them prints, depending on whether tie breaker 1 is configured.
		If ctl.Name.StartsWith("Stat") Then
			printable = Not Plugin.TieBreakerConfigured(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceCollectionType)
		ElseIf ctl.Name.StartsWith("TieBrkStat") Then
			printable = Plugin.TieBreakerConfigured(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceCollectionType)
		ElseIf ctl.Name.StartsWith("BkrStatGroup") OrElse ctl.Name.StartsWith("BkrStatMains") Then
				' Or, unlike OrElse, evaluates both plugin queries. Group and mains breaker status
				' print only when neither tie breaker is configured. Example: tie breaker 1 False
				' and tie breaker 2 True gives Not (False Or True) = False, so nothing prints.
				printable = Not (Plugin.TieBreakerConfigured(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceCollectionType) Or Plugin.TieBreaker2Configured(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceCollectionType))
		ElseIf ctl.Name.StartsWith("BkrStatTie2") Then
			' This branch must stay ahead of the "BkrStatTie" test: every "BkrStatTie2..." name
			' also starts with "BkrStatTie" and would otherwise take tie breaker 1's answer.
			printable = Plugin.TieBreaker2Configured(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceCollectionType)
		ElseIf ctl.Name.StartsWith("BkrStatTie") Then
			printable = Plugin.TieBreakerConfigured(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceCollectionType)
		ElseIf ctl.Name.StartsWith("Vrm") Then
			' VRM status prints only without tie breaker 1, the same condition under which the
			' private GetControlState keeps the "Vrm" group present.
			printable = Not Plugin.TieBreakerConfigured(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceCollectionType)
		End If

		'	report the control name and printable state
		Log.VerboseFormat("{0}:  visible = {1}", ctl.Name, printable)
		Return printable

	End Function

	''' <summary>
	''' Adds setting keys for this view, all at Normal priority; the base implementation runs last
	''' with the same collection.
	''' </summary>
	Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)
		Dim item As ScreenObjectCollection.ScreenObjectItem

		' Screen objects are looked up by view name and view suffix. Their keys are added only
		' when the object exists and has a valid setting item, so a view lacking the object simply
		' skips it.
		item = App.GetScreenObject(View.Name, "StatMainsFailXferStatus", View.ViewNameSuffix)
		If item IsNot Nothing AndAlso item.HasValidSettingItem = True Then
			keys.Add(item.SettingKey, RegisteredMeteringController.MeteringPriority.Normal)
		End If

		'	add BKR_CTRL_MODE for the MDL_XFER_IN_PROG status item
		keys.Add("600870309", RegisteredMeteringController.MeteringPriority.Normal)

		' Same guarded lookup as above, for the active settings group object.
		item = App.GetScreenObject(View.Name, "ActiveSettingsGroup", View.ViewNameSuffix)
		If item IsNot Nothing AndAlso item.HasValidSettingItem = True Then
			keys.Add(item.SettingKey, RegisteredMeteringController.MeteringPriority.Normal)
		End If

		'	add in operating mode status tell
		keys.Add("1900900", RegisteredMeteringController.MeteringPriority.Normal)

		'	add in bus sensing status tell
		keys.Add("1901100", RegisteredMeteringController.MeteringPriority.Normal)
		keys.Add("1901000", RegisteredMeteringController.MeteringPriority.Normal)
		keys.Add("1901300", RegisteredMeteringController.MeteringPriority.Normal)
		keys.Add("1901400", RegisteredMeteringController.MeteringPriority.Normal)
		keys.Add("1901600", RegisteredMeteringController.MeteringPriority.Normal)
		keys.Add("1901500", RegisteredMeteringController.MeteringPriority.Normal)
		keys.Add("1901700", RegisteredMeteringController.MeteringPriority.Normal)

		'	add supply premium status
		keys.Add("600940000", RegisteredMeteringController.MeteringPriority.Normal)

		keys.Add("600870309", RegisteredMeteringController.MeteringPriority.Normal)

		'	add gen, bus1, bus2, mains and tie3 phaseAB failure tells
		keys.Add("600740000", RegisteredMeteringController.MeteringPriority.Normal)
		keys.Add("601740000", RegisteredMeteringController.MeteringPriority.Normal)
		keys.Add("602740000", RegisteredMeteringController.MeteringPriority.Normal)
		keys.Add("603740000", RegisteredMeteringController.MeteringPriority.Normal)

		'	add gen, mains, bus 1 and bus 2 settings group status points
		keys.Add("600680000", RegisteredMeteringController.MeteringPriority.Normal)
		keys.Add("601680000", RegisteredMeteringController.MeteringPriority.Normal)
		keys.Add("602680000", RegisteredMeteringController.MeteringPriority.Normal)
		keys.Add("603680000", RegisteredMeteringController.MeteringPriority.Normal)

		' This key is registered only when the device's CCValue is above 5, i.e. 6 or more. That
		' is the same cut-off below which GetControlState hides the VRM1 LED and the Vrm group.
		' Example: CCValue 5 skips the key and CCValue 6 adds it.
		If App.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceCollectionType).CCValue > 5 Then
			keys.Add("604740000", RegisteredMeteringController.MeteringPriority.Normal)
		End If

		' The base call comes after every key added above, so the base's registrations follow
		' these in the collection.
		MyBase.RegisterAdditionalKeys(keys)

	End Sub

	''' <summary>
	''' Handles the base's AutoGenControlsAdded event. Every call here addresses a control by its
	''' name string, so the names must match the generated controls. Each binary point is resolved
	''' by name through App.Dac.BinaryPoints.GetBPI.
	''' </summary>
	Private Sub MeterStatusController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

		'	register a rule to position controls based on breaker configuration
		AddRule("Stat", AddressOf CheckBreakerConfig)

		' Each LED receives whatever index GetBPI returns for the named point, and one index may
		' drive several LEDs, as the TieBrkStat block below shows.
		SetLEDBitNumber("IOStatAEM1Connected", App.Dac.BinaryPoints.GetBPI("AEM1_AEM_CONNECTED"))
		SetLEDBitNumber("IOStatAEM2Connected", App.Dac.BinaryPoints.GetBPI("AEM2_AEM_CONNECTED"))
		SetLEDBitNumber("IOStatAEM3Connected", App.Dac.BinaryPoints.GetBPI("AEM3_AEM_CONNECTED"))
		SetLEDBitNumber("IOStatAEM4Connected", App.Dac.BinaryPoints.GetBPI("AEM4_AEM_CONNECTED"))
		SetLEDBitNumber("IOStatCEM1Connected", App.Dac.BinaryPoints.GetBPI("CEM1_CEM_CONNECTED"))
		SetLEDBitNumber("IOStatCEM2Connected", App.Dac.BinaryPoints.GetBPI("CEM2_CEM_CONNECTED"))
		SetLEDBitNumber("IOStatCEM3Connected", App.Dac.BinaryPoints.GetBPI("CEM3_CEM_CONNECTED"))
		SetLEDBitNumber("IOStatCEM4Connected", App.Dac.BinaryPoints.GetBPI("CEM4_CEM_CONNECTED"))
		SetLEDBitNumber("IOStatVRM1Connected", App.Dac.BinaryPoints.GetBPI("VRM1_VRM_CONNECTED"))
		SetLEDBitNumber("StatAlrmSilence", App.Dac.BinaryPoints.GetBPI("BUZZER_ALARM_SILENCE_ACTIVE"))
		SetLEDBitNumber("StatAltFreqOverride", App.Dac.BinaryPoints.GetBPI("SCALE_FACTOR_OVERRIDE_ALT_FREQ_OVERRIDE"))
		SetLEDBitNumber("StatAutoBrkrOperationInhibit", App.Dac.BinaryPoints.GetBPI("BREAKERLOCALREQUESTGENERATION_AUTO_BREAKER_OP_INHIBIT"))
		SetLEDBitNumber("StatAutoTransferSwitch", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_ATS_INPUT_GLBL"))
		SetLEDBitNumber("StatBatlOvride", App.Dac.BinaryPoints.GetBPI("BATTLEOVERRIDE_STATUS"))
		SetLEDBitNumber("StatBattChargerFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGERFAIL_STATUS"))
		SetLEDBitNumber("StatClosedTransitionOvride", App.Dac.BinaryPoints.GetBPI("BREAKERLOCALREQUESTGENERATION_CLOSED_TRANSITION_OVERRIDE_FROM_PLC"))
		SetLEDBitNumber("StatCoolDownReqLogic", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_COOLDOWN_REQUEST_FROM_LOGIC"))
		SetLEDBitNumber("StatCoolDownStopLogic", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_COOLDOWN_AND_STOP_REQUEST_FROM_LOGIC"))
		SetLEDBitNumber("StatCooldownTimer", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_COOLDOWN_TIMER_ACTIVE"))
		SetLEDBitNumber("StatEngineRunning", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_ENGINE_RUNNING"))
		SetLEDBitNumber("StatEpsSplyLoad", App.Dac.BinaryPoints.GetBPI("LOADDETECTION_SUPPLYINGLOAD"))
		SetLEDBitNumber("StatExternalStartDelay", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_EXTERNAL_START_DELAY"))
		SetLEDBitNumber("StatFuelLeakDetect", App.Dac.BinaryPoints.GetBPI("FUELLEAKDETECT_STATUS"))
		SetLEDBitNumber("StatGrndDeltaOvride", App.Dac.BinaryPoints.GetBPI("GROUNDEDDELTAOVERRIDE_STATUS"))
		SetLEDBitNumber("StatIdleRequest", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_IDLE_REQUEST_ACTIVE"))
		SetLEDBitNumber("StatLampTestActive", App.Dac.BinaryPoints.GetBPI("COMSCONTROLGROUP_LAMP_TEST_ACTIVE"))
		SetLEDBitNumber("StatLoadTakeOver", App.Dac.BinaryPoints.GetBPI("BIASCONTROL_TAKE_OVER_LOAD_ACTIVE"))
		SetLEDBitNumber("StatLoCoolLvl", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_LOWCOOLANTSTATUS_GLBL"))
		SetLEDBitNumber("StatLoLineOvride", App.Dac.BinaryPoints.GetBPI("SCALE_FACTOR_OVERRIDE_LOW_LINE_INPUT_GLBL"))
		SetLEDBitNumber("StatMainsFailTestActive", App.Dac.BinaryPoints.GetBPI("BREAKERLOCALREQUESTGENERATION_MAINS_FAIL_TEST_ACTIVE"))
		SetLEDBitNumber("StatMainsFailTransferInhibit", App.Dac.BinaryPoints.GetBPI("BREAKERLOCALREQUESTGENERATION_MAINS_FAIL_TRANSFER_INHIBIT_FROM_PLC"))
		SetLEDBitNumber("StatMaintMode", App.Dac.BinaryPoints.GetBPI("DEMANDSTARTSTOP_MAINTENANCEMODE"))
		SetLEDBitNumber("StatOffModeCoolDown", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_OFF_MODE_COOLDOWN"))
		SetLEDBitNumber("StatParallelToMains", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_PARALLELED_TO_MAINS"))
		SetLEDBitNumber("StatPfModeActive", App.Dac.BinaryPoints.GetBPI("BIASCONTROL_PF_MODE_ACTIVE"))
		SetLEDBitNumber("StatResetActive", App.Dac.BinaryPoints.GetBPI("COMSCONTROLGROUP_RESET_ACTIVE"))
		SetLEDBitNumber("StatRestartDelayActive", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_RESTART_DELAY_ACTIVE"))
		SetLEDBitNumber("StatSnglPhseAcOvride", App.Dac.BinaryPoints.GetBPI("SINGLE_PHASE_OVERRIDE_AC_SENSE_GLBL"))
		SetLEDBitNumber("StatSnglPhseOvride", App.Dac.BinaryPoints.GetBPI("SINGLE_PHASE_OVERRIDE_INPUT_GLBL"))
		SetLEDBitNumber("StatStartDelayBypass", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_START_DELAY_BYPASS"))
		SetLEDBitNumber("StatSyncActive", App.Dac.BinaryPoints.GetBPI("AUTOSYNCHRONIZER_ACTIVE"))
		SetLEDBitNumber("StatSyncBreakerOK", App.Dac.BinaryPoints.GetBPI("AUTOSYNCHRONIZER_BREAKER_CLOSE_OK"))
		SetLEDBitNumber("StatSyncFreqOK", App.Dac.BinaryPoints.GetBPI("AUTOSYNCHRONIZER_FREQ_OK"))
		SetLEDBitNumber("StatSyncPhaseOK", App.Dac.BinaryPoints.GetBPI("AUTOSYNCHRONIZER_PHASE_OK"))
		SetLEDBitNumber("StatSyncVoltOK", App.Dac.BinaryPoints.GetBPI("AUTOSYNCHRONIZER_VOLT_OK"))
		SetLEDBitNumber("StatVarModeActive", App.Dac.BinaryPoints.GetBPI("BIASCONTROL_VAR_MODE_ACTIVE"))
		SetLEDBitNumber("StatGSoftAlarm", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_GLOBAL_SOFTALARM"))
		SetLEDBitNumber("StatBkrControlGranted", App.Dac.BinaryPoints.GetBPI("BREAKERTABLEHANDLER_BREAKERCONTROLGRANTED"))

		' The TieBrkStat LEDs reuse the binary points of their Stat twins. GetControlState makes
		' only one of the two families present, so each bit drives whichever family is on screen.
		SetLEDBitNumber("TieBrkStatEpsSplyLoad", App.Dac.BinaryPoints.GetBPI("LOADDETECTION_SUPPLYINGLOAD"))
		SetLEDBitNumber("TieBrkStatLoLineOvride", App.Dac.BinaryPoints.GetBPI("SCALE_FACTOR_OVERRIDE_LOW_LINE_INPUT_GLBL"))
		SetLEDBitNumber("TieBrkStatGrndDeltaOvride", App.Dac.BinaryPoints.GetBPI("GROUNDEDDELTAOVERRIDE_STATUS"))
		SetLEDBitNumber("TieBrkStatSnglPhseAcOvride", App.Dac.BinaryPoints.GetBPI("SINGLE_PHASE_OVERRIDE_AC_SENSE_GLBL"))
		SetLEDBitNumber("TieBrkStatSnglPhseOvride", App.Dac.BinaryPoints.GetBPI("SINGLE_PHASE_OVERRIDE_INPUT_GLBL"))
		SetLEDBitNumber("TieBrkStatBattChargerFail", App.Dac.BinaryPoints.GetBPI("BATTERYCHARGERFAIL_STATUS"))
		SetLEDBitNumber("TieBrkStatAltFreqOverride", App.Dac.BinaryPoints.GetBPI("SCALE_FACTOR_OVERRIDE_ALT_FREQ_OVERRIDE"))
		SetLEDBitNumber("TieBrkStatLampTestActive", App.Dac.BinaryPoints.GetBPI("COMSCONTROLGROUP_LAMP_TEST_ACTIVE"))
		SetLEDBitNumber("TieBrkStatLoadTakeOver", App.Dac.BinaryPoints.GetBPI("BIASCONTROL_TAKE_OVER_LOAD_ACTIVE"))
		SetLEDBitNumber("TieBrkStatMainsFailTestActive", App.Dac.BinaryPoints.GetBPI("BREAKERLOCALREQUESTGENERATION_MAINS_FAIL_TEST_ACTIVE"))
		SetLEDBitNumber("TieBrkStatParallelToMains", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_PARALLELED_TO_MAINS"))
		SetLEDBitNumber("TieBrkStatSyncActive", App.Dac.BinaryPoints.GetBPI("AUTOSYNCHRONIZER_ACTIVE"))
		SetLEDBitNumber("TieBrkStatSyncBreakerOK", App.Dac.BinaryPoints.GetBPI("AUTOSYNCHRONIZER_BREAKER_CLOSE_OK"))
		SetLEDBitNumber("TieBrkStatSyncFreqOK", App.Dac.BinaryPoints.GetBPI("AUTOSYNCHRONIZER_FREQ_OK"))
		SetLEDBitNumber("TieBrkStatSyncPhaseOK", App.Dac.BinaryPoints.GetBPI("AUTOSYNCHRONIZER_PHASE_OK"))
		SetLEDBitNumber("TieBrkStatSyncVoltOK", App.Dac.BinaryPoints.GetBPI("AUTOSYNCHRONIZER_VOLT_OK"))
		SetLEDBitNumber("TieBrkStatMainsFailTransferInhibit", App.Dac.BinaryPoints.GetBPI("BREAKERLOCALREQUESTGENERATION_MAINS_FAIL_TRANSFER_INHIBIT_FROM_PLC"))
		SetLEDBitNumber("TieBrkStatAutoBrkrOperationInhibit", App.Dac.BinaryPoints.GetBPI("BREAKERLOCALREQUESTGENERATION_AUTO_BREAKER_OP_INHIBIT"))
		SetLEDBitNumber("TieBrkStatClosedTransitionOvride", App.Dac.BinaryPoints.GetBPI("BREAKERLOCALREQUESTGENERATION_CLOSED_TRANSITION_OVERRIDE_FROM_PLC"))
		SetLEDBitNumber("TieBrkStatBkrControlGranted", App.Dac.BinaryPoints.GetBPI("BREAKERTABLEHANDLER_BREAKERCONTROLGRANTED"))

		' Every breaker block follows one pattern: closed, OK to close, open setpoint reached,
		' fail to close and fail to open. Only the two failure LEDs of each block are switched to
		' red.
		SetLEDBitNumber("BkrStatGenClosed", App.Dac.BinaryPoints.GetBPI("GENBREAKER_BREAKER_STATUS"))
		SetLEDBitNumber("BkrStatGenOKtoClose", App.Dac.BinaryPoints.GetBPI("GENBREAKER_OK_TO_CLOSE"))
		SetLEDBitNumber("BkrStatGenOKtoOpen", App.Dac.BinaryPoints.GetBPI("GENBREAKER_OPEN_SETPOINT_REACHED"))
		SetLEDBitNumber("BkrStatGenFailtoClose", App.Dac.BinaryPoints.GetBPI("GENBREAKER_FAIL_TO_CLOSE_STATUS"))
		SetLEDBitNumber("BkrStatGenFailtoOpen", App.Dac.BinaryPoints.GetBPI("GENBREAKER_FAIL_TO_OPEN_STATUS"))
		SetActiveColorToRed("BkrStatGenFailtoClose")
		SetActiveColorToRed("BkrStatGenFailtoOpen")

		SetLEDBitNumber("BkrStatGroupClosed", App.Dac.BinaryPoints.GetBPI("GROUPBREAKER_BREAKER_STATUS"))
		SetLEDBitNumber("BkrStatGroupOKtoClose", App.Dac.BinaryPoints.GetBPI("GROUPBREAKER_OK_TO_CLOSE"))
		SetLEDBitNumber("BkrStatGroupOKtoOpen", App.Dac.BinaryPoints.GetBPI("GROUPBREAKER_OPEN_SETPOINT_REACHED"))
		SetLEDBitNumber("BkrStatGroupFailtoClose", App.Dac.BinaryPoints.GetBPI("GROUPBREAKER_FAIL_TO_CLOSE_STATUS"))
		SetLEDBitNumber("BkrStatGroupFailtoOpen", App.Dac.BinaryPoints.GetBPI("GROUPBREAKER_FAIL_TO_OPEN_STATUS"))
		SetActiveColorToRed("BkrStatGroupFailtoClose")
		SetActiveColorToRed("BkrStatGroupFailtoOpen")

		SetLEDBitNumber("BkrStatMainsClosed", App.Dac.BinaryPoints.GetBPI("MAINSBREAKER_BREAKER_STATUS"))
		SetLEDBitNumber("BkrStatMainsOKtoClose", App.Dac.BinaryPoints.GetBPI("MAINSBREAKER_OK_TO_CLOSE"))
		SetLEDBitNumber("BkrStatMainsOKtoOpen", App.Dac.BinaryPoints.GetBPI("MAINSBREAKER_OPEN_SETPOINT_REACHED"))
		SetLEDBitNumber("BkrStatMainsFailtoClose", App.Dac.BinaryPoints.GetBPI("MAINSBREAKER_FAIL_TO_CLOSE_STATUS"))
		SetLEDBitNumber("BkrStatMainsFailtoOpen", App.Dac.BinaryPoints.GetBPI("MAINSBREAKER_FAIL_TO_OPEN_STATUS"))
		SetActiveColorToRed("BkrStatMainsFailtoClose")
		SetActiveColorToRed("BkrStatMainsFailtoOpen")

		SetLEDBitNumber("BkrStatTieClosed", App.Dac.BinaryPoints.GetBPI("TIEBREAKER_BREAKER_STATUS"))
		SetLEDBitNumber("BkrStatTieOKtoClose", App.Dac.BinaryPoints.GetBPI("TIEBREAKER_OK_TO_CLOSE"))
		SetLEDBitNumber("BkrStatTieOKtoOpen", App.Dac.BinaryPoints.GetBPI("TIEBREAKER_OPEN_SETPOINT_REACHED"))
		SetLEDBitNumber("BkrStatTieFailtoClose", App.Dac.BinaryPoints.GetBPI("TIEBREAKER_FAIL_TO_CLOSE_STATUS"))
		SetLEDBitNumber("BkrStatTieFailtoOpen", App.Dac.BinaryPoints.GetBPI("TIEBREAKER_FAIL_TO_OPEN_STATUS"))
		SetActiveColorToRed("BkrStatTieFailtoClose")
		SetActiveColorToRed("BkrStatTieFailtoOpen")

		SetLEDBitNumber("BkrStatTie2Closed", App.Dac.BinaryPoints.GetBPI("TIEBREAKER2_BREAKER_STATUS"))
		SetLEDBitNumber("BkrStatTie2OKtoClose", App.Dac.BinaryPoints.GetBPI("TIEBREAKER2_OK_TO_CLOSE"))
		SetLEDBitNumber("BkrStatTie2OKtoOpen", App.Dac.BinaryPoints.GetBPI("TIEBREAKER2_OPEN_SETPOINT_REACHED"))
		SetLEDBitNumber("BkrStatTie2FailtoClose", App.Dac.BinaryPoints.GetBPI("TIEBREAKER2_FAIL_TO_CLOSE_STATUS"))
		SetLEDBitNumber("BkrStatTie2FailtoOpen", App.Dac.BinaryPoints.GetBPI("TIEBREAKER2_FAIL_TO_OPEN_STATUS"))
		SetActiveColorToRed("BkrStatTie2FailtoClose")
		SetActiveColorToRed("BkrStatTie2FailtoOpen")

		' Condition LEDs for generator, bus 1 and bus 2. Dead and failed are made red further
		' down; the stable and rotation LEDs are not given red here.
		SetLEDBitNumber("ConditionGenDead", App.Dac.BinaryPoints.GetBPI("GENCONDITION_DEAD"))
		SetLEDBitNumber("ConditionGenFailed", App.Dac.BinaryPoints.GetBPI("GENCONDITION_FAILED"))
		SetLEDBitNumber("ConditionGenStable", App.Dac.BinaryPoints.GetBPI("GENCONDITION_STABLE"))
		SetLEDBitNumber("ConditionGenForwardRotation", App.Dac.BinaryPoints.GetBPI("GENCONNECTION_FORWARDROTATION"))
		SetLEDBitNumber("ConditionGenReverseRotation", App.Dac.BinaryPoints.GetBPI("GENCONNECTION_REVERSEROTATION"))

		SetLEDBitNumber("ConditionBus1Dead", App.Dac.BinaryPoints.GetBPI("BUS1CONDITION_DEAD"))
		SetLEDBitNumber("ConditionBus1Failed", App.Dac.BinaryPoints.GetBPI("BUS1CONDITION_FAILED"))
		SetLEDBitNumber("ConditionBus1Stable", App.Dac.BinaryPoints.GetBPI("BUS1CONDITION_STABLE"))
		SetLEDBitNumber("ConditionBus1ForwardRotation", App.Dac.BinaryPoints.GetBPI("BUS1CONNECTION_FORWARDROTATION"))
		SetLEDBitNumber("ConditionBus1ReverseRotation", App.Dac.BinaryPoints.GetBPI("BUS1CONNECTION_REVERSEROTATION"))

		SetLEDBitNumber("ConditionBus2Dead", App.Dac.BinaryPoints.GetBPI("BUS2CONDITION_DEAD"))
		SetLEDBitNumber("ConditionBus2Failed", App.Dac.BinaryPoints.GetBPI("BUS2CONDITION_FAILED"))
		SetLEDBitNumber("ConditionBus2Stable", App.Dac.BinaryPoints.GetBPI("BUS2CONDITION_STABLE"))
		SetLEDBitNumber("ConditionBus2ForwardRotation", App.Dac.BinaryPoints.GetBPI("BUS2CONNECTION_FORWARDROTATION"))
		SetLEDBitNumber("ConditionBus2ReverseRotation", App.Dac.BinaryPoints.GetBPI("BUS2CONNECTION_REVERSEROTATION"))

		' Run Request
		SetLEDBitNumber("RunRequestComs", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_RUNREQCOMS"))
		SetLEDBitNumber("RunRequestContactOrPLC", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_RUNREQCONTACTORPLC"))
		SetLEDBitNumber("RunRequestMainsFail", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_RUNREQMAINSFAIL"))
		SetLEDBitNumber("RunRequestGenExerciser", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_RUNREQGENEXERCISER"))
		SetLEDBitNumber("RunRequestDemandStart", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_RUNREQDEMANDSTART"))
		SetLEDBitNumber("RunRequestRunWithLoad", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_RUNREQRUNWITHLOAD"))
		SetLEDBitNumber("RunRequestEngineRun", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_RUNREQENGINERUN"))
		SetLEDBitNumber("RunRequestLogicGroupStart", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_RUNREQLOGICGROUPSTART"))
		SetLEDBitNumber("RunRequestPeakShaveGroupStart", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_RUNREQPEAKSHAVEGROUPSTART"))
		SetLEDBitNumber("RunRequestPeakShaveLocalStart", App.Dac.BinaryPoints.GetBPI("MAINSPOWERCONTROLLER_RUNREQPEAKSHAVELOCALSTART"))
		SetLEDBitNumber("RunRequestMainsFailGroupStart", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_RUNREQMAINSFAILGROUPSTART"))
		SetLEDBitNumber("RunRequestLoadTakeoverGroupStart", App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_RUNREQLOADTAKEOVERGROUPSTART"))

		' Mains Power
		SetLEDBitNumber("MainsPowerBaseloadMode", App.Dac.BinaryPoints.GetBPI("MAINSPOWERCONTROLLER_BASELOADMODEACTIVE"))
		SetLEDBitNumber("MainsPowerImportExportMode", App.Dac.BinaryPoints.GetBPI("MAINSPOWERCONTROLLER_IMPORTEXPORTMODEACTIVE"))
		SetLEDBitNumber("MainsPowerPeakShaveMode", App.Dac.BinaryPoints.GetBPI("MAINSPOWERCONTROLLER_PEAKSHAVEMODEACTIVE"))
		SetLEDBitNumber("MainsPowerPeakShaveInProgress", App.Dac.BinaryPoints.GetBPI("MAINSPOWERCONTROLLER_PEAKSHAVEINPROGRESS"))

		SetActiveColorToRed("ConditionGenDead")
		SetActiveColorToRed("ConditionGenFailed")

		SetActiveColorToRed("ConditionBus1Dead")
		SetActiveColorToRed("ConditionBus1Failed")

		SetActiveColorToRed("ConditionBus2Dead")
		SetActiveColorToRed("ConditionBus2Failed")

		' Clock alarm LEDs are wired for both the Stat and TieBrkStat families and all four are
		' made red, so the alarm shows whichever family is visible.
		SetLEDBitNumber("StatClockNotSet", App.Dac.BinaryPoints.GetBPI("ALARMS_RTCNOTSETALM"))
		SetLEDBitNumber("StatClockBattLow", App.Dac.BinaryPoints.GetBPI("ALARMS_RTCBATLOWALM"))
		SetLEDBitNumber("TieBrkStatClockNotSet", App.Dac.BinaryPoints.GetBPI("ALARMS_RTCNOTSETALM"))
		SetLEDBitNumber("TieBrkStatClockBattLow", App.Dac.BinaryPoints.GetBPI("ALARMS_RTCBATLOWALM"))

		SetActiveColorToRed("StatClockNotSet")
		SetActiveColorToRed("StatClockBattLow")
		SetActiveColorToRed("TieBrkStatClockNotSet")
		SetActiveColorToRed("TieBrkStatClockBattLow")

		'	vrm status
		SetLEDBitNumber("VrmAVRActive", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_AVR_ACTIVE"))
		' The VRM LEDs are wired unconditionally. Whether the Vrm group appears is decided by
		' CCValue, tie breaker 1 and VRM1 enablement in GetControlState.
		SetLEDBitNumber("VrmFCRActive", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_FCR_ACTIVE"))
		SetLEDBitNumber("VrmOELActive", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_OEL_ACTIVE"))
		SetLEDBitNumber("VrmUELActive", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_UEL_ACTIVE"))
		SetLEDBitNumber("VrmUnderfreqActive", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_UNDERFREQUENCY_ACTIVE"))
		SetLEDBitNumber("VrmPrePos1Active", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_PREPOSITION_1_ACTIVE"))
		SetLEDBitNumber("VrmPrePos2Active", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_PREPOSITION_2_ACTIVE"))
		SetLEDBitNumber("VrmPrePos3Active", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_PREPOSITION_3_ACTIVE"))
		SetLEDBitNumber("VrmPrePos4Active", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_PREPOSITION_4_ACTIVE"))
		SetLEDBitNumber("VrmPrePos5Active", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_PREPOSITION_5_ACTIVE"))
		SetLEDBitNumber("VrmSoftStartActive", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_SOFT_START_ACTIVE"))
		SetLEDBitNumber("VrmSetpointUpperLimit", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_SETPOINT_UPPER_LIMIT"))
		SetLEDBitNumber("VrmSetpointLowerLimit", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_SETPOINT_LOWER_LIMIT"))
		SetLEDBitNumber("VrmNullBalance", App.Dac.BinaryPoints.GetBPI("VRMCONTROLLERSETTINGS_NULLBALANCE"))

	End Sub

	''' <summary>
	''' Rebuilds the three condition group captions on every ControlsUpdated event. Each caption is
	''' the setting value for its key, read from device or file settings, followed by a space and
	''' the localized text from MLString.ml_string. Example: a setting value "A" and localized text
	''' "Condition" give "A Condition".
	''' </summary>
	Private Sub MeterStatusController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
		Dim what As String = MLString.ml_string(11691, "Condition")

		With AutoGenView
			' The three ControlTable entries must be GroupBoxes: CType throws InvalidCastException
			' otherwise, and any captions after the failing one are not set.
			CType(.ControlTable("ConditionGen"), System.Windows.Forms.GroupBox).Text = String.Format("{0} {1}", GetDeviceOrFileSettingValueByKey("600330000"), what)
			CType(.ControlTable("ConditionBus1"), System.Windows.Forms.GroupBox).Text = String.Format("{0} {1}", GetDeviceOrFileSettingValueByKey("600330001"), what)
			CType(.ControlTable("ConditionBus2"), System.Windows.Forms.GroupBox).Text = String.Format("{0} {1}", GetDeviceOrFileSettingValueByKey("600330002"), what)
		End With

	End Sub

	''' <summary>
	''' Layout rule: it reads device settings when connected and file settings otherwise. In
	''' TieBreakerControl mode it copies BkrStatGen's Left onto BkrStatTie. This pairs with
	''' GetControlState, which reports BkrStatGen as NotPresent whenever tie breaker 1 is
	''' configured, so the tie group fills that slot. Other modes change nothing, including not
	''' undoing an earlier move.
	''' </summary>
	Private Sub CheckBreakerConfig()
		Dim ct As DataLibrary.SettingsCollection.SettingCollectionTypeEnum = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceCollectionType

		If App.IsConnected = False Then ct = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.FileCollectionType

		Select Case Plugin.SystemBreakerConfiguration(ct)
			Case IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl
				With View

					' Only the horizontal position is copied; Top and size stay as generated.
					.ControlTable("BkrStatTie").Left = .ControlTable("BkrStatGen").Left

				End With
		End Select
	End Sub

	''' <summary>
	''' Name rules shared by the online and offline overrides, matched against the exact control
	''' name. There are three outcomes. Return NotPresent hides the control. Return Disabled shows
	''' it inactive. Exit Select falls through to return result, still Unknown, so the caller defers
	''' to the base class. Unlisted names also yield Unknown.
	''' </summary>
	Private Overloads Function GetControlState(ctl As System.Windows.Forms.Control, dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As BaseMeterController.ControlStateEnum
		Dim result As BaseMeterController.ControlStateEnum = BaseMeterController.ControlStateEnum.Unknown

		Try
			'-------------------------------------------------------------------------------------------------
			'	Select control names
			'-------------------------------------------------------------------------------------------------
			Select Case ctl.Name
				' When the check passes, each of these two cases leaves the Select with Unknown;
				' the base then decides the control's state.
				Case "Stat"
					If Plugin.TieBreakerConfigured(dataType) = True Then
						Return BaseMeterController.ControlStateEnum.NotPresent
					End If

				Case "TieBrkStat"
					If Plugin.TieBreakerConfigured(dataType) = False Then
						Return BaseMeterController.ControlStateEnum.NotPresent
					End If

				' Input-mode rules: an override or input LED stays enabled only when its input is
				' mapped to something other than InputModes.None. These Plugin properties take no
				' collection type, so they answer the same online and offline.
				Case "StatBatlOvride"
					If Plugin.BattleInput <> IDGC2020HD.InputModes.None Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				Case "StatLoLineOvride", "TieBrkStatLoLineOvride"
					If Plugin.IsLowLineEnabled(dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				Case "StatGrndDeltaOvride", "TieBrkStatGrndDeltaOvride"
					If Plugin.GroundedDeltaInput <> IDGC2020HD.InputModes.None Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				Case "StatSnglPhseAcOvride", "TieBrkStatSnglPhseAcOvride"
					If Plugin.SingleACInput <> IDGC2020HD.InputModes.None Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				' Low coolant level also stays enabled when ECU support is on, even with no input
				' mapped. It is disabled only when both tests fail.
				Case "StatLoCoolLvl"
					If Plugin.EcuSupport(dataType) = True OrElse Plugin.LowCoolantLevelInput <> IDGC2020HD.InputModes.None Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				Case "StatBattChargerFail", "TieBrkStatBattChargerFail"
					If Plugin.BatteryChargerFailInput <> IDGC2020HD.InputModes.None Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				Case "StatFuelLeakDetect"
					If Plugin.FuelLeakDetectInput <> IDGC2020HD.InputModes.None Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				' Expansion module LEDs: each CEM or AEM connected LED is disabled unless
				' CEM(module, dataType) or AEM(module, dataType) returns True for its own module
				' number.
				Case "IOStatCEM1Connected"
					If CEM(ICEMex.CemModules.Cem1, dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				Case "IOStatCEM2Connected"
					If CEM(ICEMex.CemModules.Cem2, dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				Case "IOStatCEM3Connected"
					If CEM(ICEMex.CemModules.Cem3, dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				Case "IOStatCEM4Connected"
					If CEM(ICEMex.CemModules.Cem4, dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				Case "IOStatAEM1Connected"
					If AEM(IAEMex.AemModules.Aem1, dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				Case "IOStatAEM2Connected"
					If AEM(IAEMex.AemModules.Aem2, dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				Case "IOStatAEM3Connected"
					If AEM(IAEMex.AemModules.Aem3, dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				Case "IOStatAEM4Connected"
					If AEM(IAEMex.AemModules.Aem4, dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				' Two-stage rule: a CCValue below 6 hides the LED entirely; from 6 upward it is
				' disabled unless VRM1 is enabled. Example: CCValue 5 gives NotPresent, and
				' CCValue 6 with VRM1 off gives Disabled.
				Case "IOStatVRM1Connected"
					If App.ActiveCCData(dataType).CCValue < 6 Then
						Return BaseMeterController.ControlStateEnum.NotPresent
					End If

					If VRM.VrmEnabled(IVRMex.VrmModules.Vrm1, dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				' Bus2 is disabled only when the bus input style is Basic; any other style leaves
				' the decision to the base.
				Case "Bus2"
					If Plugin.BusInputStyle(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceCollectionType) <> IDGC2020HD.BusInputs.Basic Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				' BkrStatGen is hidden whenever tie breaker 1 is configured, since
				' CheckBreakerConfig moves BkrStatTie into its place. Otherwise it is enabled only
				' when a generator breaker is configured.
				Case "BkrStatGen"
					If Plugin.TieBreakerConfigured(dataType) = True Then
						Return BaseMeterController.ControlStateEnum.NotPresent
					End If

					If Plugin.GenBreakerConfigured(dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				' Below CCValue 3 these failure LEDs are disabled rather than hidden, so the rest
				' of their breaker groups still appears.
				Case "BkrStatGenFailtoClose", "BkrStatGenFailtoOpen", "BkrStatMainsFailtoClose", "BkrStatMainsFailtoOpen"
					If App.ActiveCCData(dataType).CCValue < 3 Then
						Return BaseMeterController.ControlStateEnum.Disabled
					End If

					Exit Select

				' The checks run in order: CCValue, then either tie breaker, then the group
				' breaker itself. Example: CCValue 2 gives NotPresent whatever the configuration.
				' CCValue 4 with no tie breakers and no group breaker gives Disabled.
				Case "BkrStatGroup"
					If App.ActiveCCData(dataType).CCValue < 3 Then
						Return BaseMeterController.ControlStateEnum.NotPresent
					End If

					If Plugin.TieBreakerConfigured(dataType) = True OrElse Plugin.TieBreaker2Configured(dataType) = True Then
						Return BaseMeterController.ControlStateEnum.NotPresent
					End If

					If Plugin.GroupBreakerConfigured(dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				' Unlike BkrStatGroup, the mains breaker group has no CCValue gate; only a
				' configured tie breaker hides it.
				Case "BkrStatMains"
					If Plugin.TieBreakerConfigured(dataType) = True OrElse Plugin.TieBreaker2Configured(dataType) = True Then
						Return BaseMeterController.ControlStateEnum.NotPresent
					End If

					If Plugin.MainsBreakerConfigured(dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

				' Tie breaker groups are never Disabled, only NotPresent. That happens when
				' unconfigured, or when CCValue is under 3 for tie 1 and under 5 for tie 2.
				' Example: CCValue 4 with both configured shows BkrStatTie but hides BkrStatTie2.
				Case "BkrStatTie"
					If App.ActiveCCData(dataType).CCValue < 3 Then
						Return BaseMeterController.ControlStateEnum.NotPresent
					End If

					If Plugin.TieBreakerConfigured(dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.NotPresent

				Case "BkrStatTie2"
					If App.ActiveCCData(dataType).CCValue < 5 Then
						Return BaseMeterController.ControlStateEnum.NotPresent
					End If

					If Plugin.TieBreaker2Configured(dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.NotPresent

				' StatGSoftAlarm, the RunRequest and MainsPower groups and the
				' breaker-control-granted LEDs all share one gate: present only at CCValue 3 or
				' more.
				Case "StatGSoftAlarm"
					If App.ActiveCCData(dataType).CCValue >= 3 Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.NotPresent

				Case "RunRequest", "MainsPower"
					If App.ActiveCCData(dataType).CCValue >= 3 Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.NotPresent

				Case "StatBkrControlGranted", "TieBrkStatBkrControlGranted"
					If App.ActiveCCData(dataType).CCValue >= 3 Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.NotPresent

				' Ethernet group: hidden below CCValue 5. From 5 up it is disabled when FDApp
				' reports the Ethernet port function disabled by the part number style, checked
				' against file settings.
				Case "Eth"

					If App.ActiveCCData(dataType).CCValue < 5 Then
						Return BaseMeterController.ControlStateEnum.NotPresent
					End If

					If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PartNumberStyle_EthernetPort, "", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.FileCollectionType) Then
						Return BaseMeterController.ControlStateEnum.Disabled
					End If

					Exit Select

				' VRM group: hidden below CCValue 6 or when tie breaker 1 is configured, matching
				' the "Vrm" print rule; otherwise disabled unless VRM1 is enabled.
				Case "Vrm"

					If App.ActiveCCData(dataType).CCValue < 6 OrElse Plugin.TieBreakerConfigured(dataType) = True Then
						Return BaseMeterController.ControlStateEnum.NotPresent
					End If

					If VRM.VrmEnabled(IVRMex.VrmModules.Vrm1, dataType) = True Then
						Exit Select
					End If

					Return BaseMeterController.ControlStateEnum.Disabled

			End Select
		Catch ex As Exception
			' Throw rethrows the same exception with its stack trace intact, so failures from the
			' plugin or settings lookups reach the calling override.
			Throw
		End Try

		' Reached through Exit Select or an unlisted name; result is still Unknown here, which
		' makes the calling override fall back to MyBase.
		Return result
	End Function

End Class
