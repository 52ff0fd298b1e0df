' Declares the members an application object must expose for the DGC-2020HD model. It has enums
' for style-number options, wiring modes, breaker layouts and selectable measured parameters.
' Read-only queries return those enums, flags and label arrays. Most queries take a
' SettingsCollection.SettingCollectionTypeEnum argument that picks which settings collection is
' read. The default for that argument differs from member to member (Set, Settings, Active or RT),
' so leaving it out can read a different collection than a neighbouring query does. Several enums
' use explicit, sparse or overlapping numbers, so convert between them through a mapping rather
' than arithmetic.
Imports Basler.IXSATRO.DataLibrary
''' <summary>
''' Inherits MainLibrary.IApplication, so an implementer also supplies that interface's members.
''' Every property declared here is ReadOnly except EnableRegisteredMetering and
''' EnableRegisteredBinaryPoints.
''' </summary>
Public Interface IDGC2020HD
    Inherits MainLibrary.IApplication
    'Additional enums
#Region "Enums"
    Enum SpeedSignalSourceModes
        MPU = 0
        GenFreq = 1
        MPU_Freq = 2
    End Enum

    ''' <summary>
    ''' Unknown is -1 and the rest count up from 0: Bus1PhaseA is 0, Bus2PhaseC is 5, GroundCurrent
    ''' is 6 and CTNotConnected is 7.
    ''' </summary>
    Enum AuxCTConnectionModes

        Unknown = -1
        Bus1PhaseA
        Bus1PhaseB
        Bus1PhaseC
        Bus2PhaseA
        Bus2PhaseB
        Bus2PhaseC
        GroundCurrent
        CTNotConnected
    End Enum

    ''' <summary>
    ''' Each value equals the rated current in amps (_5A = 5, _1A = 1), so CInt of the CT result
    ''' gives amps directly. The style codes CT_5_5A and CT_1_1A are 0 and 1 instead.
    ''' </summary>
    Enum CtModes
        _5A = 5
        _1A = 1
    End Enum

    ''' <summary>
    ''' The values are the frequencies themselves, 50 and 60, so a cast to Integer yields hertz.
    ''' </summary>
    Enum RatedFrequencyModes
        _50Hz = 50
        _60Hz = 60
    End Enum

    ''' <summary>
    ''' Values are explicit and sparse: _1PhaseAB is 0, _1PhaseAC is 2, Delta is 7, Wye is 8 and
    ''' GroundedDelta is 9. A raw 1 or 5 still converts to this type but matches no named member, so
    ''' a Select Case over it needs a Case Else.
    ''' </summary>
    Enum GeneratorConnectionModes
        Delta = 7
        Wye = 8
        _1PhaseAB = 0
        _1PhaseAC = 2
        GroundedDelta = 9

    End Enum

    ''' <summary>
    ''' Implicit values run from A = 0 to ABC = 6: single phases first, then phase pairs, then all
    ''' three.
    ''' </summary>
    Enum GenCTConnectionModes
        A
        B
        C
        AB
        BC
        CA
        ABC
    End Enum

    ''' <summary>
    ''' _87G is 87 rather than following Bus2 at 2, so these values do not form a contiguous range.
    ''' </summary>
    Enum SourceConfiguration
        Unknown = -1
        Generator = 0
        Bus1 = 1
        Bus2 = 2
        _87G = 87
    End Enum

    ''' <summary>
    ''' Basic is 1 and Enhanced is 2. These differ from the style entries BusInputs_B_Basic_Sensing
    ''' (17) and BusInputs_E_Enhanced_Sensing (18), so the two enums cannot be cast into each other.
    ''' </summary>
    Enum BusInputs
        Unknown = -1
        Basic = 1
        Enhanced = 2
    End Enum

    ''' <summary>
    ''' Resistive is 1 here but 0 in SenderSource, and the style entries Senders_A_Analog and
    ''' Senders_R_Resistive are 19 and 20.
    ''' </summary>
    Enum Senders
        Unknown = -1
        Analog = 0
        Resistive = 1
    End Enum

    ''' <summary>
    ''' Each group number equals its value, 0 to 3.
    ''' </summary>
    Enum SettingGroups
        Group0 = 0
        Group1 = 1
        Group2 = 2
        Group3 = 3
    End Enum

    ''' <summary>
    ''' Unknown is -1, None is 0, and the named layouts run from 1 to 11 without gaps.
    ''' </summary>
    Enum SystemBreakerConfigurationModes
        Unknown = -1
        None = 0
        GenBreakerControl = 1
        GenAndMainsBreakerControl = 2
        GenAndMainsBreakerControlWithLoadBus = 3
        GenAndGroupBreakerControl = 4
        GenAndGroupBreakerControlWithLoadBus = 5
        GenGroupAndMainsBreakerControl = 6
        GenBreakerToSegmentedSystem = 7
        GenAndGroupBreakerToSegmentedSystem = 8
        TieBreakerControl = 9
        GenAndTieBreakerControl = 10
        TieAndTieBreakerControl = 11
    End Enum

    Enum AutoSyncModes
        NoAutoSync = 0
        AutoSync = 1
    End Enum

    ''' <summary>
    ''' The logic rules' name for the style's synchronizer option: Ext (external) is the style
    ''' without the automatic synchronizer.
    ''' </summary>
    Enum AutoSyncOption
        ''' <summary>
        ''' Ext takes its number from AutoSyncModes.NoAutoSync, so both are 0.
        ''' </summary>
        Ext = AutoSyncModes.NoAutoSync
    End Enum

    ''' <summary>
    ''' Implicit members follow Standard = 0, so Enhanced is 1, Differential is 2 and Measured is 3.
    ''' </summary>
    Enum GenProtectionModes
        Unknown = -1
        Standard = 0
        Enhanced
        Differential
        ' The logic rules' mode with every generator protection element on. No style letter
        ' gives it (GenProtection returns Standard, Enhanced, Differential or Unknown).
        Measured
    End Enum

    ''' <summary>
    ''' Dual is 0 and Fiber is 1, the reverse of the order of the style entries EthernetType_F_Fiber
    ''' (11) and EthernetType_D_Dual (12).
    ''' </summary>
    Enum EthernetOptions
        Dual = 0
        Fiber = 1
    End Enum
    ''' <summary>
    ''' Members after FirstIndex count on from 11: CT 11, LCD 12, GenProtection 13, AutoSync 14,
    ''' EthernetType 15, LoadAnticipation 16, TerminalType 17, BusInputs 18 and Senders 19.
    ''' </summary>
    Enum StyleNumberPart
        FirstIndex = 11
        ''' <summary>
        ''' The first two digits of the CTs determine whether this is a DGC or an MGC product
        ''' </summary>
        CT = FirstIndex
        LCD
        GenProtection
        AutoSync
        EthernetType
        LoadAnticipation
        TerminalType
        BusInputs
        Senders
        ''' <summary>
        ''' LastIndex aliases Senders (19) and is not a separate part. A loop from FirstIndex to
        ''' LastIndex therefore visits CT through Senders.
        ''' </summary>
        LastIndex = Senders
        ''' <summary>
        ''' AVR follows LastIndex and so takes 20, one past the FirstIndex-to-LastIndex range.
        ''' </summary>
        AVR
    End Enum

    ''' <summary>
    ''' Numbers every option of every style part in one flat sequence from 0 to 20, grouped in the
    ''' order CT, LCD, GenProtection, AutoSync, EthernetType, AVR, LoadAnticipation, TerminalType,
    ''' BusInputs, Senders. The values are not positions within a StyleNumberPart. AVR_N_None (13)
    ''' sits between the Ethernet and load-anticipation options even though the AVR part is numbered
    ''' last.
    ''' </summary>
    Enum DGC_2020HD_Style
        CT_5_5A = 0
        CT_1_1A = 1
        LCD_N_Default_Screen = 2
        LCD_T_Touch_Screen = 3
        LCD_R_Din_Rail_Screen = 4
        LCD_P_Rear_Mount_Screen = 5
        GenProtection_S_Standard = 6
        GenProtection_E_Enhanced = 7
        GenProtection_D_Enhanced_Plus_Differential = 8
        AutoSync_1_None = 9
        AutoSync_2_Enabled = 10
        EthernetType_F_Fiber = 11
        EthernetType_D_Dual = 12
        AVR_N_None = 13
        LoadAnticipation_N_No_Load_Anticipation = 14
        LoadAnticipation_L_Load_Anticipation = 15
        ''' <summary>
        ''' TerminalType and AVR each list a single option in this enum, S and N respectively.
        ''' </summary>
        TerminalType_S_Spring = 16
        BusInputs_B_Basic_Sensing = 17
        BusInputs_E_Enhanced_Sensing = 18
        Senders_A_Analog = 19
        Senders_R_Resistive = 20
    End Enum

    ''' <summary>
    ''' Disable is 0, and Fuel_Level, Natural_Gas and Liquid_Propane follow as 1 to 3.
    ''' </summary>
    Enum FuelLevelFunctions
        Disable = 0
        Fuel_Level
        Natural_Gas
        Liquid_Propane
    End Enum

    Enum MetricPressureUnits
        PSI = 0
        kPa = 1
        Bar = 2
    End Enum

    ''' <summary>
    ''' _12V and _24V are codes 0 and 1, not voltages, so a cast to Integer does not give volts.
    ''' Unknown is -1.
    ''' </summary>
    Enum BatteryVoltages
        Unknown = -1
        _12V = 0
        _24V = 1
    End Enum

    ''' <summary>
    ''' These are selector codes: CInt of _250kbps gives 1, not 250, unlike CtModes and
    ''' RatedFrequencyModes, whose values are the quantities themselves.
    ''' </summary>
    Enum CanBusBaudRates
        _125kbps = 0
        _250kbps = 1

    End Enum


    Enum AnalogInputMode
        Unknown = -1
        Voltage = 0
        Current = 1
    End Enum

    ''' <summary>
    ''' Shares the Unknown, Voltage and Current values of AnalogInputMode and adds PWM as 2.
    ''' </summary>
    Enum AnalogOutputMode
        Unknown = -1
        Voltage = 0
        Current = 1
        PWM = 2
    End Enum

    ''' <summary>
    ''' None is 0 and each InputN equals N, from Input1 = 1 to Input16 = 16, so the value doubles as
    ''' a one-based input number.
    ''' </summary>
    Enum InputModes
        None
        Input1
        Input2
        Input3
        Input4
        Input5
        Input6
        Input7
        Input8
        Input9
        Input10
        Input11
        Input12
        Input13
        Input14
        Input15
        Input16
    End Enum
    Enum BatteryChargerCanbusTypes
        None
        Standard
        Sens
    End Enum

    ''' <summary>
    ''' Resistive is 0, then Aem1 to Aem4 take eight entries each: Aem1In1 to Aem1In8 are 1 to 8,
    ''' Aem2 is 9 to 16, Aem3 is 17 to 24 and Aem4 is 25 to 32. AnalogIn1 to AnalogIn4 are 33 to 36.
    ''' The like-named ConfigProtectionParams members are Aem1In1 = 300 and AnalogIn1 = 104, so
    ''' converting between the two enums needs a mapping, not a cast.
    ''' </summary>
    Enum SenderSource
        Resistive = 0
        Aem1In1
        Aem1In2
        Aem1In3
        Aem1In4
        Aem1In5
        Aem1In6
        Aem1In7
        Aem1In8
        Aem2In1
        Aem2In2
        Aem2In3
        Aem2In4
        Aem2In5
        Aem2In6
        Aem2In7
        Aem2In8
        Aem3In1
        Aem3In2
        Aem3In3
        Aem3In4
        Aem3In5
        Aem3In6
        Aem3In7
        Aem3In8
        Aem4In1
        Aem4In2
        Aem4In3
        Aem4In4
        Aem4In5
        Aem4In6
        Aem4In7
        Aem4In8
        AnalogIn1
        AnalogIn2
        AnalogIn3
        AnalogIn4

    End Enum

    ''' <summary>
    ''' Starts at 1, so AnalogInput1 = 1 through AnalogInput4 = 4. An array indexed by these values
    ''' needs an offset of one or an unused slot 0.
    ''' </summary>
    Enum AnalogInputs
        AnalogInput1 = 1
        AnalogInput2
        AnalogInput3
        AnalogInput4
    End Enum

    ''' <summary>
    ''' Starts at 0 (AuxCT1 = 0 to AuxCT4 = 3), unlike AnalogInputs, so these values index a
    ''' zero-based array directly.
    ''' </summary>
    Enum AuxCT
        AuxCT1
        AuxCT2
        AuxCT3
        AuxCT4
    End Enum

    ''' <summary>
    ''' Implicit numbering gives OilPressure 1 through EnginePercentLoad 103, then AnalogIn1 104
    ''' through SystemTotalGeneratedKvar 112. After that the values are explicit and sparse, so the
    ''' set cannot back a plain array or a range loop.
    ''' </summary>
    Enum ConfigProtectionParams
        NoParamSelected = 0
        OilPressure
        CoolantTemp
        BatteryVoltage
        RPM
        FuelLevel ' Natural Gas
        GenHz
        GenVab
        GenVbc
        GenVca
        GenVavgll
        GenVan
        GenVbn
        GenVcn
        GenVavgln
        Bus1Hz
        Bus1Vab
        Bus1Vbc
        Bus1Vca
        Bus1Vavgll
        Bus1Van
        Bus1Vbn
        Bus1Vcn
        Bus1Vavgln
        Bus2Hz
        Bus2Vab
        Bus2Vbc
        Bus2Vca
        Bus2Vavgll
        Bus2Van
        Bus2Vbn
        Bus2Vcn
        Bus2Vavgln
        GenPF
        Bus1PF
        Bus2PF
        GenPoskWH
        GenNegkWh
        Bus1PoskWH
        Bus1NegkWh
        Bus2PoskWH
        Bus2NegkWh
        GenIA
        GenIB
        GenIC
        GenIavg
        Bus1IA
        Bus1IB
        Bus1IC
        Bus1Iavg
        Bus2IA
        Bus2IB
        Bus2IC
        Bus2Iavg
        IG
        IAux
        GenkWA
        GenkWB
        GenkWC
        GenkWTot
        Bus1kWA
        Bus1kWB
        Bus1kWC
        Bus1kWTot
        Bus2kW_A
        Bus2kW_B
        Bus2kW_C
        Bus2kW_Tot
        GenkVA_A
        GenkVA_B
        GenkVA_C
        GenkVA_Tot
        Bus1kVA_A
        Bus1kVA_B
        Bus1kVA_C
        Bus1kVA_Tot
        Bus2kVA_A
        Bus2kVA_B
        Bus2kVA_C
        Bus2kVA_Tot
        GenkVAR_A
        GenkVAR_B
        GenkVAR_C
        GenkVAR_Tot
        Bus1kVAR_A
        Bus1kVAR_B
        Bus1kVAR_C
        Bus1kVAR_Tot
        Bus2kVAR_A
        Bus2kVAR_B
        Bus2kVAR_C
        Bus2kVAR_Tot
        FuelDeliveryPressure
        InjectorMeteringRailPressure
        TotalFuelUsed
        FuelTemperature
        EngineOilTemperature
        EngineIntercoolerTemperature
        CoolantPressure
        FuelRate
        BoostPressure
        IntakeManifoldTemperature
        ChargeAirTemperature
        EnginePercentLoad

        ''' <summary>
        ''' The blank line above does not break the count: AnalogIn1 continues at 104.
        ''' </summary>
        AnalogIn1
        AnalogIn2
        AnalogIn3
        AnalogIn4
        KWLoadPercent
        NumUnitsOnline
        SystemKWCapacity
        SystemTotalGeneratedKW
        SystemTotalGeneratedKvar
        ''' <summary>
        ''' These five members are pinned at 131, 137, 143, 149 and 164. That leaves 113 to 130 and
        ''' the numbers between the pinned values without a name.
        ''' </summary>
        DPFOutletGasTemperature = 131
        SystemGroupTotalPF = 137
        SystemLoadTotalPF = 143
        SystemMainsTotalPF = 149
        PowerFactorSetpoint = 164
        ''' <summary>
        ''' Each of Aem1 to Aem4 takes 18 consecutive values (eight In, eight Rtd, two Tc): Aem1 is
        ''' 300 to 317, Aem2 318 to 335, Aem3 336 to 353 and Aem4 354 to 371.
        ''' </summary>
        Aem1In1 = 300
        Aem1In2
        Aem1In3
        Aem1In4
        Aem1In5
        Aem1In6
        Aem1In7
        Aem1In8
        Aem1Rtd1
        Aem1Rtd2
        Aem1Rtd3
        Aem1Rtd4
        Aem1Rtd5
        Aem1Rtd6
        Aem1Rtd7
        Aem1Rtd8
        Aem1Tc1
        Aem1Tc2
        Aem2In1
        Aem2In2
        Aem2In3
        Aem2In4
        Aem2In5
        Aem2In6
        Aem2In7
        Aem2In8
        Aem2Rtd1
        Aem2Rtd2
        Aem2Rtd3
        Aem2Rtd4
        Aem2Rtd5
        Aem2Rtd6
        Aem2Rtd7
        Aem2Rtd8
        Aem2Tc1
        Aem2Tc2
        Aem3In1
        Aem3In2
        Aem3In3
        Aem3In4
        Aem3In5
        Aem3In6
        Aem3In7
        Aem3In8
        Aem3Rtd1
        Aem3Rtd2
        Aem3Rtd3
        Aem3Rtd4
        Aem3Rtd5
        Aem3Rtd6
        Aem3Rtd7
        Aem3Rtd8
        Aem3Tc1
        Aem3Tc2
        Aem4In1
        Aem4In2
        Aem4In3
        Aem4In4
        Aem4In5
        Aem4In6
        Aem4In7
        Aem4In8
        Aem4Rtd1
        Aem4Rtd2
        Aem4Rtd3
        Aem4Rtd4
        Aem4Rtd5
        Aem4Rtd6
        Aem4Rtd7
        Aem4Rtd8
        Aem4Tc1
        Aem4Tc2
        ''' <summary>
        ''' AVROutput, GOVOutput and LSOutput continue the count as 372, 373 and 374.
        ''' </summary>
        AVROutput
        GOVOutput
        LSOutput
        ''' <summary>
        ''' Vrm1Rtd1 to Vrm1Rtd8 occupy 450 to 457.
        ''' </summary>
        Vrm1Rtd1 = 450 '210251 3.01 Add VRM
        Vrm1Rtd2
        Vrm1Rtd3
        Vrm1Rtd4
        Vrm1Rtd5
        Vrm1Rtd6
        Vrm1Rtd7
        Vrm1Rtd8
        ''' <summary>
        ''' Battery1Temperature is 469, and Battery2Temperature through OilFilterDiffPressure follow
        ''' as 470 to 473.
        ''' </summary>
        Battery1Temperature = 469
        Battery2Temperature
        CrankCasePressure
        FuelFilterDiffPressure
        OilFilterDiffPressure

    End Enum
#End Region
#Region "public properties"


    ''' <summary>
    ''' Returns the AppRules whose nested RemoteModules enum is the argument type of
    ''' IsRMEnabledAndActive.
    ''' </summary>
    ReadOnly Property Rules() As AppRules

    ''' <summary>
    ''' The queries from here through EthernetOption default to the Set collection, while the wiring
    ''' and breaker queries below default to Settings. Pass dataType explicitly when two results
    ''' must come from the same collection.
    ''' </summary>
    ReadOnly Property ActiveSettingGroup(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As SettingGroups

    ReadOnly Property AutoSync(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As AutoSyncModes

    ReadOnly Property CT(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As CtModes

    ReadOnly Property GenProtection(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As GenProtectionModes
    ReadOnly Property SenderType(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As Senders
    ReadOnly Property BusInputStyle(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As BusInputs
    ReadOnly Property EthernetOption(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As EthernetOptions

    ''' <summary>
    ''' Returns GeneratorConnectionModes, so bus wiring uses the same sparse codes as the generator,
    ''' and the bus is chosen with a SourceConfiguration value.
    ''' </summary>
    ReadOnly Property BusVoltageConnection(ByVal bus As SourceConfiguration, Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As GeneratorConnectionModes

    ReadOnly Property GeneratorConnection(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As GeneratorConnectionModes
    ReadOnly Property GenCTConnection(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As GenCTConnectionModes

    ''' <summary>
    ''' Defaults to Set, unlike the connection queries around it, which default to Settings.
    ''' </summary>
    ReadOnly Property RatedFrequency(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As RatedFrequencyModes

    ReadOnly Property SpeedSignalSource(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As SpeedSignalSourceModes

    ''' <summary>
    ''' The ct argument is an AuxCT value (0 to 3). A result of Unknown is -1.
    ''' </summary>
    ReadOnly Property AuxCTConnection(ByVal ct As AuxCT, Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As AuxCTConnectionModes
    ReadOnly Property EcuSupport(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ReadOnly Property DtcSupport(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean

    'ID Type settings
#Region "ID settings"
    ReadOnly Property IsLowLineEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ReadOnly Property IdMissingEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ReadOnly Property IdRepeatEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
#End Region


#Region "System Breaker Configuration"
    ReadOnly Property ActiveSystemBreakerConfiguration(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As SystemBreakerConfigurationModes
    ReadOnly Property GenBreakerConfigured(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ReadOnly Property MainsBreakerConfigured(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ''' <summary>
    ''' This overload takes the layout itself in place of a collection selector, so it answers for
    ''' any SystemBreakerConfigurationModes value. A call with no argument resolves to the dataType
    ''' overload above.
    ''' </summary>
    ReadOnly Property MainsBreakerConfigured(ByVal bkrConfig As SystemBreakerConfigurationModes) As Boolean
    ReadOnly Property GroupBreakerConfigured(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ''' <summary>
    ''' Same pairing as MainsBreakerConfigured: one overload reads a collection, the other judges a
    ''' given layout.
    ''' </summary>
    ReadOnly Property GroupBreakerConfigured(ByVal bkrConfig As SystemBreakerConfigurationModes) As Boolean
    ReadOnly Property TieBreakerConfigured(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ReadOnly Property TieBreaker2Configured(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ReadOnly Property SystemBreakerConfiguration(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As SystemBreakerConfigurationModes
    ReadOnly Property SystemBreakerConfigurationDescription(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As String
    ''' <summary>
    ''' Describes a given layout rather than the one read from a collection.
    ''' </summary>
    ReadOnly Property SystemBreakerConfigurationDescription(ByVal bkrConfig As SystemBreakerConfigurationModes) As String
    ReadOnly Property SystemBreakerConfigurationDiagram(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Image
    ''' <summary>
    ''' Here dataType is required and useBaseVersion defaults to False. A call passing only dataType
    ''' resolves to the single-argument overload above.
    ''' </summary>
    ReadOnly Property SystemBreakerConfigurationDiagram(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum, ByVal bkrConfig As SystemBreakerConfigurationModes, Optional ByVal useBaseVersion As Boolean = False) As Image
    ReadOnly Property SystemBreakerSwapBus1Bus2(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean

#End Region

    ''' <summary>
    ''' This defaults to Active, not Settings like most queries, so omitting the argument reads a
    ''' different collection. The AVR, GOV and LS output queries below default to RT.
    ''' </summary>
    ReadOnly Property AnalogInputLabels(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Active) As String()
    ReadOnly Property AnalogInputType(ByVal input As AnalogInputs, Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As AnalogInputMode
    Function IsRMEnabledAndActive(ByVal rm As AppRules.RemoteModules) As Boolean
    Property EnableRegisteredMetering As Boolean
    Property EnableRegisteredBinaryPoints As Boolean
    ''' <summary>
    ''' AVROutputType and GOVOutputType return AnalogOutputMode, so PWM (2) can come from them but
    ''' never from AnalogInputType.
    ''' </summary>
    ReadOnly Property AVROutputType(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT) As AnalogOutputMode
    ReadOnly Property GOVOutputType(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT) As AnalogOutputMode
    ReadOnly Property AVROutputLabel(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT) As String
    ReadOnly Property GOVOutputLabel(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT) As String
    ReadOnly Property LSOutputLabel(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT) As String
    ''' <summary>
    ''' Both return ConfigProtectionParams members, which include the sparse explicit values, so
    ''' results may fall outside the implicitly numbered block.
    ''' </summary>
    ReadOnly Property AVROutputParameter(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT) As ConfigProtectionParams
    ReadOnly Property GOVOutputParameter(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT) As ConfigProtectionParams

    ''' <summary>
    ''' These label queries have no default argument, so every call must name the collection.
    ''' </summary>
    ReadOnly Property InputLabels(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As String()
    ReadOnly Property OutputLabels(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As String()
    ReadOnly Property ConfigurableElementLabels(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As String()
    ReadOnly Property ConfigurableProtectionLabels(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As String()
    ReadOnly Property DeviceDateFormat(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As String
    ReadOnly Property IsDraleriaSpeedCommandSwitchEnabled() As Boolean
    Function FuelLevelFunction() As FuelLevelFunctions
    Function IsTemperatureParameter(ByVal param As ConfigProtectionParams) As Boolean
    Function IsTouchscreenEnabled(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean

    Function IsHMIPresent(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
    ''' <summary>
    ''' The parameterless overload takes no collection, while the second one lets the caller name
    ''' it.
    ''' </summary>
    ReadOnly Property DistributedLogicPointsLabels() As String()
    ReadOnly Property DistributedLogicPointsLabels(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As String()

    ReadOnly Property CANBusBaudRate(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As CanBusBaudRates
    ReadOnly Property BatteryVoltage() As BatteryVoltages
    ''' <summary>
    ''' BatteryCharger1CanbusType defaults to Set but BatteryCharger2CanbusType defaults to
    ''' Settings, so without an argument the two chargers are read from different collections.
    ''' </summary>
    ReadOnly Property BatteryCharger1CanbusType(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As BatteryChargerCanbusTypes
    ReadOnly Property BatteryCharger2CanbusType(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As BatteryChargerCanbusTypes
    ReadOnly Property NfpaLevel() As Integer
    ReadOnly Property NotApplicableString() As String

    ''' <summary>
    ''' The parameter here is named settingType, not dataType, which matters for calls that use
    ''' named arguments.
    ''' </summary>
    ReadOnly Property PressureUnits(Optional ByVal settingType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As MetricPressureUnits


    ''' <summary>
    ''' These input queries take no collection argument. Each returns an InputModes value whose
    ''' number is the input number, with None as 0.
    ''' </summary>
    ReadOnly Property ATSInput() As InputModes
    ReadOnly Property BatteryChargerFailInput() As InputModes
    ReadOnly Property BattleInput() As InputModes
    ReadOnly Property FuelLeakDetectInput() As InputModes
    ReadOnly Property GroundedDeltaInput() As InputModes
    ReadOnly Property LowCoolantLevelInput() As InputModes
    ReadOnly Property SingleACInput() As InputModes
    ReadOnly Property SinglePhaseInput() As InputModes

    ReadOnly Property EcuComsFailPreAlm() As Boolean

    ''' <summary>
    ''' These three take and return String, so no enum limits the value passed in.
    ''' </summary>
    Function GetNetworkSequencingMode(ByVal value As String) As String

    Function GetNetworkStatusMode(ByVal value As String) As String

    Function GetSpeedSourceText(ByVal value As String) As String
#End Region
End Interface
