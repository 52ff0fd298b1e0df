' Adjusts which logic elements and logic variables of a device configuration are enabled, and
' migrates saved logic pic files to newer point names. The overridden UpdateLogicElements and
' UpdateLogicVariables hooks each call a fixed sequence of private helpers. Each helper looks up
' points by name in the collection it is given and calls SetEnabledStatus, mostly to switch off
' points whose feature the settings leave unconfigured. Initialize must run first, because it
' stores the typed application reference that the hardware and breaker helpers read. The
' changeable-setting hooks send names containing "plcTimer" to a value conversion, and
' UpdateLogicPicFile rewrites a pic file through replacements chosen by its revision number.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2.LogicHelpers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData.LogicElements
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Device-specific rules layered on BaseDeviceLogicRules; the base class decides when the
''' overridden hooks below are called.
''' </summary>
Public Class DeviceLogicRules
  Inherits BaseDeviceLogicRules

  ''' <summary>
  ''' Shared logger for this class; every helper's Catch block writes the exception here instead of
  ''' rethrowing it.
  ''' </summary>
  Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020.DeviceLogicRules")

  ''' <summary>
  ''' Typed view of the application passed to Initialize; it stays Nothing until Initialize runs, so
  ''' the hardware check and breaker helpers cannot run before then.
  ''' </summary>
  Private _dgc2020 As IDGC2020

  Public Sub New()
  End Sub

#Region "Public Properties"

#End Region

#Region "Overrides"
  Public Overrides Sub Initialize(ByVal app As IApplication)
    ' The implicit conversion from IApplication fails here if the application object does not
    ' implement the device interface. The field is assigned before the base initialization runs.
    _dgc2020 = app
    MyBase.Initialize(app)
  End Sub

  ''' <summary>
  ''' Checks for custom changeable setting names and if the setting name given is a custom changeable setting.
  ''' </summary>
  ''' <param name="settingName"></param>
  ''' <returns>The name to use when obtaining the setting description.</returns>
  ''' <remarks>Overridden by the derived class to check for custom changeable settings.</remarks>
  Protected Overrides Function GetCustomChangeableSettingName(ByVal settingName As String) As String
    ' String.Contains is case-sensitive, so only names with exactly "plcTimer" in them are treated
    ' as custom here; the name itself is returned unchanged.
    If settingName.Contains("plcTimer") Then
      Return settingName
    Else
      Return MyBase.GetCustomChangeableSettingName(settingName)
    End If

  End Function

  ''' <summary>
  ''' Updates custom Changeable Setting Descriptions based upon plc code version.
  ''' </summary>
  ''' <param name="customType">The type of custom changeable description.</param>
  ''' <param name="settingName">The setting name.</param>
  ''' <returns>True if the name was updated, otherwise false.</returns>
  ''' <remarks>Method is overridden in the base class to perform custom changeable setting 
  ''' updates.</remarks>
  Protected Overrides Function UpdateCustomChangeableDescription(
       ByVal customType As BaseDeviceLogicRules.ChangeableDescriptionEnum, ByVal settingName As String) As String
    ' Base class must be called too.
    If customType = ChangeableDescriptionEnum.LogicTimer AndAlso settingName.Contains("plcTimer") Then
      ' Only the LogicTimer description type combined with a "plcTimer" name gets the converted
      ' value; a "plcTimer" name with any other type falls through to the base class.
      Return UpdateLogicTimerSetting(settingName)
    Else
      Return MyBase.UpdateCustomChangeableDescription(customType, settingName)
    End If
  End Function

  ''' <summary>
  ''' The helpers run in this order against the same collection. UpdateProtectionFunctions enables
  ''' its trip points outside any Try, so a failed lookup there propagates and skips
  ''' UpdateStartPreStartRunFunctions.
  ''' </summary>
  Protected Overrides Sub UpdateLogicElements(ByVal logicElements As LogicElements)
    UpdateHardwareV3Functions(logicElements)
    UpdatDraleriaSpeedDemandSwitch(logicElements)
    UpdateModemDialoutFunction(logicElements)
    UpdateSyncFunctions(logicElements)
    UpdateBrkFunctions(logicElements)
    UpdateProtectionFunctions(logicElements)
    UpdateStartPreStartRunFunctions(logicElements)
  End Sub

  ''' <summary>
  ''' UpdateObsoleteLogicPoint runs last and has no Try, so an exception from it reaches the caller
  ''' only after the other four helpers have finished.
  ''' </summary>
  Protected Overrides Sub UpdateLogicVariables(ByVal logicVariables As DeviceLogicVariables)
    UpdateBrkVariables(logicVariables)
    UpdateProtectionVariables(logicVariables)
    UpdatePhysicalOutputVariables(logicVariables)
    UpdateRemoteInputsOutputs(logicVariables)
    UpdateObsoleteLogicPoint(logicVariables)
  End Sub

  Public Overrides Function UpdateLogicPicFile(ByVal fileName As String, ByVal xmlFileVersion As String
               ) As Boolean
    Try
      ' The revision is the text after the first "=" in the version string, so "x=5" gives 5. A
      ' string without "=" or with a non-numeric part throws, and the Catch below then returns
      ' False before the file is touched.
      Dim revision As Integer = CInt(xmlFileVersion.Split("=")(1))
      Dim sPic As String

      ' Need to ensure xml data is well formatted in case user saved after manual update.
      Using reader As New IO.StreamReader(fileName)
        ' The whole file is read into memory, and all replacements are applied to this one string
        ' before anything is written back.
        sPic = reader.ReadToEnd()
        reader.Close()
      End Using
      ' The blocks are cumulative rather than exclusive. For revision 5, the <=5, <=6 and <=7
      ' blocks all run, while the revision-1 and <=4 blocks are skipped. Revision 1 gets every
      ' block in order.
      If revision = 1 Then
        ' Surrounding quotes restrict the match to a whole quoted name, so "51TRIP" in quotes is
        ' renamed while "51-1TRIP" is left alone. The O- prefixed form on the next line is
        ' replaced as a plain substring.
        sPic = Replace(sPic, String.Format("{0}51TRIP{0}", """"), String.Format("{0}51-1TRIP{0}", """"))
        sPic = Replace(sPic, "O-51TRIP", "O-51-1TRIP")
        sPic = Replace(sPic, String.Format("{0}27TRIP{0}", """"), String.Format("{0}27-1TRIP{0}", """"))
        sPic = Replace(sPic, "O-27TRIP", "O-27-1TRIP")
        sPic = Replace(sPic, String.Format("{0}59TRIP{0}", """"), String.Format("{0}59-1TRIP{0}", """"))
        sPic = Replace(sPic, "O-59TRIP", "O-59-1TRIP")
        sPic = Replace(sPic, String.Format("{0}ENGKWOVRLDPALM{0}", """"), String.Format("{0}ENGKWOVRLD1PALM{0}", """"))
      End If
      If revision <= 4 Then
        ' A revision-1 file passes through the first block and then this one, so its names reach
        ' their final form within one call.
        sPic = Replace(sPic, "O-32TRIP", "O-32RTRIP")
        sPic = Replace(sPic, String.Format("{0}32TRIP{0}", """"), String.Format("{0}32RTRIP{0}", """"))
      End If
      If revision <= 5 Then
        ' Replace works on substrings, so any longer name containing PARTOMAINSPAR is shortened as
        ' well.
        sPic = Replace(sPic, "PARTOMAINSPAR", "PARTOMAINS")
      End If
      If revision <= 6 Then
        Dim oldName As String
        Dim newName As String

        ' The setting names in Revision 6 are not consistent with Revision 7 of the DGC-2020 s2c file.
        ' The pic names are correct.
        oldName = "27-1UNDRVLTTRIPSTATUS"
        newName = "27-1TRIP"
        ' Each old/new pair is wrapped in double quotes before replacing, so only exact quoted
        ' names change, for example "32REVPWRTRIPSTATUS" becomes "32RTRIP".
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "27-2UNDRVLTTRIPSTATUS"
        newName = "27-2TRIP"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "32REVPWRTRIPSTATUS"
        newName = "32RTRIP"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "40LOSSEXCTRIPSTATUS"
        newName = "40TRIP"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "47PH_IMBTRIPSTATUS"
        newName = "47TRIP"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "51-1OCURRTRIPSTATUS"
        newName = "51-1TRIP"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "51-2OCURRTRIPSTATUS"
        newName = "51-2TRIP"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "51-3OCURRTRIPSTATUS"
        newName = "51-3TRIP"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "59-1OVOLTTRIPSTATUS"
        newName = "59-1TRIP"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "59-2OVOLTTRIPSTATUS"
        newName = "59-2TRIP"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "78VECSHFTTRIPSTATUS"
        newName = "78TRIP"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "81ROCOFTRIPSTATUS"
        newName = "81ROCOFTRIP"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "81OFRQTRIPSTATUS"
        newName = "81OTRIP"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "81UFRQTRIPSTATUS"
        newName = "81UTRIP"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "GENBREAKERSTATUS"
        newName = "GENBRKSTA"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")

        oldName = "MAINSBREAKERSTATUS"
        newName = "MAINSBRKSTA"
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")
      End If
      If revision <= 7 Then
        Dim oldName As String
        Dim newName As String

        ' The setting names in Revision 7 are not consistent with Revision 8 of the DGC-2020 s2c file.
        ' The pic names are correct.
        oldName = "BATOVOLTPALM"
        newName = "HIBATOVOLTPALM"
        ' Same quoted whole-name replacement as the revision-6 block; this block also applies to
        ' every lower revision.
        sPic = Replace(sPic, """" & oldName & """", """" & newName & """")
      End If
      ' Write out the altered data.
      Using writer As New IO.StreamWriter(fileName)
        ' The file is overwritten even when no block matched, for example at revision 8 or above,
        ' so the content is written back unchanged.
        writer.Write(sPic)
        writer.Flush()
        writer.Close()
      End Using

      log.Info("Logic pic file updated.")
      Return True
    Catch ex As Exception

      log.Error("UpdateLogicPicFile: An error was generated while updating the logic pic file.")
      log.Error(ex)
      ' Any failure in parsing, reading, replacing or writing is logged and reported as False
      ' instead of being thrown to the caller.
      Return False
    End Try
  End Function

#End Region

#Region "Private Methods"

  ''' <summary>
  ''' Alarm functions only exist on hardware version 3. 
  ''' For earlier versions, disable the off functions  
  ''' </summary>
  Private Sub UpdateHardwareV3Functions(ByVal logicElements As LogicElements)
    ' The value returned by the application's indexer for the Actual collection is converted to an
    ' integer. When it is anything other than 3, the four ALTVOLT override points are switched off
    ' in every configuration. The conversion itself sits outside the Try, so its failure
    ' propagates.
    If (CInt(_dgc2020(SettingsCollection.SettingCollectionTypeEnum.Actual)) <> 3) Then
      Try
        ' All four lookups share one Try, so if one name is missing, the remaining ones are not
        ' disabled.
        logicElements("ALTVOLT1OVR", 1).SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
        logicElements("ALTVOLT2OVR", 1).SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
        logicElements("ALTVOLT3OVR", 1).SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
        logicElements("ALTVOLT4OVR", 1).SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)

      Catch ex As Exception
        log.Error(ex)
      End Try
    End If
  End Sub

  Private Function UpdateLogicTimerSetting(ByVal settingName As String) As String
    Try
      ' The setting name is mapped to its screen object, and the unit multiplier of that object's
      ' element attribute is taken from the active Actual configuration.
      Dim objID As String = App.Dac.SettingNames(settingName).ObjectId
      Dim multiplier As Double = App.Dac.ScreenObjects(objID, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Actual)).ElementAttribute("").Unit.GetMultiplier

      ' The stored value is divided by the unit multiplier. For example, a setting value of 5000
      ' with a multiplier of 1000 returns "5".
      Return (CDbl(App.GetSettingValue(settingName)) / multiplier).ToString

    Catch ex As Exception
      log.Error(ex)
      ' Any lookup or conversion failure produces the literal "**ERROR**" text as the description
      ' value instead of an exception.
      Return "**ERROR**"
    End Try
  End Function


  Private Sub UpdateObsoleteLogicPoint(ByVal logicVaribales As DeviceLogicVariables)
    ' Only an Actual CC value of exactly 26 skips this. Every other value, above or below, enables
    ' LOWDPFTEMPADDLOAD for CCRev2.
    If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Actual).CCValue <> 26 Then
      logicVaribales("LOWDPFTEMPADDLOAD").SetEnabledStatus(EnabledStatusEnum.CCRev2, True)
    End If
  End Sub
  ''' <summary>
  ''' Fault Logic must be configured
  ''' (Genset Software Cannot be 0 = Config)
  ''' can not Warn/Trip 
  ''' </summary>
  Private Sub UpdateProtectionFunctions(ByVal logicElements As LogicElements)
    ' Each protection point has two indexed entries, and the CC value decides which one is the
    ' trip and which is the alarm. At CC 25, trip is index 2 and alarm is index 1; from 26 on, the
    ' two swap.
    Dim tripIndex As Integer = 2
    Dim alarmIndex As Integer = 1
    If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Actual).CCValue >= 26 Then
      tripIndex = 1 'enabled from user
      alarmIndex = 2
    End If
    ' The thirteen trip entries are enabled for CCRev2 regardless of protection mode, and outside
    ' the Try, so a missing name here stops the method.
    logicElements("27-1TRIP", tripIndex).SetEnabledStatus(EnabledStatusEnum.CCRev2, True)
    logicElements("27-2TRIP", tripIndex).SetEnabledStatus(EnabledStatusEnum.CCRev2, True)
    logicElements("32RTRIP", tripIndex).SetEnabledStatus(EnabledStatusEnum.CCRev2, True)
    logicElements("40TRIP", tripIndex).SetEnabledStatus(EnabledStatusEnum.CCRev2, True)
    logicElements("47TRIP", tripIndex).SetEnabledStatus(EnabledStatusEnum.CCRev2, True)
    logicElements("51-1TRIP", tripIndex).SetEnabledStatus(EnabledStatusEnum.CCRev2, True)
    logicElements("51-2TRIP", tripIndex).SetEnabledStatus(EnabledStatusEnum.CCRev2, True)
    logicElements("51-3TRIP", tripIndex).SetEnabledStatus(EnabledStatusEnum.CCRev2, True)
    logicElements("59-1TRIP", tripIndex).SetEnabledStatus(EnabledStatusEnum.CCRev2, True)
    logicElements("59-2TRIP", tripIndex).SetEnabledStatus(EnabledStatusEnum.CCRev2, True)
    logicElements("78TRIP", tripIndex).SetEnabledStatus(EnabledStatusEnum.CCRev2, True)
    logicElements("81ROCOFTRIP", tripIndex).SetEnabledStatus(EnabledStatusEnum.CCRev2, True)
    logicElements("81TRIP", tripIndex).SetEnabledStatus(EnabledStatusEnum.CCRev2, True)

    ' In Config protection mode, the alarm entries of six points are marked FaultDisabled false;
    ' the other seven trip points keep their alarm entries.
    If DirectCast(App, IDGC2020).GenProtection = IDGC2020.GenProtectionModes.Config Then
      Try
        logicElements("51-1TRIP", alarmIndex).SetEnabledStatus(EnabledStatusEnum.FaultDisabled, False)
        logicElements("51-2TRIP", alarmIndex).SetEnabledStatus(EnabledStatusEnum.FaultDisabled, False)
        logicElements("51-3TRIP", alarmIndex).SetEnabledStatus(EnabledStatusEnum.FaultDisabled, False)
        logicElements("47TRIP", alarmIndex).SetEnabledStatus(EnabledStatusEnum.FaultDisabled, False)
        logicElements("78TRIP", alarmIndex).SetEnabledStatus(EnabledStatusEnum.FaultDisabled, False)
        logicElements("81ROCOFTRIP", alarmIndex).SetEnabledStatus(EnabledStatusEnum.FaultDisabled, False)

      Catch ex As Exception
        log.Error(ex)
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Fault Logic must be configured
  ''' (Genset Software Cannot be 0 = Config)
  ''' </summary>
  Private Sub UpdateProtectionVariables(ByVal logicVariables As DeviceLogicVariables)
    ' Mirrors the alarm handling in UpdateProtectionFunctions for the same six names, but on the
    ' variables collection, which is indexed by name only.
    If DirectCast(App, IDGC2020).GenProtection = IDGC2020.GenProtectionModes.Config Then
      Try
        logicVariables("51-1TRIP").SetEnabledStatus(EnabledStatusEnum.FaultDisabled, False)
        logicVariables("51-2TRIP").SetEnabledStatus(EnabledStatusEnum.FaultDisabled, False)
        logicVariables("51-3TRIP").SetEnabledStatus(EnabledStatusEnum.FaultDisabled, False)
        logicVariables("47TRIP").SetEnabledStatus(EnabledStatusEnum.FaultDisabled, False)
        logicVariables("78TRIP").SetEnabledStatus(EnabledStatusEnum.FaultDisabled, False)
        logicVariables("81ROCOFTRIP").SetEnabledStatus(EnabledStatusEnum.FaultDisabled, False)

      Catch ex As Exception
        log.Error(ex)
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Keeps MTUSPDDMDSW entry 1 active only when the application reports the speed command switch as
  ''' enabled.
  ''' </summary>
  Private Sub UpdatDraleriaSpeedDemandSwitch(ByVal logicElements As LogicElements)
    ' The DRALERIA speed demand point is switched off whenever the switch is not enabled.
    If Not DirectCast(App, IDGC2020).IsDraleriaSpeedCommandSwitchEnabled Then
      Try
        logicElements("MTUSPDDMDSW", 1).SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
      Catch ex As Exception
        log.Error(ex)
      End Try
    End If
  End Sub

  Private Sub UpdateModemDialoutFunction(ByVal logicElements As LogicElements)
    ' When the modem mode is N, the MODEM element is disabled for CCRev1 only, and other
    ' configuration statuses are left as they were.
    If DirectCast(App, IModem).Modem = IModem.ModemModes.N Then
      Try
        logicElements("MODEM", 1).SetEnabledStatus(EnabledStatusEnum.CCRev1, False)
      Catch ex As Exception
        log.Error(ex)
      End Try
    End If
  End Sub

  Private Sub UpdateSyncFunctions(ByVal logicElements As LogicElements)
    ' With AutoSync set to None, both the AVR and GOVR elements are switched off in all
    ' configurations; one shared Try covers the pair.
    If DirectCast(App, IDGC2020).AutoSync = IDGC2020.AutoSyncModes.None Then
      Try
        logicElements("AVR", 1).SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
        logicElements("GOVR", 1).SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
      Catch ex As Exception
        log.Error(ex)
      End Try
    End If
  End Sub

#Region "PrestartStartRun"

  Private Sub UpdateStartPreStartRunFunctions(ByVal logicElements As LogicElements)
    ' Initialize to false to avoid config error if settings not populated
    Dim maintainPrestartOutput As Integer = 0
    Dim maintainStartOutput As Integer = 0
    Dim maintainRunOutput As Integer = 0
    ' beginning with CC value 6 the maintain outputs settings are used by the PLC code, not needed prior to that.
    ' Always keep the PreStart Output enabled if PLC code is less than 6.
    If App.LogicPLCCodeCCValue >= 6 Then
      Try
        ' Get the maintain outputs settings value
        Dim settings As SettingsCollection = App.Dac.SettingsFileData.Settings

        ' Each relay-control setting is converted to an integer, where 0 means the output is not
        ' maintained. A missing or non-numeric value throws into the Catch, which resets all three
        ' to 0.
        maintainPrestartOutput = CInt(settings.GetSetting("systemConfigGroup.prestartRelayControlData"))
        maintainStartOutput = CInt(settings.GetSetting("systemConfigGroup.startRelayControlData"))
        maintainRunOutput = CInt(settings.GetSetting("systemConfigGroup.runRelayControlData"))
      Catch ex As Exception
        log.Error("Error updating Start, PreStart and Run config settings.")
        log.Error(ex)
        maintainPrestartOutput = 0  ' Indicates don't maintain
        maintainStartOutput = 0
        maintainRunOutput = 0
      End Try

      ' Each output is disabled independently. For example, prestart 1, start 0 and run 2 disable
      ' only STARTOUTPUT. A read failure disables all three.
      If maintainPrestartOutput = 0 Then
        logicElements("PRESTARTOUT", 1).SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
      End If

      If maintainStartOutput = 0 Then
        logicElements("STARTOUTPUT", 1).SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
      End If

      If maintainRunOutput = 0 Then
        logicElements("RUNOUTPUT", 1).SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
      End If
    End If

  End Sub
#End Region

#Region "Brks"
  ''' <summary>
  ''' Breaker PLC Points Only exist if configured 
  ''' </summary>
  Private Sub UpdateBrkFunctions(ByVal logicElements As LogicElements)
    Try
      ' Both breakers share one Try, so if the generator lookup throws, the mains breaker is never
      ' evaluated.
      UpdateBrkFunction(logicElements, "GENBRK", _dgc2020.GenBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Actual))
      UpdateBrkFunction(logicElements, "MAINSBRK", _dgc2020.MainsBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Actual))

    Catch ex As Exception
      log.Error(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Disables entry 1 of the named breaker element in all configurations when the breaker is not
  ''' configured, and otherwise leaves it unchanged; it never re-enables.
  ''' </summary>
  Private Sub UpdateBrkFunction(ByVal logicElements As LogicElements, ByVal brkElement As String, ByVal configured As Boolean)
    If Not configured Then
      logicElements(brkElement, 1).SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
    End If
  End Sub


  ''' <summary>
  ''' Breaker PLC Points Only exist if configured 
  ''' </summary>
  Private Sub UpdateBrkVariables(ByVal logicVariables As DeviceLogicVariables)
    Try
      ' Calls the three-argument overload below with the status variable names; the generator and
      ' mains calls again share one Try.
      UpdateBrkVariables(logicVariables, "GENBRKSTA", _dgc2020.GenBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Actual))
      UpdateBrkVariables(logicVariables, "MAINSBRKSTA", _dgc2020.MainsBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Actual))

    Catch ex As Exception
      log.Error(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Overload of the single-argument method. It disables the named variable everywhere when the
  ''' breaker is not configured and never re-enables it.
  ''' </summary>
  Private Sub UpdateBrkVariables(ByVal logicVariables As DeviceLogicVariables, ByVal brkElement As String, ByVal configured As Boolean)
    If Not configured Then
      logicVariables(brkElement).SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
    End If
  End Sub
#End Region

#Region "IO"

  Private Sub UpdatePhysicalOutputVariables(ByVal logicVariables As DeviceLogicVariables)
    ' Disable logic for Physical Outputs not configured
    If DirectCast(App, IDGC2020).RelayOutputs = IDGC2020.RelayOutputsModes.A Then
      Try
        'These need to be false for variables.
        logicVariables("OUT5").SetEnabledStatus(EnabledStatusEnum.CCRev1, False)
        logicVariables("OUT6").SetEnabledStatus(EnabledStatusEnum.CCRev1, False)
        logicVariables("OUT7").SetEnabledStatus(EnabledStatusEnum.CCRev1, False)
        logicVariables("OUT8").SetEnabledStatus(EnabledStatusEnum.CCRev1, False)
        logicVariables("OUT9").SetEnabledStatus(EnabledStatusEnum.CCRev1, False)
        logicVariables("OUT10").SetEnabledStatus(EnabledStatusEnum.CCRev1, False)
        logicVariables("OUT11").SetEnabledStatus(EnabledStatusEnum.CCRev1, False)
        logicVariables("OUT12").SetEnabledStatus(EnabledStatusEnum.CCRev1, False)

      Catch ex As Exception
        log.Error(ex)
      End Try
    End If
  End Sub

  Private Sub UpdateRemoteInputsOutputs(ByVal logicVariables As DeviceLogicVariables)
    ' Beginning with CC value 4, remote Input/Output logic points are logically disabled if
    ' the CEM is disabled.
    ' Prior to CC value 4, the CEM is always enabled, so disable logic update processing
    If App.LogicPLCCodeCCValue >= 4 Then
      Dim CemEnabled As String = ""
      Dim CemOutputs As String = "" ' We don't disable remote outputs logically when all are configurable

      Try
        ' Both settings are read before any change. If either read fails, the method exits without
        ' disabling anything.
        CemEnabled = App.Dac.SettingsFileData.Settings.GetSetting("CEMEnabled")
        CemOutputs = App.Dac.SettingsFileData.Settings.GetSetting("communicationConfigGroup.cem1OutputsData")
      Catch ex As Exception
        log.Error(ex)
        Exit Sub
      End Try

      ' Only the exact strings "0" and "1" are handled; anything else, including the empty
      ' default, logs and exits.
      If CemEnabled <> "0" AndAlso CemEnabled <> "1" Then
        log.Info("The data returned for CEMEnabled is unknown.")
        Exit Sub
      End If

      ' With remote I/O turned off, all ten inputs IN17 to IN26 and all twenty-four outputs OUT13
      ' to OUT36 are disabled. One Try covers them, so the first missing name stops the rest.
      If CemEnabled = "0" Then
        ' First disable all inputs
        Try
          'These need to be false for variables
          logicVariables("IN17").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("IN18").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("IN19").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("IN20").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("IN21").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("IN22").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("IN23").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("IN24").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("IN25").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("IN26").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)

          'These need to be false for variables
          logicVariables("OUT13").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT14").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT15").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT16").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT17").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT18").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT19").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT20").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT21").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT22").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT23").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT24").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT25").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT26").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT27").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT28").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT29").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT30").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT31").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT32").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT33").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT34").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT35").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT36").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
        Catch ex As Exception
          log.Error(ex)
        End Try
      End If ' CemEnabled = 0

      ' Second, if Cem is enabled = 1 but the number of remote outputs can be changed, disable the no longer configurable points.
      ' This is default for cc values in setting up screens, prior to 9.
      If (CemEnabled = "1" AndAlso CemOutputs = "0") And App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Actual).CCValue > 8 Then
        Try
          ' Only the top six remote outputs are affected; OUT13 to OUT30 stay enabled in this
          ' case.
          logicVariables("OUT31").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT32").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT33").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT34").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT35").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
          logicVariables("OUT36").SetEnabledStatus(EnabledStatusEnum.AllConfigurations, False)
        Catch ex As Exception
          log.Error(ex)
        End Try
      End If

    End If

  End Sub

#End Region

#End Region

End Class
