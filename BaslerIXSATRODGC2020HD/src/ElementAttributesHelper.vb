' Maps a setting name and an attribute-group string to the configuration membership the setting
' belongs to, usually a unit or mode label from AppConfigOptions. GetConfigurationMembership first
' routes setpoint-handler names by prefix, then switches on the attribute group and reads the
' current unit system, pressure units, CT mode, sender type or analog input types from the
' application, viewed through IDGC2020HD and IAEMex. Groups it does not handle fall through to
' GetConfigurationMembershipForEditorTool, which covers mode-style groups and returns an empty
' string for anything unknown. Every answer is worked out from current settings on each call, and
' no result is stored between calls.
Imports BusInputs = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.BusInputs
Imports ConfigProtectionParams = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.ConfigProtectionParams
Imports CtModes = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.CtModes
Imports MetricPressureUnits = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.MetricPressureUnits
Imports GenProtectionModes = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.GenProtectionModes
Imports Senders = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.Senders
Imports Basler.IXSATRO.DGC_2020HD.AppConfigOptions
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class ElementAttributesHelper
    Private ReadOnly _app As IApplication
    Private ReadOnly _aemApp As IAEMex
    Private ReadOnly _dgc2020HD As Basler.IXSATRO.DGC_2020HD.IDGC2020HD
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.ElementAttributesHelper")

    Public Sub New(ByVal app As IApplication)
        _app = app
        ' Both casts run once here, so a non-null app must also implement IAEMex and IDGC2020HD,
        ' or construction throws InvalidCastException.
        _aemApp = DirectCast(app, IAEMex)
        _dgc2020HD = DirectCast(app, IDGC2020HD)
    End Sub

    Public Function GetConfigurationMembership(ByVal settingName As String, ByVal attributeGroup As String) As String

        ' Setpoint-handler names are matched by prefix before the attribute group is examined, so
        ' these names never reach the SettingNames lookup below.
        If settingName.StartsWith("BaseloadSetpointHandler") OrElse
            settingName.StartsWith("ImportExportSetpointHandler") OrElse
            settingName.StartsWith("PeakShaveSetpointHandler") Then

            Return MainsPowerController.GetConfigurationMembership(_app, settingName, attributeGroup)

        End If

        If settingName.StartsWith("VoltTrimSetpointHandler") Then
            Return "VoltTrimSetpoint"
        End If

        If settingName.StartsWith("KvarSetpointHandler") Then
            Return "KvarSetpoint"
        End If

        If settingName.StartsWith("PfSetpointHandler") Then
            Return "PfSetpoint"
        End If

        ' Both kW setpoint handlers, mains-parallel and islanded, share the BaseloadSetpoint
        ' membership.
        If settingName.StartsWith("KwMainsParallelSetpointHandler") Then
            Return "BaseloadSetpoint"
        End If

        If settingName.StartsWith("KwIslandedSetpointHandler") Then
            Return "BaseloadSetpoint"
        End If

        If settingName.StartsWith("SpeedTrimSetpointHandler") Then
            Return "SpeedTrimSetpoint"
        End If

        ' The lookup runs for every name that passed the prefix checks, even for groups that only
        ' use settingName; later cases read setting.Name.
        Dim setting As SettingNameCollection.SettingName = _app.Dac.SettingNames(settingName)

        Select Case attributeGroup

            Case "_51_Pickup_ATTR",
                "_51_Const_TD_ATTR"
                Return _51Controller.GetConfigurationMembership(_app, settingName, attributeGroup)


            Case "_81_Pickup_ATTR",
                "_81_Time_Delay_ATTR"
                Return _81Controller.GetConfigurationMembership(_app, settingName, attributeGroup)

            Case "CrankDisconnectPressurePSI",
                 "OilPressureAlarmThreshold_ATTR",
                "OilPressurePreAlarmThreshold_ATTR"

                ' Pressure units come from the configuration collection, and a unit outside Bar,
                ' kPa and PSI yields an empty string, whereas GetMeteringOilPressureAttribute
                ' falls back to PSI.
                Select Case _dgc2020HD.PressureUnits(SettingCollectionTypeEnum.Configuration)
                    Case MetricPressureUnits.Bar : Return ConfigProtectBar
                    Case MetricPressureUnits.kPa : Return ConfigProtectkPa
                    Case MetricPressureUnits.PSI : Return ConfigProtectPSI
                    Case Else : Return String.Empty
                End Select

            Case "HighCoolantTempAlarmThreshold_ATTR",
                "HighCoolantTempPreAlarmThreshold_ATTR",
                "LowCoolantTempPreAlarmThreshold_ATTR"

                ' English system units give Fahrenheit; any other unit mode gives Celsius.
                If _app.SystemUnits(SettingCollectionTypeEnum.Configuration) = IApplication.SystemUnitModes.English Then
                    Return ConfigProtectF
                End If

                Return ConfigProtectC

            Case "Metering Temperature"

                ' Same choice as the thresholds above, but the unit system is read from the
                ' metering collection instead of the configuration collection.
                If _app.SystemUnits(SettingCollectionTypeEnum.Metering) = IApplication.SystemUnitModes.English Then
                    Return ConfigProtectF
                End If

                Return ConfigProtectC

            Case "RTDPickup",
                 "TCPickup"

                ' These pickups return the unit-system label itself rather than a temperature
                ' label.
                If _app.SystemUnits(SettingCollectionTypeEnum.Configuration) = IApplication.SystemUnitModes.English Then
                    Return EnglishUnits
                End If

                Return MetricUnits

            Case "RtdInputScaledMeter",
                 "ThermInputScaledMeter"
                If _app.SystemUnits(SettingCollectionTypeEnum.Metering) = IApplication.SystemUnitModes.English Then
                    Return EnglishUnits
                End If

                Return MetricUnits

            Case "Threshold"

                ' The ParamSelection key is built from the name text before the first dot, e.g.
                ' ConfProt3.Threshold gives ConfProt3.ParamSelection, and the parameter selected
                ' there decides the unit.
                Dim selectedParamKey As String = $"{ setting.Name.Split("."c)(0) }.ParamSelection"
                Dim selectedParameter As IDGC2020HD.ConfigProtectionParams = CType(_app.GetSettingValue(selectedParamKey), IDGC2020HD.ConfigProtectionParams)

                Return GetThresholdAttribute(selectedParameter, SettingCollectionTypeEnum.Configuration)

            Case "MeterConfigProtectionThreshold"
                Dim selectedParamKey As String = $"{ setting.Name.Split("."c)(0) }.ParamSelection"
                ' The metering variant reads the selection through GetRTSettingValue and passes
                ' the metering collection, so units follow metering settings.
                Dim selectedParameter As IDGC2020HD.ConfigProtectionParams = CType(_app.GetRTSettingValue(selectedParamKey), IDGC2020HD.ConfigProtectionParams)

                Return GetThresholdAttribute(selectedParameter, SettingCollectionTypeEnum.Metering)

            Case "Metering Analog Input Raw"

                ' Only the integer equal to AnalogInputMode.Voltage gives the voltage label; any
                ' other value, including the 0 returned for unlisted names, gives current unless
                ' Voltage itself is 0.
                If GetMeteringAnalogInputRawAttribute(setting) = CInt(Basler.IXSATRO.DGC_2020HD.IDGC2020HD.AnalogInputMode.Voltage) Then
                    Return AnalogInputModeVoltage
                Else
                    Return AnalogInputModeCurrent
                End If

            Case "Metering Oil Pressure"
                Return GetMeteringOilPressureAttribute(setting)

            Case "AnalogOutputScaledMeter"
                ' Output meters reuse the threshold unit logic with the parameter currently
                ' assigned to the AVR or GOV output, and other names are unitless.
                Select Case setting.Name
                    Case "AVROutputMeter1.Scaled"
                        Return GetThresholdAttribute(_dgc2020HD.AVROutputParameter(SettingCollectionTypeEnum.Metering), SettingCollectionTypeEnum.Metering)

                    Case "GOVOutputMeter1.Scaled"
                        Return GetThresholdAttribute(_dgc2020HD.GOVOutputParameter(SettingCollectionTypeEnum.Metering), SettingCollectionTypeEnum.Metering)

                    Case Else
                        Return ConfigProtectNoUnit
                End Select

            Case "AnalogInputRawMeter"
                ' The default here is reversed: only Current gives the current label, and every
                ' other input type gives voltage.
                If GetAnalogInputRawMeterAttribute(setting) = IAEMex.AEMInputType.Current Then
                    Return AnalogInputModeCurrent
                Else
                    Return AnalogInputModeVoltage
                End If

            Case "AnalogInputOutputVoltageMin",
                "AnalogInputOutputVoltageMax"

                ' Names starting with AEM get the remote label; all others get the local one.
                If settingName.StartsWith("AEM") Then
                    Return AnalogInputRemote
                Else
                    Return AnalogInputLocal
                End If

            Case "_87N_Iop_Min_ATTR"
                Return _87NController.GetConfigurationMembership(_app, settingName, attributeGroup)

            Case "PhaseCurrConfig_Tap_ATTR",
                 "Loss of Sensing Fault Current Level"

                ' These literals equal the values of AppConfigOptions._1A and _5A.
                If _dgc2020HD.CT(SettingCollectionTypeEnum.Configuration) = CtModes._1A Then
                    Return "1A"
                Else
                    Return "5A"
                End If

            Case "confProtParamOffset",
                 "confProtParamScaleFactor"
                Return ConfigProtectNoUnit
            Case Else

                ' Unmatched groups are tried against the editor-tool mapping, which returns an
                ' empty string when it has no match either.
                Return GetConfigurationMembershipForEditorTool(settingName, attributeGroup)

        End Select

        Return String.Empty
    End Function

    ''' <summary>
    ''' Handles mode-style groups whose membership depends on one configuration setting; it is
    ''' public, so callers can reach it without the setpoint and unit checks above.
    ''' </summary>
    Public Function GetConfigurationMembershipForEditorTool(ByVal settingName As String, ByVal attributeGroup As String) As String
        Select Case attributeGroup
            Case "_81_dgc_Mode_ATTR"
                ' Only Standard gives StandardProtection; any other GenProtection mode counts as
                ' enhanced.
                If _dgc2020HD.GenProtection(SettingCollectionTypeEnum.Configuration) = GenProtectionModes.Standard Then
                    Return StandardProtection
                Else
                    Return EnhancedProtection
                End If
            Case "BreakerSystemConfig"
                ' Only Basic bus input style gives BasicSensing; every other style is treated as
                ' enhanced sensing.
                If _dgc2020HD.BusInputStyle(SettingCollectionTypeEnum.Configuration) = BusInputs.Basic Then
                    Return BasicSensing
                Else
                    Return EnhancedSensing
                End If
            Case "CoolantTempSenderSource_ATTR", "OilPressureSenderSource_ATTR"
                ' Only Analog senders give AnalogSenders; any other sender type gives
                ' ResistiveSenders.
                If _dgc2020HD.SenderType(SettingCollectionTypeEnum.Configuration) = Senders.Analog Then
                    Return AnalogSenders
                Else
                    Return ResistiveSenders
                End If
            Case "CurrConfig_RatioSecondary_ATTR"
                If _dgc2020HD.CT(SettingCollectionTypeEnum.Configuration) = CtModes._1A Then
                    Return _1A
                Else
                    Return _5A
                End If
            Case "LocalAnalogOutputType"
                ' Only the exact name avrOutput.OutputType is the AVR output; every other setting
                ' in this group is treated as the governor output.
                If (settingName = "avrOutput.OutputType") Then
                    Return AvrOutputType
                Else
                    Return GovOutputType
                End If
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Unlike the configuration pressure case, an unrecognised unit falls back to PSI rather than
    ''' an empty string.
    ''' </summary>
    Private Function GetMeteringOilPressureAttribute(setting As SettingNameCollection.SettingName) As String

        Select Case _dgc2020HD.PressureUnits(IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Metering)

            Case MetricPressureUnits.Bar : Return ConfigProtectBar
            Case MetricPressureUnits.kPa : Return ConfigProtectkPa
            Case MetricPressureUnits.PSI : Return ConfigProtectPSI
            Case Else : Return ConfigProtectPSI
        End Select

    End Function

    ''' <summary>
    ''' Expects a name of the form AEMn_Metering.AnalogInputkRawValue with n from 1 to 4 and k from
    ''' 1 to 8, e.g. AEM2_Metering.AnalogInput3RawValue selects Aem2 and input 3.
    ''' </summary>
    Private Function GetAnalogInputRawMeterAttribute(setting As SettingNameCollection.SettingName) As IAEMex.AEMInputType
        Dim settingSplit() As String = setting.Name.Split("."c)

        Dim module_source As IAEMex.AemModules
        Select Case settingSplit(0)
            Case "AEM1_Metering"
                module_source = IAEMex.AemModules.Aem1
            Case "AEM2_Metering"
                module_source = IAEMex.AemModules.Aem2
            Case "AEM3_Metering"
                module_source = IAEMex.AemModules.Aem3
            Case "AEM4_Metering"
                module_source = IAEMex.AemModules.Aem4
        End Select

        Dim analogInputSource As Integer

        Select Case settingSplit(1)
            Case "AnalogInput1RawValue"
                analogInputSource = 1
            Case "AnalogInput2RawValue"
                analogInputSource = 2
            Case "AnalogInput3RawValue"
                analogInputSource = 3
            Case "AnalogInput4RawValue"
                analogInputSource = 4
            Case "AnalogInput5RawValue"
                analogInputSource = 5
            Case "AnalogInput6RawValue"
                analogInputSource = 6
            Case "AnalogInput7RawValue"
                analogInputSource = 7
            Case "AnalogInput8RawValue"
                analogInputSource = 8
        End Select

        ' The input type array is zero-based while input numbers start at 1, so input 3 reads
        ' element 2.
        Return _aemApp.RemoteAnalogInputTypes(module_source, SettingCollectionTypeEnum.Metering)(analogInputSource - 1)
    End Function

    ''' <summary>
    ''' Returns the enum value as Integer so analog input types and AVR or GOV output types share
    ''' one return type; unlisted names give 0.
    ''' </summary>
    Private Function GetMeteringAnalogInputRawAttribute(setting As SettingNameCollection.SettingName) As Integer
        Select Case setting.Name
            Case "AnalogInputMeter1.Raw"
                Return _dgc2020HD.AnalogInputType(IDGC2020HD.AnalogInputs.AnalogInput1, SettingCollectionTypeEnum.Metering)
            Case "AnalogInputMeter2.Raw"
                Return _dgc2020HD.AnalogInputType(IDGC2020HD.AnalogInputs.AnalogInput2, SettingCollectionTypeEnum.Metering)
            Case "AnalogInputMeter3.Raw"
                Return _dgc2020HD.AnalogInputType(IDGC2020HD.AnalogInputs.AnalogInput3, SettingCollectionTypeEnum.Metering)
            Case "AnalogInputMeter4.Raw"
                Return _dgc2020HD.AnalogInputType(IDGC2020HD.AnalogInputs.AnalogInput4, SettingCollectionTypeEnum.Metering)
            Case "AVROutputMeter1.Raw"
                Return _dgc2020HD.AVROutputType(SettingCollectionTypeEnum.Metering)
            Case "GOVOutputMeter1.Raw"
                Return _dgc2020HD.GOVOutputType(SettingCollectionTypeEnum.Metering)
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Chooses the unit label for a protection parameter, reading unit settings from the collection
    ''' named by dataType so one routine serves both configuration and metering.
    ''' </summary>
    Private Function GetThresholdAttribute(selectedParameter As IDGC2020HD.ConfigProtectionParams,
                                           dataType As SettingsCollection.SettingCollectionTypeEnum) As String
        Select Case selectedParameter

            Case ConfigProtectionParams.TotalFuelUsed
                If _app.SystemUnits(dataType) = IApplication.SystemUnitModes.English Then
                    Return ConfigProtectGallons
                Else
                    Return ConfigProtectLiters
                End If

            Case ConfigProtectionParams.FuelRate
                If _app.SystemUnits(dataType) = IApplication.SystemUnitModes.English Then
                    Return ConfigProtectGallonsPerHour
                Else
                    Return ConfigProtectLitersPerHour
                End If

            Case ConfigProtectionParams.OilPressure,
                ConfigProtectionParams.FuelDeliveryPressure,
                ConfigProtectionParams.InjectorMeteringRailPressure,
                ConfigProtectionParams.CoolantPressure,
                ConfigProtectionParams.BoostPressure,
                ConfigProtectionParams.CrankCasePressure,
                ConfigProtectionParams.FuelFilterDiffPressure,
                ConfigProtectionParams.OilFilterDiffPressure
                ' In kPa mode only the injector metering rail pressure is labelled MPa; Bar and
                ' PSI apply to all listed pressures alike, and any other unit leaves this Select
                ' and ends at ConfigProtectNoUnit.
                Select Case _dgc2020HD.PressureUnits(dataType)
                    Case MetricPressureUnits.Bar : Return ConfigProtectBar
                    Case MetricPressureUnits.kPa
                        If selectedParameter = ConfigProtectionParams.InjectorMeteringRailPressure Then
                            Return ConfigProtectMPa
                        Else
                            Return ConfigProtectkPa
                        End If

                    Case MetricPressureUnits.PSI : Return ConfigProtectPSI
                End Select
            Case Else

                ' Parameters not matched above get a Fahrenheit or Celsius label when
                ' IsTemperatureParameter accepts them; all others are unitless.
                If _dgc2020HD.IsTemperatureParameter(selectedParameter) Then
                    If _app.SystemUnits(dataType) = IApplication.SystemUnitModes.English Then
                        Return ConfigProtectF
                    Else
                        Return ConfigProtectC
                    End If
                Else
                    Return ConfigProtectNoUnit
                End If
        End Select

        Return ConfigProtectNoUnit
    End Function

End Class
