' Adjusts which programmable logic elements and logic variables the logic editor offers, based on
' the setpoint configuration and app options, and migrates saved logic picture files. The base
' class calls the two update overrides, and each runs a fixed sequence of private helpers that
' read settings through App or the IDGC2020HD view stored by Initialize. Each helper then calls
' SetEnabledStatus on named items. Helpers later in a sequence can overwrite a status set by an
' earlier one, so their order matters. Logic timer descriptions are shown as the raw setting
' divided by the unit multiplier of its screen object.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Device-specific rules plugged into BaseDeviceLogicRules; every update helper assumes Initialize
''' has already stored the application in _dgc2020HD, otherwise they fail with a null reference.
''' </summary>
Public Class DeviceLogicRules
   Inherits BaseDeviceLogicRules

#Region " Class Declarations "
   'constants used in logic element and variable processing
   Private Const MINUS_TIE_BREAKER_RULE As String = "-TieBkr"
   ''' <summary>
   ''' Tags found with a case-sensitive Contains inside an item's ApplicationField: "-TieBkr" sets
   ''' the second SetEnabledStatus argument in the breaker passes, and "+VRM" marks custom logic
   ''' tied to the VOIP Remote Monitoring function.
   ''' </summary>
   Private Const PLUS_VRM_RULE As String = "+VRM"

   ''' <summary>
   ''' Most helpers log exceptions here and carry on instead of rethrowing, so a missing element or
   ''' variable name only shows up in this log.
   ''' </summary>
   Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.DeviceLogicRules")
   ''' <summary>
   ''' Same object as the base class's App, cast to the device interface; Nothing until Initialize
   ''' runs.
   ''' </summary>
   Private _dgc2020HD As IDGC2020HD
#End Region

#Region " Public Methods "

   ''' <summary>
   ''' DirectCast throws InvalidCastException for an application that does not implement IDGC2020HD.
   ''' The field is assigned before the base call, so it is already set while base initialization
   ''' runs.
   ''' </summary>
   Public Overrides Sub Initialize(ByVal app As MainLibrary.IApplication)

      _dgc2020HD = DirectCast(app, IDGC2020HD)
      MyBase.Initialize(app)

   End Sub

#End Region

#Region "Protected Methods"

   ''' <summary>
   ''' Names containing "PlcTimedElementSettings" (case-sensitive) are passed through unchanged;
   ''' every other name uses the base class mapping.
   ''' </summary>
   Protected Overrides Function GetCustomChangeableSettingName(ByVal settingName As String) As String

      If settingName.Contains("PlcTimedElementSettings") Then
         Return settingName
      Else
         Return MyBase.GetCustomChangeableSettingName(settingName)
      End If

   End Function

   ''' <summary>
   ''' Only LogicTimers descriptions for timed element settings are computed here, as the scaled
   ''' value from UpdateLogicTimerSetting or "**ERROR**"; all other combinations use the base
   ''' implementation.
   ''' </summary>
   Protected Overrides Function UpdateCustomChangeableDescription(ByVal customType As ChangeableDescriptionEnum, _
                                                                  ByVal settingName As String) As String
      Dim ret As String

      If (customType = ChangeableDescriptionEnum.LogicTimers AndAlso settingName.Contains("PlcTimedElementSettings")) Then
         ret = UpdateLogicTimerSetting(settingName)
      Else
         ret = MyBase.UpdateCustomChangeableDescription(customType, settingName)
      End If

      Return ret

   End Function

   ''' <summary>
   ''' Order matters because later helpers only skip items whose status is Disabled. For example,
   ''' UpdateVRMLogicElements can set CCValue_Required on a custom element that
   ''' UpdateBreakerFunction has just set to Visible_Disabled.
   ''' </summary>
   Protected Overrides Sub UpdateLogicElements(ByVal logicElements As DeviceData.LogicElements)

      UpdateBus2Elements(logicElements)
      UpdateSyncFunctions(logicElements)
      UpdateBreakerFunction(logicElements)
      UpdateStartPreStartRunFunctions(logicElements)
      UpdateGeneratorProtectionElements(logicElements)
      UpdateRDPElements(logicElements)
      UpdatDraleriaSpeedDemandSwitch(logicElements)
      UpdateBroadcastLogicElements(logicElements)
      UpdateVRMLogicElements(logicElements)
      UpdateLoadAnticipationElements(logicElements)

   End Sub

   ''' <summary>
   ''' Same pattern for variables; the load anticipation and battery charger helpers run last, so
   ''' their statuses win for the variables they touch.
   ''' </summary>
   Protected Overrides Sub UpdateLogicVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables)

      'Specific variables
      UpdateAnalogVariables(logicVariables)
      UpdateCEMVariables(logicVariables)
      UpdateAEMVariables(logicVariables)
      UpdateGeneratorProtectionVariables(logicVariables)
      UpdateBus2Variables(logicVariables)
      UpdateBreakerVariables(logicVariables)
      UpdateStartPreStartRunVariables(logicVariables)
      UpdateVRMLogicSettings(logicVariables)
      UpdateLoadAnticipationLogicSettings(logicVariables)
      UpdateBatteryChargerVariables(logicVariables)

   End Sub

   ''' <summary>
   ''' Reads the whole file into memory, applies renames only for format version 1, and always
   ''' writes the text back over the same file. Returns True on success and False after logging any
   ''' exception, such as a missing file or a malformed version string.
   ''' </summary>
   Public Overrides Function UpdateLogicPicFile(ByVal fileName As String, _
                                                ByVal xmlFileVersion As String) As Boolean

      Dim attributes As Integer
      Dim logicPicText As String

      Try
         ' The version string must look like "name=number"; the text after the first '=' is
         ' converted with CInt. For example, "Version=1" gives 1. A string with no '=' throws
         ' IndexOutOfRangeException, and a non-numeric part throws InvalidCastException; both are
         ' caught below.
         attributes = CInt(xmlFileVersion.Split(New Char() {CChar("=")})(1))

         Using sr As New IO.StreamReader(fileName)
            'read from the streamreader
            logicPicText = sr.ReadToEnd
            sr.Close()
         End Using

         ' Any version other than 1 skips every rename, but the file is still rewritten with its
         ' text unchanged.
         If attributes = 1 Then
            Dim searchText As String
            Dim replaceText As String

            'replace variable name "IDLEREQUESTACTIVE"  with "IDLEREQUEST"
            searchText = "IDLEREQUESTACTIVE"
            replaceText = "IDLEREQUEST"
            ' Variable names are matched with their surrounding double quotes, so only a quoted
            ' token equal to the whole old name is replaced. A second run finds nothing, because
            ' the new names are shorter and no longer match. Replace here compares
            ' case-sensitively.
            logicPicText = Replace(logicPicText, """" & searchText & """", """" & replaceText & """")

            'replace variable name "TAKEOVERLOADACTIVE"  with "TAKEOVERLOAD"
            searchText = "TAKEOVERLOADACTIVE"
            replaceText = "TAKEOVERLOAD"
            logicPicText = Replace(logicPicText, """" & searchText & """", """" & replaceText & """")

            'replace variable name "40QPROT1TRIP"  with "40QTRIP1"
            searchText = "40QPROT1TRIP"
            replaceText = "40QTRIP1"
            logicPicText = Replace(logicPicText, """" & searchText & """", """" & replaceText & """")

            'replace variable name "40QPROT2TRIP"  with "40QTRIP2"
            searchText = "40QPROT2TRIP"
            replaceText = "40QTRIP2"
            logicPicText = Replace(logicPicText, """" & searchText & """", """" & replaceText & """")

            'replace variable name "MAINSFAILTESTACTIVE"  with "MAINSFAILTEST"
            searchText = "MAINSFAILTESTACTIVE"
            replaceText = "MAINSFAILTEST"
            logicPicText = Replace(logicPicText, """" & searchText & """", """" & replaceText & """")

            'replace element name "I-GENBREAKERBREAKER-" with "I-GENBREAKERSTATUS-"
            searchText = "I-GENBREAKERBREAKER-"
            replaceText = "I-GENBREAKERSTATUS-"
            ' Element prefixes are replaced as plain substrings without quotes, so any occurrence
            ' changes; for example, I-GENBREAKERBREAKER-1 becomes I-GENBREAKERSTATUS-1.
            logicPicText = Replace(logicPicText, searchText, replaceText)

            'replace element name "I-MAINSBREAKERBREAKER-" with "I-MAINSBREAKERSTATUS-"
            searchText = "I-MAINSBREAKERBREAKER-"
            replaceText = "I-MAINSBREAKERSTATUS-"
            logicPicText = Replace(logicPicText, searchText, replaceText)
         End If

         ' StreamWriter with only a path truncates and overwrites the existing file.
         Using sw As New IO.StreamWriter(fileName)
            sw.Write(logicPicText)
            sw.Flush()
            sw.Close()
         End Using

         log.Info("Logic pic file updated.")
         Return True
      Catch ex As Exception
         ' When reading or parsing fails, nothing has been written yet, so the file on disk keeps
         ' its old content.
         log.Error("UpdateLogicPicFile: An error was generated while updating the logic pic file.")
         log.Error(ex)
         Return False
      End Try

   End Function

#End Region

#Region " Private Methods "

   ''' <summary>
   ''' Runs only when the setpoint bus input style is Basic. RESETBUS2 (instance 1) is then forced
   ''' to Enabled_NotToggleable; a failed lookup or set is logged, not thrown.
   ''' </summary>
   Private Sub UpdateBus2Elements(ByVal logicElements As DeviceData.LogicElements)
      'update bus 2 elements if bus input option is not set for Phase/RMS-Phase/RMS Slip
      If (_dgc2020HD.BusInputStyle(SettingsCollection.SettingCollectionTypeEnum.Setpoint) = IDGC2020HD.BusInputs.Basic) Then
         Try
            logicElements("RESETBUS2", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable, False)

         Catch ex As Exception
            log.Error(ex)
         End Try

      End If
   End Sub

   ''' <summary>
   ''' Grays out MTUSPDDMDSW only when the switch option is off and the element is not already
   ''' Visible_Disabled. Only the SetEnabledStatus call is inside the Try.
   ''' </summary>
   Private Sub UpdatDraleriaSpeedDemandSwitch(ByVal logicElements As DeviceData.LogicElements)
      'disable DRALERIA Speed demand switch if Draleria Speed Command Switch Enable  app option is false
      If Not _dgc2020HD.IsDraleriaSpeedCommandSwitchEnabled Then

         If logicElements("MTUSPDDMDSW", 1).EnabledStatus <> LogicHelpers.EnabledStatusEnum.Visible_Disabled Then
            Try
               logicElements("MTUSPDDMDSW", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
            Catch ex As Exception
               log.Error(ex)
            End Try
         End If

      End If
   End Sub

   ''' <summary>
   ''' With Ext auto-sync, AVR and GOVR are grayed out. SYNCMODE is forced to Enabled_NotToggleable
   ''' only when the active CC value is at least 3; with a value of 2, SYNCMODE keeps whatever
   ''' status it had.
   ''' </summary>
   Private Sub UpdateSyncFunctions(ByVal logicElements As DeviceData.LogicElements)

      'disable AVR and GOVR elements when autosync option is EXT
      If _dgc2020HD.AutoSync(SettingsCollection.SettingCollectionTypeEnum.Setpoint) = IDGC2020HD.AutoSyncOption.Ext Then
         Try
            logicElements("AVR", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
            logicElements("GOVR", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)

            If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Setpoint).CCValue >= 3 Then
               logicElements("SYNCMODE", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable, False)
            End If

         Catch ex As Exception
            log.Error(ex)
         End Try

      End If

   End Sub

   Private Sub UpdateStartPreStartRunFunctions(ByVal logicElements As DeviceData.LogicElements)

      ' Each variable holds one of the three high-current contact logic control settings; a 0
      ' means the matching output element may be grayed out below.
      Dim highCurrentContactEngineStartDelayLogicControl As Integer = 0 'Asgn 127
      Dim highCurrentContactMasterStartOutputLogicControl As Integer = 0 'Asgn 126
      Dim highCurrentContactFuelSolenoidLogicControl As Integer = 0 'Asgn 128

      ' If any read or conversion fails, all three fall back to 0. Without a tie breaker, that
      ' grays out all three outputs.
      Try
         highCurrentContactEngineStartDelayLogicControl = CInt(App.GetSettingValue("HighCurrentContacts.EngineStartDelayLogicControl"))
         highCurrentContactMasterStartOutputLogicControl = CInt(App.GetSettingValue("HighCurrentContacts.MasterStartOutputLogicControl"))
         highCurrentContactFuelSolenoidLogicControl = CInt(App.GetSettingValue("HighCurrentContacts.FuelSolenoidLogicControl"))

      Catch ex As Exception
         log.Error("Error updating Start, PreStart and Run config settings.")
         log.Error(ex)
         highCurrentContactEngineStartDelayLogicControl = 0
         highCurrentContactMasterStartOutputLogicControl = 0
         highCurrentContactFuelSolenoidLogicControl = 0
      End Try

      'In tie breaker code there are ACC rules related to asgn126, asgn127 andasgn128 PLC assignments; 
      'Any Voltage-Sequence, Commanded Start using VSeq and mixed-mode-Commanded Start using VSeq requires "Pre-Start Output Delay Logic Control". Pre-start output delay logic control requires that the 
      'applicable pre-Start output delay by CPC set (PLC ASGN #s 126,127,128) to "Static application code" must be assigned.
      If highCurrentContactEngineStartDelayLogicControl = 0 AndAlso _dgc2020HD.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Setpoint) = False Then
         ' Each output is grayed out only when its own setting is 0 and no tie breaker is
         ' configured. For example, fuel solenoid control 1 with no tie breaker leaves RUNOUTPUT
         ' untouched, and a configured tie breaker leaves all three untouched.
         logicElements("PRESTARTOUT", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
      End If
      If highCurrentContactMasterStartOutputLogicControl = 0 AndAlso _dgc2020HD.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Setpoint) = False Then
         logicElements("STARTOUTPUT", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
      End If
      If highCurrentContactFuelSolenoidLogicControl = 0 AndAlso _dgc2020HD.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Setpoint) = False Then
         logicElements("RUNOUTPUT", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
      End If

   End Sub

   ''' <summary>
   ''' Variable counterpart of UpdateStartPreStartRunFunctions, with the same settings and
   ''' conditions. If one rule changes, change the other too so the PREDEFINED variables stay in
   ''' step with their output elements.
   ''' </summary>
   Private Sub UpdateStartPreStartRunVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables)

      Dim highCurrentContactEngineStartDelayLogicControl As Integer = 0 'Asgn 127
      Dim highCurrentContactMasterStartOutputLogicControl As Integer = 0 'Asgn 126
      Dim highCurrentContactFuelSolenoidLogicControl As Integer = 0 'Asgn 128

      ' Same fallback to 0 on failure as the element version.
      Try

         highCurrentContactEngineStartDelayLogicControl = CInt(App.GetSettingValue("HighCurrentContacts.EngineStartDelayLogicControl"))
         highCurrentContactMasterStartOutputLogicControl = CInt(App.GetSettingValue("HighCurrentContacts.MasterStartOutputLogicControl"))
         highCurrentContactFuelSolenoidLogicControl = CInt(App.GetSettingValue("HighCurrentContacts.FuelSolenoidLogicControl"))

      Catch ex As Exception
         log.Error("Error updating Start, PreStart and Run config settings.")
         log.Error(ex)
         highCurrentContactEngineStartDelayLogicControl = 0
         highCurrentContactMasterStartOutputLogicControl = 0
         highCurrentContactFuelSolenoidLogicControl = 0
      End Try

      'In tie breaker code there are ACC rules related to asgn126, asgn127 andasgn128 PLC assignments; 
      'Any Voltage-Sequence, Commanded Start using VSeq and mixed-mode-Commanded Start using VSeq requires "Pre-Start Output Delay Logic Control". Pre-start output delay logic control requires that the 
      'applicable pre-Start output delay by CPC set (PLC ASGN #s 126,127,128) to "Static application code" must be assigned.
      If highCurrentContactEngineStartDelayLogicControl = 0 AndAlso _dgc2020HD.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Setpoint) = False Then
         ' PREDEFINEDPRESTART, PREDEFINEDSTART and PREDEFINEDRUN pair with PRESTARTOUT,
         ' STARTOUTPUT and RUNOUTPUT in the element version.
         logicVariables("PREDEFINEDPRESTART").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
      End If
      If highCurrentContactMasterStartOutputLogicControl = 0 AndAlso _dgc2020HD.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Setpoint) = False Then
         logicVariables("PREDEFINEDSTART").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
      End If
      If highCurrentContactFuelSolenoidLogicControl = 0 AndAlso _dgc2020HD.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Setpoint) = False Then
         logicVariables("PREDEFINEDRUN").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
      End If

   End Sub

   ''' <summary>
   ''' Two passes. The first grays out every element whose ApplicationField fails the device's
   ''' breaker configuration check. The second grays out the system group and mains breaker
   ''' elements, depending on the setting keyed 600990036.
   ''' </summary>
   Private Sub UpdateBreakerFunction(ByVal logicElements As DeviceData.LogicElements)

      'disable breaker functions if the breaker function of the element is not selected
      For Each LogicElement As DeviceData.LogicElements.LogicElement In logicElements.Elements

         ' Elements already Disabled or with a blank ApplicationField are never passed to the
         ' breaker check, so this pass never changes them.
         If LogicElement.EnabledStatus <> LogicHelpers.EnabledStatusEnum.Disabled AndAlso Not String.IsNullOrWhiteSpace(LogicElement.ApplicationField) AndAlso _
            Not CType(App, IDGC2020HD).Rules.BreakerConfigurationAppOptionCheck(LogicElement.ApplicationField, SettingsCollection.SettingCollectionTypeEnum.Setpoint) Then
            Dim modify As Boolean
            'If selected breaker option is GenMains Breaker, Tie Breaker must be disabled.
            modify = LogicElement.ApplicationField.Contains(MINUS_TIE_BREAKER_RULE) AndAlso _dgc2020HD.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Setpoint)
            ' The second argument is True only when the field contains "-TieBkr" and a tie breaker
            ' is configured; otherwise it is False.
            LogicElement.SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, modify)
         End If

      Next

      'disable breaker function logics that depend on system group and mains breaker status when break break option is app option -600990036 is false. 
      'This app option is feedback indicator to work with breakers other than (Deif - 706/1869, EMB ED150/250, RDM RGC-2 Rockwell, and NT Scada USB-HM101)

      Dim BreakerDependendentAppOptionIsOff As Boolean = CBool(_dgc2020HD.GetSettingValueByKey("600990036"))

      ' Picks, by exact name, the elements called SYSGROUPBKR or SYSMAINSBKR; the Cast and Select
      ' only adapt the untyped collection for LINQ.
      For Each LogicElement As DeviceData.LogicElements.LogicElement In logicElements.Elements.AsQueryable().Cast(Of Object)().Where(Function(elm) DirectCast(elm, DeviceData.LogicElements.LogicElement).ElementName = "SYSGROUPBKR" OrElse DirectCast(elm, DeviceData.LogicElements.LogicElement).ElementName = "SYSMAINSBKR").[Select](Function(elm) elm)

         ' These two are grayed out only when the 600990036 setting converts to False with CBool;
         ' a True value leaves them unchanged.
         If LogicElement.EnabledStatus <> LogicHelpers.EnabledStatusEnum.Disabled AndAlso Not BreakerDependendentAppOptionIsOff Then
            LogicElement.SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
         End If

      Next

   End Sub

   ''' <summary>
   ''' Works out four statuses from the protection mode, the bus input style and the active CC
   ''' value, then applies them to fixed element names with instance 1.
   ''' </summary>
   Private Sub UpdateGeneratorProtectionElements(ByVal logicElements As DeviceData.LogicElements)

      'set enabled status of Generator protection logic elements  based on selected protection mode
      Dim genProtectionMode As IDGC2020HD.GenProtectionModes = _dgc2020HD.GenProtection(SettingsCollection.SettingCollectionTypeEnum.Setpoint)
      Dim bustInputStyle As IDGC2020HD.BusInputs = _dgc2020HD.BusInputStyle(SettingsCollection.SettingCollectionTypeEnum.Setpoint)

      ' Despite the names, the "voltage" status drives the twelve 46 elements, the "current"
      ' status drives DIFFRPTTRIGGER and 87N-1, the "diff" status drives 87-1, and the MD status
      ' drives the 47, 51 and 78 elements.
      Dim enabledStatusVoltageProtection As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.CCValue_Required
      Dim enabledStatusCurrentProtection As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.CCValue_Required
      Dim enabledStatusDiffProtection As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.CCValue_Required

      'for overcurrent protection, if generator protection mode is "Measured", CanNotToggle=True
      Dim enabledStatusCurrentProtectionMD As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.CCValue_Required

      ' The MD status depends only on the mode: in Measured mode it is Enabled_NotToggleable even
      ' when the CC value is below 3.
      If genProtectionMode = IDGC2020HD.GenProtectionModes.Measured Then
         enabledStatusCurrentProtectionMD = LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable
      End If

      ' A CC value below 3 takes precedence over the mode. With CC 2 and Enhanced mode, all three
      ' statuses become Disabled. With CC 3 and Enhanced mode, current and diff become
      ' Enabled_NotToggleable and voltage stays CCValue_Required. In Differential mode with a
      ' non-Basic bus, all three stay CCValue_Required.
      If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Setpoint).CCValue < 3 Then
         enabledStatusVoltageProtection = LogicHelpers.EnabledStatusEnum.Disabled
         enabledStatusCurrentProtection = LogicHelpers.EnabledStatusEnum.Disabled
         enabledStatusDiffProtection = LogicHelpers.EnabledStatusEnum.Disabled

      ElseIf genProtectionMode = IDGC2020HD.GenProtectionModes.Measured Then
         enabledStatusVoltageProtection = LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable
         enabledStatusCurrentProtection = LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable
         enabledStatusDiffProtection = LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable

      ElseIf genProtectionMode = IDGC2020HD.GenProtectionModes.Enhanced Then
         enabledStatusCurrentProtection = LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable
         enabledStatusDiffProtection = LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable

      ElseIf genProtectionMode = IDGC2020HD.GenProtectionModes.Differential AndAlso _
               bustInputStyle = IDGC2020HD.BusInputs.Basic Then

         enabledStatusCurrentProtection = LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable
         enabledStatusDiffProtection = LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable
      End If

      'GenProtection = 1 phase Ph overcurrent
      logicElements("46-1_1p", 1).SetEnabledStatus(enabledStatusVoltageProtection, False)
      ' Six single-phase and six three-phase 46 elements, all sharing the voltage status.
      logicElements("46-2_1p", 1).SetEnabledStatus(enabledStatusVoltageProtection, False)
      logicElements("46-3_1p", 1).SetEnabledStatus(enabledStatusVoltageProtection, False)
      logicElements("46-4_1p", 1).SetEnabledStatus(enabledStatusVoltageProtection, False)
      logicElements("46-5_1p", 1).SetEnabledStatus(enabledStatusVoltageProtection, False)
      logicElements("46-6_1p", 1).SetEnabledStatus(enabledStatusVoltageProtection, False)
      logicElements("46-1_3p", 1).SetEnabledStatus(enabledStatusVoltageProtection, False)
      logicElements("46-2_3p", 1).SetEnabledStatus(enabledStatusVoltageProtection, False)
      logicElements("46-3_3p", 1).SetEnabledStatus(enabledStatusVoltageProtection, False)
      logicElements("46-4_3p", 1).SetEnabledStatus(enabledStatusVoltageProtection, False)
      logicElements("46-5_3p", 1).SetEnabledStatus(enabledStatusVoltageProtection, False)
      logicElements("46-6_3p", 1).SetEnabledStatus(enabledStatusVoltageProtection, False)

      'GenProtection = measured and derived diff
      logicElements("DIFFRPTTRIGGER", 1).SetEnabledStatus(enabledStatusCurrentProtection, False)

      'GenProtection = all modes diff 3 phase
      logicElements("87-1", 1).SetEnabledStatus(enabledStatusDiffProtection, False)

      'GenProtection = all modes diff ground (ground 87N)
      logicElements("87N-1", 1).SetEnabledStatus(enabledStatusCurrentProtection, False)

      'GenProtection = all modes
      logicElements("47-1", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)
      ' Six 47, six 51 and two 78 elements, all sharing the MD status.
      logicElements("47-2", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)
      logicElements("47-3", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)
      logicElements("47-4", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)
      logicElements("47-5", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)
      logicElements("47-6", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)
      logicElements("51-1", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)
      logicElements("51-2", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)
      logicElements("51-3", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)
      logicElements("51-4", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)
      logicElements("51-5", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)
      logicElements("51-6", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)
      logicElements("78-1", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)
      logicElements("78-2", 1).SetEnabledStatus(enabledStatusCurrentProtectionMD, False)


   End Sub

   ''' <summary>
   ''' Variable counterpart of the element version. It has no diff status and no Differential
   ''' branch, so in Differential mode 87PROT and 87NPROT stay CCValue_Required while the 87
   ''' elements may become Enabled_NotToggleable.
   ''' </summary>
   Private Sub UpdateGeneratorProtectionVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables)

      'set enabled status of Generator protection logic elements  based on selected protection mode
      Dim genProtectionMode As IDGC2020HD.GenProtectionModes = _dgc2020HD.GenProtection(SettingsCollection.SettingCollectionTypeEnum.Setpoint)

      Dim enabledStatusVoltageProtection As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.CCValue_Required
      Dim enabledStatusCurrentProtection As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.CCValue_Required

      'for overcurrent protection, if generator protection mode is "Measured", CanNotToggle=True
      Dim enabledStatusCurrentProtectionMD As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.CCValue_Required

      If genProtectionMode = IDGC2020HD.GenProtectionModes.Measured Then
         enabledStatusCurrentProtectionMD = LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable
      End If

      If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Setpoint).CCValue < 3 Then
         enabledStatusVoltageProtection = LogicHelpers.EnabledStatusEnum.Disabled
         enabledStatusCurrentProtection = LogicHelpers.EnabledStatusEnum.Disabled

      ElseIf genProtectionMode = IDGC2020HD.GenProtectionModes.Measured Then
         enabledStatusVoltageProtection = LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable
         enabledStatusCurrentProtection = LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable

      ElseIf genProtectionMode = IDGC2020HD.GenProtectionModes.Enhanced Then
         enabledStatusCurrentProtection = LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable
      End If

      ' Each call expands to TRIP, ALM and PALM names. For example, "51PROT" with 6 gives
      ' 51PROT1TRIP through 51PROT6TRIP plus the ALM and PALM sets, 18 variables in all.
      UpdateGeneratorProtectionVariables(logicVariables, "51PROT", 6, enabledStatusCurrentProtectionMD)
      UpdateGeneratorProtectionVariables(logicVariables, "47PROT", 6, enabledStatusCurrentProtectionMD)
      UpdateGeneratorProtectionVariables(logicVariables, "78PROT", 2, enabledStatusCurrentProtectionMD)
      UpdateGeneratorProtectionVariables(logicVariables, "46_1P_PROT", 6, enabledStatusVoltageProtection)
      UpdateGeneratorProtectionVariables(logicVariables, "46_3P_PROT", 6, enabledStatusVoltageProtection)
      UpdateGeneratorProtectionVariables(logicVariables, "87PROT", 1, enabledStatusCurrentProtection)
      UpdateGeneratorProtectionVariables(logicVariables, "87NPROT", 1, enabledStatusCurrentProtection)

   End Sub

   ''' <summary>
   ''' The count is the last index, so "78PROT" with 2 covers indexes 1 and 2; without a state
   ''' argument, the variables are set to Visible_Disabled.
   ''' </summary>
   Private Sub UpdateGeneratorProtectionVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables, ByVal prefix As String, ByVal count As Integer, Optional ByVal state As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.Visible_Disabled)

      UpdateVariableList(logicVariables, prefix, "TRIP", count, 1, state)
      UpdateVariableList(logicVariables, prefix, "ALM", count, 1, state)
      UpdateVariableList(logicVariables, prefix, "PALM", count, 1, state)

   End Sub

   ''' <summary>
   ''' Only inputs 3 and 4 are ever changed, and only when the sender type is Resistive; the calls
   ''' for inputs 1 and 2 pass False and do nothing.
   ''' </summary>
   Private Sub UpdateAnalogVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables)

      Dim senderType As IDGC2020HD.Senders = _dgc2020HD.SenderType(SettingsCollection.SettingCollectionTypeEnum.Setpoint)
      Dim disableResistiveInputs As Boolean

      disableResistiveInputs = (senderType = IDGC2020HD.Senders.Resistive)

      UpdateAnalogVariables(logicVariables, 1, False)
      UpdateAnalogVariables(logicVariables, 2, False)
      UpdateAnalogVariables(logicVariables, 3, disableResistiveInputs)
      UpdateAnalogVariables(logicVariables, 4, disableResistiveInputs)

   End Sub

   ''' <summary>
   ''' For a disabled input, 15 variables are forced to Enabled_NotToggleable: for example
   ''' AI3PROTTHRESH1TRIP through AI3PROTTHRESH4PALM (4 thresholds by 3 suffixes) plus
   ''' AI3INPUTRANGE, AI3INPUTRANGEALM and AI3INPUTRANGEPALM.
   ''' </summary>
   Private Sub UpdateAnalogVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables, ByVal inputNumber As Integer, ByVal disabledByStyle As Boolean)

      Dim prefix As String

      If disabledByStyle Then
         prefix = String.Format("AI{0}", inputNumber)

         For thresholdNum As Integer = 1 To 4
            UpdateVariable(logicVariables, String.Format("{0}PROTTHRESH{1}TRIP", prefix, thresholdNum), LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable)
            UpdateVariable(logicVariables, String.Format("{0}PROTTHRESH{1}ALM", prefix, thresholdNum), LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable)
            UpdateVariable(logicVariables, String.Format("{0}PROTTHRESH{1}PALM", prefix, thresholdNum), LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable)
         Next

         UpdateVariable(logicVariables, String.Format("{0}INPUTRANGE", prefix), LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable)
         UpdateVariable(logicVariables, String.Format("{0}INPUTRANGEALM", prefix), LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable)
         UpdateVariable(logicVariables, String.Format("{0}INPUTRANGEPALM", prefix), LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable)
      End If

   End Sub

   ''' <summary>
   ''' Skipped entirely when App does not implement ICEMex; otherwise each of the four modules is
   ''' checked on its own.
   ''' </summary>
   Private Sub UpdateCEMVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables)

      If TypeOf App Is ICEMex Then

         Dim cemApp As ICEMex = DirectCast(Me.App, ICEMex)

         UpdateCEMVariables(logicVariables, cemApp, ICEMex.CemModules.Cem1)
         UpdateCEMVariables(logicVariables, cemApp, ICEMex.CemModules.Cem2)
         UpdateCEMVariables(logicVariables, cemApp, ICEMex.CemModules.Cem3)
         UpdateCEMVariables(logicVariables, cemApp, ICEMex.CemModules.Cem4)

      End If

   End Sub

   Private Sub UpdateCEMVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables, ByVal cemApp As ICEMex, ByVal cemModule As ICEMex.CemModules)

      ' Variable names use the module's enum value plus one.
      Dim cemNum As Integer = cemModule + 1

      ' An unused module grays out its status variables, outputs 1 to 24 and the STATE, ALM and
      ' PALM variables of contact inputs 1 to 10. A used module whose output style is 0 grays out
      ' only outputs 19 to 24, because the list starts at 19 and ends at 24.
      If Not cemApp(cemModule, SettingsCollection.SettingCollectionTypeEnum.Setpoint) Then

         'CEM is not used, gray out variables
         UpdateVariable(logicVariables, String.Format("CEM{0}CONNECTED", cemNum))
         UpdateVariable(logicVariables, String.Format("CEM{0}COMMSFAILURE", cemNum))
         UpdateVariable(logicVariables, String.Format("CEM{0}HWMISMATCH", cemNum))
         UpdateVariable(logicVariables, String.Format("CEM{0}NOTCONFIGURED", cemNum))

         UpdateVariableList(logicVariables, String.Format("CEM{0}OUTPUT", cemNum), "", 24, 1) 'remove aout outputs and alarms
         UpdateVariableList(logicVariables, String.Format("CEM{0}CONTACTINPUT", cemNum), "STATE", 10, 1) 'remove stateoutputs and alarms
         UpdateVariableList(logicVariables, String.Format("CEM{0}CONTACTINPUT", cemNum), "ALM", 10, 1) 'remove contact input alarms
         UpdateVariableList(logicVariables, String.Format("CEM{0}CONTACTINPUT", cemNum), "PALM", 10, 1) 'remove contact input palarms

      ElseIf cemApp.GetCemOutputStyle(cemModule, SettingsCollection.SettingCollectionTypeEnum.Setpoint) = 0 Then  ' app option  = 0 (none) 

         'Analog outputs not configured, gray out variables
         UpdateVariableList(logicVariables, String.Format("CEM{0}OUTPUT", cemNum), "", 24, 19) 'remove aout outputs and alarms

      End If
   End Sub

   ''' <summary>
   ''' Same structure as the CEM handling; skipped when App does not implement IAEMex.
   ''' </summary>
   Private Sub UpdateAEMVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables)

      'Update AEM variables
      If TypeOf App Is IAEMex Then

         Dim thisApp = DirectCast(App, IAEMex)

         UpdateAEMVariables(logicVariables, thisApp, IAEMex.AemModules.Aem1)
         UpdateAEMVariables(logicVariables, thisApp, IAEMex.AemModules.Aem2)
         UpdateAEMVariables(logicVariables, thisApp, IAEMex.AemModules.Aem3)
         UpdateAEMVariables(logicVariables, thisApp, IAEMex.AemModules.Aem4)

      End If
   End Sub

   Private Sub UpdateAEMVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables, ByVal aemApp As IAEMex, ByVal aemModule As IAEMex.AemModules)

      Dim aemNum As Integer
      ' Only an unused module is changed; a used module keeps every status, since there is no
      ' branch for its output style here.
      If Not aemApp(aemModule, SettingsCollection.SettingCollectionTypeEnum.Setpoint) Then

         'AEM is not used, gray out variables
         aemNum = aemModule + 1

         ' The module number is the enum value plus one, as for CEM.
         UpdateVariable(logicVariables, String.Format("AEM{0}CONNECTED", aemNum))
         UpdateVariable(logicVariables, String.Format("AEM{0}COMMSFAILURE", aemNum))
         UpdateVariable(logicVariables, String.Format("AEM{0}NOTCONFIGURED", aemNum))

         'Update AEM anaog input/output variables
         UpdateAemRangeVariables(logicVariables, String.Format("AEM{0}INPUT", aemNum), 8)
         UpdateAemRangeVariables(logicVariables, String.Format("AEM{0}RTDINPUT", aemNum), 8)
         UpdateAemRangeVariables(logicVariables, String.Format("AEM{0}OUTPUT", aemNum), 4)

         'set limits for AEM PROT
         UpdateAemProtectionVariables(logicVariables, String.Format("AEM{0}PROT", aemNum), 8)
         UpdateAemProtectionVariables(logicVariables, String.Format("AEM{0}RTDPROT", aemNum), 8)
         UpdateAemProtectionVariables(logicVariables, String.Format("AEM{0}TCPROT", aemNum), 2)
      End If

   End Sub

   ''' <summary>
   ''' For example, prefix "AEM2INPUT" with count 8 gives AEM2INPUT1RANGE through AEM2INPUT8RANGE,
   ''' plus the RANGEALM and RANGEPALM sets, 24 names.
   ''' </summary>
   Private Sub UpdateAemRangeVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables, ByVal prefix As String, ByVal count As Integer)

      UpdateVariableList(logicVariables, prefix, "RANGE", count, 1)
      UpdateVariableList(logicVariables, prefix, "RANGEALM", count, 1)
      UpdateVariableList(logicVariables, prefix, "RANGEPALM", count, 1)

   End Sub

   ''' <summary>
   ''' Covers 4 thresholds by 3 suffixes for each index. For example, "AEM1PROT" with 8 gives names
   ''' like AEM1PROT3THRESH2ALM, 96 in all; "AEM1TCPROT" with 2 gives 24.
   ''' </summary>
   Private Sub UpdateAemProtectionVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables, ByVal prefix As String, ByVal count As Integer)

      For thresholdNum As Integer = 1 To 4
         UpdateVariableList(logicVariables, prefix, String.Format("THRESH{0}TRIP", thresholdNum), count, 1)
         UpdateVariableList(logicVariables, prefix, String.Format("THRESH{0}ALM", thresholdNum), count, 1)
         UpdateVariableList(logicVariables, prefix, String.Format("THRESH{0}PALM", thresholdNum), count, 1)
      Next

   End Sub
   ''' <summary>
   ''' Builds each name as prefix, number, suffix for numbers from startIndex through count
   ''' inclusive, so count is the last index. For example, ("CEM1OUTPUT", "", 24, 19) gives
   ''' CEM1OUTPUT19 through CEM1OUTPUT24. A startIndex above count produces nothing.
   ''' </summary>
   Private Sub UpdateVariableList(ByVal logicVariables As DeviceData.DeviceLogicVariables, ByVal prefix As String, ByVal suffix As String, ByVal count As Integer,
                                  Optional ByVal startIndex As Integer = 1, Optional ByVal state As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.Visible_Disabled)

      For varNum As Integer = startIndex To count
         Dim pointName As String = String.Format("{0}{1}{2}", prefix, varNum, suffix)
         UpdateVariable(logicVariables, pointName, state)
      Next

   End Sub

   ''' <summary>
   ''' Both the name lookup and the set are inside the Try, so a name missing from the collection is
   ''' only logged and the caller goes on to the next name.
   ''' </summary>
   Private Sub UpdateVariable(ByVal logicVariables As DeviceData.DeviceLogicVariables, ByVal pointName As String,
                              Optional ByVal state As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.Visible_Disabled)

      Try
         logicVariables(pointName).SetEnabledStatus(state, False)
      Catch ex As Exception
         log.Error(ex)
      End Try

   End Sub

   ''' <summary>
   ''' Runs only for the Basic bus input style, in step with UpdateBus2Elements; the five BUS2
   ''' status variables are forced to Enabled_NotToggleable instead of grayed out.
   ''' </summary>
   Private Sub UpdateBus2Variables(ByVal logicVariables As DeviceData.DeviceLogicVariables)
      'update bus 2 variables if bus input option is not set for Phase  RMS-Phase or RMS Slip
      If (_dgc2020HD.BusInputStyle(SettingsCollection.SettingCollectionTypeEnum.Setpoint) = IDGC2020HD.BusInputs.Basic) Then
         UpdateVariable(logicVariables, "BUS2CONDITIONDEAD", LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable)
         UpdateVariable(logicVariables, "BUS2CONDITIONFAILED", LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable)
         UpdateVariable(logicVariables, "BUS2CONDITIONSTABLE", LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable)
         UpdateVariable(logicVariables, "BUS2FORWARDROTATION", LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable)
         UpdateVariable(logicVariables, "BUS2REVERSEROTATION", LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable)
      End If
   End Sub

   ''' <summary>
   ''' Each of the four programmable alarm settings is converted with CInt and compared with 0; a
   ''' non-zero value leaves its element unchanged.
   ''' </summary>
   Private Sub UpdateRDPElements(ByVal logicElements As DeviceData.LogicElements)

      'If enable RDP programmable prealarm1 app option is off (0), then grey out RDPPROGPREALM1
      If CInt(App.GetSettingValue("RemoteDisplayPanel.EnableProgPreAlm1")) = 0 Then
         logicElements("RDPPROGPREALM1", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
      End If
      'If enable RDP programmable prealarm2 app option is off (0), then grey out RDPPROGPREALM2
      If CInt(App.GetSettingValue("RemoteDisplayPanel.EnableProgPreAlm2")) = 0 Then
         logicElements("RDPPROGPREALM2", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
      End If
      'If enable RDP programmable alarm1 app option is off (0), then grey out RDPPROGALM1
      If CInt(App.GetSettingValue("RemoteDisplayPanel.EnableProgAlm1")) = 0 Then
         logicElements("RDPPROGALM1", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
      End If
      'If enable RDP programmable alarm2 app option is off (0), then grey out RDPPROGALM2
      If CInt(App.GetSettingValue("RemoteDisplayPanel.EnableProgAlm2")) = 0 Then
         logicElements("RDPPROGALM2", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
      End If

   End Sub

   ''' <summary>
   ''' Same two passes as UpdateBreakerFunction, but over variables, with a fixed list of names for
   ''' the second pass.
   ''' </summary>
   Private Sub UpdateBreakerVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables)

      'disable breaker functions if the breaker function of the variable is not selected
      For Each DeviceLogicVariable As DeviceData.DeviceLogicVariables.DeviceLogicVariable In logicVariables.LogicVariables

         If DeviceLogicVariable.EnabledStatus <> LogicHelpers.EnabledStatusEnum.Disabled AndAlso _
            Not CType(App, IDGC2020HD).Rules.BreakerConfigurationAppOptionCheck(DeviceLogicVariable.ApplicationField, SettingsCollection.SettingCollectionTypeEnum.Setpoint) Then
            Dim modify As Boolean
            'If selected breaker option is GenMains Breaker, Tie Breaker must be disabled.
            modify = DeviceLogicVariable.ApplicationField.Contains(MINUS_TIE_BREAKER_RULE) AndAlso _dgc2020HD.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Setpoint)
            DeviceLogicVariable.SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, modify)
         End If

      Next

      'disable breaker function logics that depend on system group and mains breaker status when break break option is app option -600990036 is false. 
      'This app option is feedback indicator to work with breakers other than (Deif - 706/1869, EMB ED150/250, RDM RGC-2 Rockwell, and NT Scada USB-HM101)

      Dim BreakerDependendentAppOptionIsOff As Boolean = CBool(_dgc2020HD.GetSettingValueByKey("600990036"))

      ' 24 system breaker and bus status variables; each one is grayed out only when it is not
      ' already Disabled and the 600990036 setting converts to False.
      For Each breakerVariable As String In New String() {"SYSGENBKRCLOSED", "SYSGROUPBREAKERSTATUS", "SYSGROUPBREAKEROKTOCLOSE", "SYSGROUPBKRFAILTOCLOSE", "SYSGROUPBKRFAILTOOPEN", _
                                                           "SYSGROUPBUSDEAD", "SYSGROUPBUSFAILED", "SYSGROUPBUSFWROTATION", "SYSGROUPBUSREVROTATION", "SYSGROUPBUSSTABLE", _
                                                           "SYSMAINSBREAKERSTATUS", "SYSMAINSBREAKEROKTOCLOSE", "SYSMAINSBKRFAILTOCLOSE", "SYSMAINSBKRFAILTOOPEN", _
                                                           "SYSMAINSBUSDEAD", "SYSMAINSBUSFAILED", "SYSMAINSBUSFWROTATION", "SYSMAINSBUSREVROTATION", "SYSMAINSBUSSTABLE", _
                                                           "SYSLOADBUSDEAD", "SYSLOADBUSFAILED", "SYSLOADBUSFWROTATION", "SYSLOADBUSREVROTATION", "SYSLOADBUSSTABLE"}

         If logicVariables(breakerVariable).EnabledStatus <> LogicHelpers.EnabledStatusEnum.Disabled AndAlso Not BreakerDependendentAppOptionIsOff Then

            logicVariables(breakerVariable).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)

         End If

      Next

   End Sub

   ''' <summary>
   ''' Applies one setting to BCASTLOGIC1 through BCASTLOGIC128 (instance 1).
   ''' </summary>
   Private Sub UpdateBroadcastLogicElements(logicElements As DeviceData.LogicElements)

      Dim showHddaRelatedLogic As Boolean = CBool(App.GetSettingValueByKey("1913200")) 'True if app setting Show HDDA Related Logic == 1

      For bcNum As Integer = 1 To 128

         Dim elementName As String = String.Format("BCASTLOGIC{0}", bcNum)
         ' When the setting is True, nothing in the loop changes; when False, every element that
         ' is not Disabled is set to Visible_Disabled.
         If logicElements(elementName, 1).EnabledStatus <> LogicHelpers.EnabledStatusEnum.Disabled AndAlso Not showHddaRelatedLogic Then

            logicElements(elementName, 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)

         End If

      Next

   End Sub

   ''' <summary>
   ''' Maps the setting name to its object id, looks up the screen object for the active CC, and
   ''' divides the raw value by that object's unit multiplier. For example, a raw value of 5000 with
   ''' multiplier 1000 returns "5". Any lookup or conversion failure returns "**ERROR**". A
   ''' multiplier of 0 does not throw, because Double division gives infinity or NaN.
   ''' </summary>
   Private Function UpdateLogicTimerSetting(ByVal settingName As String) As String

      Dim ret As String

      Try
         'Get the object id for this setting
         Dim objectId As String = App.Dac.SettingNames(settingName).ObjectId

         'Get the multiplier for this setting
         Dim multiplier As Double = App.Dac.ScreenObjects(objectId, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Setpoint)).ElementAttribute("").Unit.GetMultiplier()

         'Divide by the multiplier to get the right value
         ret = (CDbl(App.GetSettingValue(settingName)) / multiplier).ToString

      Catch ex As Exception
         log.Error(ex)
         ret = "**ERROR**"
      End Try

      Return ret

   End Function

   ''' <summary>
   ''' Only items whose ApplicationField is a custom equation containing "+VRM" are touched. They
   ''' become CCValue_Required when the VOIP Remote Monitoring function is available, otherwise
   ''' Visible_Disabled.
   ''' </summary>
   Private Sub UpdateVRMLogicElements(ByVal logicElements As DeviceData.LogicElements)
      'if +VRM is found in the custom logic equation, then gray out logic elements if +VRM function is disabled by app option VOIP Remote Monitoring
      'this function modifies logic elements of the custom logic equations but not custom logic elements
      Dim modifyLogic As Boolean

      ' True when the function is not disabled by style in the setpoint settings.
      modifyLogic = Not CType(Me.App, MainLibrary.IFunctionDisabledApp).IsFunctionDisabledbyStyle(FunctionListEnum.VOIP_Remote_Monitoring, "", SettingsCollection.SettingCollectionTypeEnum.Setpoint)

      For Each logicElement As DeviceData.LogicElements.LogicElement In logicElements.Elements

         If logicElement.EnabledStatus <> LogicHelpers.EnabledStatusEnum.Disabled AndAlso Not String.IsNullOrWhiteSpace(logicElement.ApplicationField) Then

            ' The "Custom:" prefix is matched ignoring case, but "+VRM" is matched
            ' case-sensitively. For example, "custom:X+VRM" matches, and "Custom:X+vrm" does not.
            If logicElement.ApplicationField.StartsWith("Custom:", StringComparison.OrdinalIgnoreCase) AndAlso logicElement.ApplicationField.Contains(PLUS_VRM_RULE) Then
               If modifyLogic Then
                  'VRM function is enabled by app option VOIP Remote Monitoring
                  logicElement.SetEnabledStatus(LogicHelpers.EnabledStatusEnum.CCValue_Required, False)
               Else
                  'VRM function is disabled by app option VOIP Remote Monitoring, gray out logic elements
                  logicElement.SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
               End If
            End If
         End If

      Next

   End Sub

   ''' <summary>
   ''' Variable counterpart of UpdateVRMLogicElements with the same match and the same two outcomes.
   ''' </summary>
   Private Sub UpdateVRMLogicSettings(ByVal logicVariables As DeviceData.DeviceLogicVariables)

      'if +VRM is found in the custom logic equation, then gray out logic variables if +VRM function is disabled by app option VOIP Remote Monitoring
      'this function modifies custom logic variables
      Dim modifyLogic As Boolean

      modifyLogic = Not CType(Me.App, MainLibrary.IFunctionDisabledApp).IsFunctionDisabledbyStyle(FunctionListEnum.VOIP_Remote_Monitoring, "", SettingsCollection.SettingCollectionTypeEnum.Setpoint)

      For Each DeviceLogicVariable As DeviceData.DeviceLogicVariables.DeviceLogicVariable In logicVariables.LogicVariables

         If DeviceLogicVariable.EnabledStatus <> LogicHelpers.EnabledStatusEnum.Disabled Then

            ' Same case rules as the element version: the prefix ignores case, and "+VRM" must
            ' match exactly.
            If DeviceLogicVariable.ApplicationField.StartsWith("Custom:", StringComparison.OrdinalIgnoreCase) AndAlso DeviceLogicVariable.ApplicationField.Contains(PLUS_VRM_RULE) Then
               If modifyLogic Then
                  'VRM function is enabled by app option VOIP Remote Monitoring
                  DeviceLogicVariable.SetEnabledStatus(LogicHelpers.EnabledStatusEnum.CCValue_Required, False)
               Else
                  'VRM function is disabled by app option VOIP Remote Monitoring, gray out logic variables
                  DeviceLogicVariable.SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled, False)
               End If
            End If
         End If

      Next

   End Sub

   ''' <summary>
   ''' Same matching pattern as the VRM helper, with "+LoadAnticipation", but the disabled outcome
   ''' is Enabled_NotToggleable rather than Visible_Disabled. InfoCall scopes the whole method in
   ''' the logger.
   ''' </summary>
   Private Sub UpdateLoadAnticipationElements(ByVal logicElements As DeviceData.LogicElements)
      Using log.InfoCall
         Dim modifyLogic As Boolean

         ' With an active CC value below 6, nothing is changed, and earlier helpers' statuses
         ' stand.
         If Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Setpoint).CCValue >= 6 Then

            modifyLogic = Not CType(Me.App, MainLibrary.IFunctionDisabledApp).IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.Load_Anticipation, "", SettingsCollection.SettingCollectionTypeEnum.Setpoint)

            For Each logicElement As DeviceData.LogicElements.LogicElement In logicElements.Elements

               If logicElement.EnabledStatus <> LogicHelpers.EnabledStatusEnum.Disabled AndAlso Not String.IsNullOrWhiteSpace(logicElement.ApplicationField) Then
                  ' An element needs both the case-insensitive "Custom:" prefix and the
                  ' case-sensitive "+LoadAnticipation" tag.
                  If logicElement.ApplicationField.StartsWith("Custom:", StringComparison.OrdinalIgnoreCase) AndAlso logicElement.ApplicationField.Contains("+LoadAnticipation") Then
                     If modifyLogic Then
                        'Load anticipation App options are set to enable the Function
                        logicElement.SetEnabledStatus(LogicHelpers.EnabledStatusEnum.CCValue_Required, False)
                     Else
                        'Load anticipation App options are set to disable the Function
                        logicElement.SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable, False)
                     End If
                  End If
               End If
            Next
         End If
      End Using
   End Sub

   ''' <summary>
   ''' Variable counterpart of UpdateLoadAnticipationElements with the same CC limit, match and
   ''' outcomes.
   ''' </summary>
   Private Sub UpdateLoadAnticipationLogicSettings(ByVal logicVariables As DeviceData.DeviceLogicVariables)

      If Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Setpoint).CCValue >= 6 Then
         'update logic anticipation elements only if CC6+

         Dim modifyLogic As Boolean

         modifyLogic = Not CType(Me.App, MainLibrary.IFunctionDisabledApp).IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.Load_Anticipation, "", SettingsCollection.SettingCollectionTypeEnum.Setpoint)

         For Each DeviceLogicVariable As DeviceData.DeviceLogicVariables.DeviceLogicVariable In logicVariables.LogicVariables

            If DeviceLogicVariable.EnabledStatus <> LogicHelpers.EnabledStatusEnum.Disabled Then

               If DeviceLogicVariable.ApplicationField.StartsWith("Custom:", StringComparison.OrdinalIgnoreCase) AndAlso DeviceLogicVariable.ApplicationField.Contains("+LoadAnticipation") Then
                  If modifyLogic Then
                     'Load anticipation App options are set to enable the Function
                     DeviceLogicVariable.SetEnabledStatus(LogicHelpers.EnabledStatusEnum.CCValue_Required, False)
                  Else
                     'Load anticipation App options are set to disable the Function
                     DeviceLogicVariable.SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Enabled_NotToggleable, False)
                  End If
               End If
            End If

         Next

      End If
   End Sub

   'gray out battery charger variables that do not apply to the configured BC1/2 Canbus Type
   Private Sub UpdateBatteryChargerVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables)

      ' Two independent checks per charger. A charger type of None grays out 8 general variables,
      ' and any type other than Sens grays out 12 more. So None, which is also not Sens, grays out
      ' all 20, while Sens grays out none.
      If Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Setpoint).CCValue >= 7 Then  'uppdate battery charger variables only if CC7+

         'if no BatteryCharger 1 Canbus Type is set, then gray out the variables of battery charger (bc) 1
         If _dgc2020HD.BatteryCharger1CanbusType(SettingsCollection.SettingCollectionTypeEnum.Setpoint) = IDGC2020HD.BatteryChargerCanbusTypes.None Then
            ' Default state of UpdateVariable, so these become Visible_Disabled.
            UpdateVariable(logicVariables, "BATTERYCHARGER1COMMSFAIL")
            UpdateVariable(logicVariables, "BATTERY1FAILURE")
            UpdateVariable(logicVariables, "CHARGER1FAIL")
            UpdateVariable(logicVariables, "BATTERYCHARGER1ACOFF")

            UpdateVariable(logicVariables, "BATRYCHRGR1COMMSFAILPALM")
            UpdateVariable(logicVariables, "BATTERY1FAILUREPALM")
            UpdateVariable(logicVariables, "CHARGER1FAILPALM")
            UpdateVariable(logicVariables, "BATTERYCHARGER1ACOFFPALM")

         End If

         'if BatteryCharger 1 Canbus Type is not Sens, then gray out the Sens specific variables
         If (_dgc2020HD.BatteryCharger1CanbusType(SettingsCollection.SettingCollectionTypeEnum.Setpoint) <> IDGC2020HD.BatteryChargerCanbusTypes.Sens) Then
            ' Sens-only status and pre-alarm variables for charger 1.
            UpdateVariable(logicVariables, "BATTERYCHARGER1THERMLIMIT")
            UpdateVariable(logicVariables, "BATTERYCHARGER1HIOUTVOUTS")
            UpdateVariable(logicVariables, "BATTERYCHARGER1LOOUTVOLTS")
            UpdateVariable(logicVariables, "BATRYCHRGR1LOCRANKVOLTS")
            UpdateVariable(logicVariables, "BATRYCHRGR1INVALIDSETTING")
            UpdateVariable(logicVariables, "BATRYCHRGR1SINGLEUNITFAIL")

            UpdateVariable(logicVariables, "BATRYCHRGR1THERMLIMITPALM")
            UpdateVariable(logicVariables, "BATRYCHRGR1HIOUTVOUTSPALM")
            UpdateVariable(logicVariables, "BATRYCHRGR1LOOUTVOLTSPALM")
            UpdateVariable(logicVariables, "BATRYCHG1LOCRANKVOLTSPALM")
            UpdateVariable(logicVariables, "BATRYCHG1INVLDSETTINGPALM")
            UpdateVariable(logicVariables, "BATRYCHG1SNGLUNITFAILPALM")
         End If

         'if no BatteryCharger 2 Canbus Type is set, then gray out the variables of battery charger (bc) 2
         If _dgc2020HD.BatteryCharger2CanbusType(SettingsCollection.SettingCollectionTypeEnum.Setpoint) = IDGC2020HD.BatteryChargerCanbusTypes.None Then
            ' Charger 2 repeats the charger 1 checks with its own setting and names.
            UpdateVariable(logicVariables, "BATTERYCHARGER2COMMSFAIL")
            UpdateVariable(logicVariables, "BATTERY2FAILURE")
            UpdateVariable(logicVariables, "CHARGER2FAIL")
            UpdateVariable(logicVariables, "BATTERYCHARGER2ACOFF")

            UpdateVariable(logicVariables, "BATRYCHRGR2COMMSFAILPALM")
            UpdateVariable(logicVariables, "BATTERY2FAILUREPALM")
            UpdateVariable(logicVariables, "CHARGER2FAILPALM")
            UpdateVariable(logicVariables, "BATRYCHRGR2ACOFFPALM")

         End If

         'if BatteryCharger 2 Canbus Type is not Sens, then gray out the Sens specific variables
         If (_dgc2020HD.BatteryCharger2CanbusType(SettingsCollection.SettingCollectionTypeEnum.Setpoint) <> IDGC2020HD.BatteryChargerCanbusTypes.Sens) Then
            ' Sens-only variables for charger 2.
            UpdateVariable(logicVariables, "BATTERYCHARGER2THERMLIMIT")
            UpdateVariable(logicVariables, "BATTERYCHARGER2HIOUTVOUTS")
            UpdateVariable(logicVariables, "BATTERYCHARGER2LOOUTVOLTS")
            UpdateVariable(logicVariables, "BATRYCHRGR2LOCRANKVOLTS")
            UpdateVariable(logicVariables, "BATRYCHRGR2INVALIDSETTING")
            UpdateVariable(logicVariables, "BATRYCHRGR2SINGLEUNITFAIL")

            UpdateVariable(logicVariables, "BATRYCHRGR2THERMLIMITPALM")
            UpdateVariable(logicVariables, "BATRYCHRGR2HIOUTVOUTSPALM")
            UpdateVariable(logicVariables, "BATRYCHRGR2LOOUTVOLTSPALM")
            UpdateVariable(logicVariables, "BATRYCHG2LOCRANKVOLTSPALM")
            UpdateVariable(logicVariables, "BATRYCHG2INVLDSETTINGPALM")
            UpdateVariable(logicVariables, "BATRYCHG2SNGLUNITFAILPALM")
         End If

      End If

   End Sub


#End Region

End Class
