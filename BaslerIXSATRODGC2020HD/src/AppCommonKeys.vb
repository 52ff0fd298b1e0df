''' <summary>
''' Application Common Screen Keys Container
''' </summary>
Friend NotInheritable Class AppCommonKeys

    '------------------------------------------------------------------------------------
    ' In Settings Tree Hierarchy Order
    '------------------------------------------------------------------------------------
#Region "Common Screen Keys"
#Region "SystemParameters Screen"
    ''' <summary>
    ''' Each member here is a settings key written as a string of decimal digits, not the setting's
    ''' value. Const makes each one a compile-time literal that is copied into the code that uses
    ''' it, so a changed key takes effect there only after that code is rebuilt. Because the class
    ''' is Friend, all such code is in this assembly.
    ''' </summary>
    Public Const ActiveSettingsGroup As String = "500000016"
    Public Const DeviceName As String = "600390000"
    Public Const DeviceDateFormat As String = "600060028"
#Region "  Binary Points"
    Public Const AllBinaryPoints As String = "600160007"
#End Region
#End Region

#Region "Generator Screen"
    Public Const StyleNumber As String = "600230000"
    ''' <summary>
    ''' NominalFrequency has the same digits as RatedFrequency in the Speed region, so both names
    ''' address one setting. If you edit one string and not the other, they will point at different
    ''' settings.
    ''' </summary>
    Public Const NominalFrequency As String = "500000000"
    Public Const NfpaLevel As String = "600810030"
    Public Const BatteryVoltage As String = "500000013"
    Public Const BatteryCharger1CanbusType As String = "600942000"
    Public Const BatteryCharger2CanbusType As String = "600942100"
#Region "  Diagnostic Trouble Codes"
    ''' <summary>
    ''' The ReadAll keys are in the 4032000xx range and the Reset keys are in 6009400xx. A read key
    ''' cannot be derived from its reset key, so each must be taken by name: Previous reads
    ''' 403200002 and resets 600940050, and Active reads 403200001 and resets 600940049.
    ''' </summary>
    Public Const DTCPreviousReadAll As String = "403200002"
    Public Const DTCPreviousReset As String = "600940050"
    Public Const DTCActiveReadAll As String = "403200001"
    Public Const DTCActiveReset As String = "600940049"
    Public Const MDECReadAll As String = "403200000"
#End Region
#Region "  Speed"
    Public Const RatedFrequency As String = "500000000"
#End Region
#End Region

#Region "Breaker"
    ''' <summary>
    ''' These discrete input keys step by 100 and use each value from 1900900 to 1901700 exactly
    ''' once. They are not listed in key order: GroundedDeltaInput (1901000) falls between ATSInput
    ''' (1900900) and BattleInput (1901100). A new input in this series must take a value outside
    ''' that span.
    ''' </summary>
    Public Const ATSInput As String = "1900900"
    Public Const BattleInput As String = "1901100"
    Public Const LowLineInput As String = "1901200"
    Public Const GroundedDeltaInput As String = "1901000"
    Public Const SinglePhaseInput As String = "1901300"
    Public Const SingleACInput As String = "1901400"
    Public Const BatteryChargerFailInput As String = "1901500"
    Public Const LowCoolantLevelInput As String = "1901600"
    Public Const FuelLeakDetectInput As String = "1901700"

    ''' <summary>
    ''' EcuSupport, DtcSupport, EcuConfigMode, EcuComsFailPreAlm and VoltRegulatorCanBusType share
    ''' the 6009400xx range with the DTC reset keys above (offsets 049 and 050). SpeedSignalSource
    ''' does not, and it uses a seven-digit key. Check all of 6009400xx before adding an offset
    ''' there.
    ''' </summary>
    Public Const EcuSupport As String = "600940000"
    Public Const DtcSupport As String = "600940001"
    Public Const EcuConfigMode As String = "600940009"
    Public Const EcuComsFailPreAlm As String = "600940047"
    Public Const SpeedSignalSource As String = "1908800"
    Public Const VoltRegulatorCanBusType As String = "600940039"

    'Note: These are Active Settings. SystemBreakerConfig is loaded into ActiveSysBreakerConfig. 
    'SystemBreakerConfig is monitored and if changes, a pre-action message is displayed to load 
    'ActiveSysBreakerConfig.

    Public Const ActiveSysBreakerConfig As String = "600870314"
    Public Const SystemBreakerConfig As String = "600870309"
    Public Const SystemSwapBus1Bus2 As String = "600870310"
    Public Const CanBus1BaudRate As String = "600130001"
    Public Const BattChargerParamsOnOverviewScreenEnable As String = "1911306"
#End Region

#Region "Run Stats"
    ''' <summary>
    ''' The run-statistics keys share the 6009000xx block but are not in numeric order. The
    ''' commission date is split across three keys, with day at offset 000, month at 001 and year at
    ''' 002, so a whole date needs all three.
    ''' </summary>
    Public Const RunStatsNumberOfStarts As String = "600900008"
    Public Const RunStatsHrsTilMaintenance As String = "600900005"
    Public Const RunStatsTotalMins As String = "600900010"
    Public Const RunStatsLoadedMins As String = "600900011"
    Public Const RunStatsUnLoadedMins As String = "600900012"
    Public Const RunStatsNumberLoggedStarts As String = "600900013"
    Public Const RunStatsSelectedSession As String = "600900014"
    Public Const RunStatsCurrentSessionIndex As String = "600900036"
    Public Const CommissionDateYear As String = "600900002"
    Public Const CommissionDateMonth As String = "600900001"
    Public Const CommissionDateDay As String = "600900000"
    ''' <summary>
    ''' This key sits with Run Stats but comes from the 4041010xx range, not the 6009000xx block
    ''' used by the other entries here.
    ''' </summary>
    Public Const EnergyMeter1POS_WATT_HOUR_TOTAL As String = "404101003"
#End Region

#Region "Metering"
    ''' <summary>
    ''' The 5000000xx keys are spread over many regions: offset 00 appears twice, and 01, 02, 05 to
    ''' 09, 13, 15, 16 and 18 are also used. Before adding one, search the whole class so that a new
    ''' key does not repeat an existing string.
    ''' </summary>
    Public Const SystemUnits As String = "500000001"
#End Region

#Region "Engine Cycle Cranking"
    ''' <summary>
    ''' The cranking keys share the 6008100xx block with NfpaLevel (600810030). CycleRestTime (034)
    ''' is separated from the other three (009 to 011), so the four are not a contiguous run.
    ''' </summary>
    Public Const NumCrankCycles As String = "600810009"
    Public Const CycleCrankTime As String = "600810010"
    Public Const CycleRestTime As String = "600810034"
    Public Const ContCrankTime As String = "600810011"
#End Region

#Region "Engine Prealarms"
    ''' <summary>
    ''' LowCoolTempPreAlmEnabled (1500302), LowCoolTempPreAlm (1500305) and HiCoolantTempArmDelay
    ''' (1500306) all come from the 15003xx block, even though they sit in different regions.
    ''' </summary>
    Public Const LowCoolTempPreAlmEnabled As String = "1500302"
    Public Const LowCoolTempPreAlm As String = "1500305"
#End Region

#Region "Engine Shutdowns"
#End Region

#Region "Generator Configuration Screen"
    ''' <summary>
    ''' The Gen, Bus1 and Bus2 configuration keys follow one offset rule: Bus1 adds 100 to the
    ''' generator key and Bus2 adds 200. For example, GenPrimaryPT 501000002 becomes Bus1PrimaryPT
    ''' 501000102 and Bus2PrimaryPT 501000202, and the rated voltage, kW and PF keys follow the same
    ''' rule.
    ''' </summary>
    Public Const GeneratorConnection As String = "501000000"
    ''' <summary>
    ''' The metered connection keys do not follow the +100 rule. They step by 4 in the 408103xxx
    ''' range: 066 for the generator, 070 for Bus1 and 074 for Bus2.
    ''' </summary>
    Public Const GeneratorConnectionMetered As String = "408103066"
    Public Const GenPrimaryPT As String = "501000002"
    Public Const GenSecondaryPT As String = "501000003"
    Public Const GenPrimaryCT As String = "502000002"

    Public Const GenRatedVoltage As String = "501000004"
    Public Const GenRatedKw As String = "503000004"
    Public Const GenRatedPf As String = "503000003"

#Region "Generator Differential"
    ''' <summary>
    ''' The generator differential keys use offsets 000, 010, 013 and 014 of the 502000xxx block.
    ''' The 87G keys repeat the last three of these at +300.
    ''' </summary>
    Public Const GenCTConnection As String = "502000000"
    Public Const GenTap As String = "502000010"
    Public Const GenDiffCircuitType As String = "502000013"

    ''' <summary>
    ''' GenConnectionType (502000014) is a different key from GeneratorConnection (501000000).
    ''' Reading one never returns the other's setting.
    ''' </summary>
    Public Const GenConnectionType As String = "502000014"
#End Region

#End Region

#Region "Bus1 Configuration Screen"
    Public Const Bus1Connection As String = "501000100"
    Public Const Bus1ConnectionMetered As String = "408103070"
    Public Const Bus1PrimaryPT As String = "501000102"
    Public Const Bus1SecondaryPT As String = "501000103"
    Public Const Bus1PrimaryCT As String = "502000102"

    Public Const Bus1RatedVoltage As String = "501000104"
    Public Const Bus1RatedKw As String = "503000104"
    Public Const Bus1RatedPf As String = "503000103"

#End Region
#Region "Bus2 Configuration Screen"
    Public Const Bus2Connection As String = "501000200"
    Public Const Bus2ConnectionMetered As String = "408103074"
    Public Const Bus2PrimaryPT As String = "501000202"
    Public Const Bus2SecondaryPT As String = "501000203"
    Public Const Bus2PrimaryCT As String = "502000202"

    Public Const Bus2RatedVoltage As String = "501000204"
    Public Const Bus2RatedKw As String = "503000204"
    Public Const Bus2RatedPf As String = "503000203"
#End Region

#Region "87G Configuration Screen"
    ''' <summary>
    ''' These names start with an underscore because a VB identifier cannot begin with a digit. The
    ''' 502 keys here equal the generator differential keys plus 300 (GenTap 502000010 becomes
    ''' _87GTap 502000310). _87GRatedVoltage breaks that pattern and comes from the 5000000xx block
    ''' instead.
    ''' </summary>
    Public Const _87GRatedVoltage As String = "500000018"
    Public Const _87GPrimaryCT As String = "502000302"
    Public Const _87GTap As String = "502000310"
    Public Const _87GDiffCircuitType As String = "502000313"
    Public Const _87GConnectionType As String = "502000314"
    Public Const IGPrimary As String = "507000102"
#End Region

#Region "Aux Device Configuration Screen"
    ''' <summary>
    ''' The four aux CT connection keys are consecutive, so aux n uses 500000004 + n (aux 3 uses
    ''' 500000007). They are separate constants, not an array, so code that picks one by aux number
    ''' must map the number to the constant itself.
    ''' </summary>
    Public Const Aux1CTConnection As String = "500000005"
    Public Const Aux2CTConnection As String = "500000006"
    Public Const Aux3CTConnection As String = "500000007"
    Public Const Aux4CTConnection As String = "500000008"
#End Region

#Region "RPM Setup Screen"
    Public Const RatedRpm As String = "500000009"
#End Region

#Region "Alarm Inputs"
    Public Const AutoConfigDetection As String = "1904400"
#End Region

#Region "Alarm Outputs"
#Region "  Horn"
    Public Const NotInAutoHorn As String = "600155001"
    Public Const HornEnable As String = "600155000"
#End Region
#End Region

#Region "RTD/Thermocouple Preprogrammed Settings Screen"
#Region "  High High Coolant Temposites"
    Public Const HiCoolantTempArmDelay As String = "1500306"
#End Region
#End Region

#Region "UserConfiguration Screen"
    Public Const MetricPressureUnits As String = "500000002"
#End Region

#Region "Setpoint Profiling Screens"
    Public Const SelectedDialoutConditions As String = "600150014"
#End Region

#Region "AnalogInputs Screen"
    ''' <summary>
    ''' The analog input type keys step by 300: 1909000, 1909300, 1909600 and 1909900. Each sits 100
    ''' above the AnalogInputLabels entry for the same input, so input 2 has label 1909200 and type
    ''' 1909300.
    ''' </summary>
    Public Const AnalogInput1Type As String = "1909000"
    Public Const AnalogInput2Type As String = "1909300"
    Public Const AnalogInput3Type As String = "1909600"
    Public Const AnalogInput4Type As String = "1909900"

    ' ECU Missing DM1
    Public Const idMissingPrealarmEnabled As String = "8388742"
    ' ECU DM1 Repeat
    Public Const idRepeatPrealarmEnabled As String = "8388743"

    ''' <summary>
    ''' FuelLevelFunction and the three source keys below share the 19088xx block with
    ''' SpeedSignalSource (1908800). The offsets are 803 for fuel source, 804 for fuel function, 805
    ''' for coolant source and 806 for oil pressure source.
    ''' </summary>
    Public Const FuelLevelFunction As String = "1908804"

    Public Const CoolantTempSource As String = "1908805"
    Public Const FuelLevelSource As String = "1908803"
    Public Const OilPressureSource As String = "1908806"
#End Region

#Region "Standard Point Name Assignments Screen"
    ''' <summary>
    ''' The three point names are consecutive keys, 600330000 to 600330002, in the order generator,
    ''' Bus1, Bus2.
    ''' </summary>
    Public Const GenName As String = "600330000"
    Public Const Bus1Name As String = "600330001"
    Public Const Bus2Name As String = "600330002"
#End Region

#Region "Advanced Control Screen"
    ''' <summary>
    ''' The mains-fail keys use the 6008704xx range. The wider 600870xxx block also holds the
    ''' breaker configuration keys and every sync key in other regions, so new keys there need a
    ''' check across the whole class.
    ''' </summary>
    Public Const MainsFailTransfer As String = "600870400"
    Public Const MainsFailMaxReturnTime As String = "600870424"
    Public Const MainsFailMaxTransferTime As String = "600870405"
#End Region

#Region "Distributed Logic"
    ''' <summary>
    ''' DistributedLogicPointsEnable (1913200) sits just above the distributed logic read-table
    ''' keys, which use 1913100 to 1913104.
    ''' </summary>
    Public Const DistributedLogicPointsEnable As String = "1913200"
#End Region
#Region "  Auto Breaker Operation"
    Public Const GroupAutoBrkrOperation As String = "600990036"
#End Region

#Region "  Splash Screens LCD and Image"
    Public Const ScreenMarkup As String = "1911385"
    Public Const SplashScreen As String = "1911390"
#End Region

#Region "Site Generation Setpoints"
    ''' <summary>
    ''' Each site-generation mode uses a source, max and min triple at offsets 5, 6 and 7 within its
    ''' own hundred. Baseload is at 600980005, PeakShave at 600980105 and ImportExport at 600980205,
    ''' so a fourth mode laid out the same way would start at 600980305.
    ''' </summary>
    Public Const ImportExportSource As String = "600980205"
    Public Const ImportExportBiasMax As String = "600980206"
    Public Const ImportExportBiasMin As String = "600980207"
    Public Const PeakShaveSource As String = "600980105"
    Public Const PeakShaveBiasMax As String = "600980106"
    Public Const PeakShaveBiasMin As String = "600980107"
    Public Const BaseloadSource As String = "600980005"
    Public Const BaseloadBiasMax As String = "600980006"
    Public Const BaseloadBiasMin As String = "600980007"
#End Region

#Region "LTO - CANBUS Setup"
    ''' <summary>
    ''' eth0 and eth1 use the same offsets, with eth1 at +100: 0 IP address, 1 subnet, 2 gateway, 3
    ''' DHCP flag and 5 active IP address. Offset 4 is used by neither. The configured address and
    ''' the active address are separate keys, so writing one does not change what the other key
    ''' returns.
    ''' </summary>
    Public Const eth0IpAddress As String = "600110000"
    Public Const eth0Subnet As String = "600110001"
    Public Const eth0Gateway As String = "600110002"
    Public Const eth0UseDhcp As String = "600110003"
    Public Const eth0ActiveIpAddress As String = "600110005"
    Public Const eth1IpAddress As String = "600110100"
    Public Const eth1Subnet As String = "600110101"
    Public Const eth1Gateway As String = "600110102"
    Public Const eth1UseDhcp As String = "600110103"
    Public Const eth1ActiveIpAddress As String = "600110105"
#End Region

#Region "Redundant Ethernet ToggleSwitch"
    Public Const redundantEthernet As String = "500000015"
#End Region

#Region "Analog Expansion Module"
    ''' <summary>
    ''' The CEM enable and output-type keys differ between modules only in their first three digits,
    ''' which are 600 for CEM1 through 603 for CEM4. The rest is 740000 for enable and 740002 for
    ''' output type.
    ''' </summary>
    Public Const CEM1Enabled As String = "600740000"
    Public Const CEM2Enabled As String = "601740000"
    Public Const CEM3Enabled As String = "602740000"
    Public Const CEM4Enabled As String = "603740000"
    Public Const CEM1OutputType As String = "600740002"
    Public Const CEM2OutputType As String = "601740002"
    Public Const CEM3OutputType As String = "602740002"
    Public Const CEM4OutputType As String = "603740002"
#End Region
#Region "Analog Expansion Module"
    ''' <summary>
    ''' Each output-type key is its output-parameter key plus one: AVR uses 1911000 and 1911001, and
    ''' GOV uses 1911100 and 1911101.
    ''' </summary>
    Public Const AVROutputType As String = "1911001"
    Public Const GOVOutputType As String = "1911101"
    Public Const AVROutputParameter As String = "1911000"
    Public Const GOVOutputParameter As String = "1911100"
    ''' <summary>
    ''' The AEM enable keys use the same 600 to 603 first-digit scheme as the CEM keys, with 680000
    ''' as the remaining digits.
    ''' </summary>
    Public Const AEM1Enabled As String = "600680000"
    Public Const AEM2Enabled As String = "601680000"
    Public Const AEM3Enabled As String = "602680000"
    Public Const AEM4Enabled As String = "603680000"
    ''' <summary>
    ''' VRM1Enabled continues the CEM scheme with 604 as the first digits and the same 740000
    ''' ending. The Vrm1RTDLabels array below draws from this same 604740xxx block.
    ''' </summary>
    Public Const VRM1Enabled As String = "604740000"
#End Region
#Region "VRM Setup"
    ''' <summary>
    ''' The limiter keys sit above CornerFrequency (1920100) at offsets 104 for the high limiter and
    ''' 106 for the low limiter.
    ''' </summary>
    Public Const UFLowLimiter As String = "1920106"
    Public Const UFHighLimiter As String = "1920104"
    Public Const CornerFrequency As String = "1920100"

    ''' <summary>
    ''' The AVR keys use offset 005 for the setpoint, 006 for the minimum limit and 007 for the
    ''' maximum limit, so the min key is below the max key despite the listing order. The five
    ''' prepositions step by 2 from 009 to 017.
    ''' </summary>
    Public Const AvrSetpoint As String = "1920005"
    Public Const AvrMaxSetpointLimit As String = "1920007"
    Public Const AvrMinSetpointLimit As String = "1920006"
    Public Const AvrPreposition1 As String = "1920009"
    Public Const AvrPreposition2 As String = "1920011"
    Public Const AvrPreposition3 As String = "1920013"
    Public Const AvrPreposition4 As String = "1920015"
    Public Const AvrPreposition5 As String = "1920017"

    ''' <summary>
    ''' The FCR keys repeat the AVR layout shifted by 23. AvrSetpoint 1920005 becomes FcrSetpoint
    ''' 1920028, and AvrPreposition5 1920017 becomes FcrPreposition5 1920040.
    ''' </summary>
    Public Const FcrSetpoint As String = "1920028"
    Public Const FcrMaxSetpointLimit As String = "1920030"
    Public Const FcrMinSetpointLimit As String = "1920029"
    Public Const FcrPreposition1 As String = "1920032"
    Public Const FcrPreposition2 As String = "1920034"
    Public Const FcrPreposition3 As String = "1920036"
    Public Const FcrPreposition4 As String = "1920038"
    Public Const FcrPreposition5 As String = "1920040"

    Public Const SelfTuneMode As String = "432100112"

    ''' <summary>
    ''' VrmOperatingMode takes offset 000 of the 19200xx block that holds the AVR and FCR setpoint
    ''' keys above.
    ''' </summary>
    Public Const VrmOperatingMode As String = "1920000"
#End Region
#Region "Generator Panel"
    ''' <summary>
    ''' The 6009100xx and 6009102xx keys are spread over the Generator Panel, Gov Setup and Load
    ''' Anticipation regions. PanelOutputType (044) and GovBiasOutputType (045) are adjacent keys
    ''' even though they sit in different regions.
    ''' </summary>
    Public Const PanelContactType As String = "600910200"
    Public Const PanelOutputType As String = "600910044"
    Public Const VarPfControlMode As String = "600910078"
#End Region
#Region "Gov Setup"
    Public Const GovBiasOutputType As String = "600910045"
#End Region
#Region "EventLogScreen"
    ''' <summary>
    ''' The event-log operations are three consecutive keys: read 402300000, remove item 402300001
    ''' and reset 402300002.
    ''' </summary>
    Public Const EventLogReadLog As String = "402300000"
    Public Const EventLogRemoveLogItem As String = "402300001"
    Public Const EventLogResetLog As String = "402300002"
#End Region
#Region "SoeScreen"
    ''' <summary>
    ''' The SOE read and reset keys are not adjacent. Read is 401000001 and reset is 401000006.
    ''' </summary>
    Public Const SoeReadNew As String = "401000001"
    Public Const SoeReset As String = "401000006"
#End Region

#Region "DataLogParameters - ADDL ADDL ADDL ADDL ADDL"
#Region "  DataLogParameters"
    ''' <summary>
    ''' Logging is enabled through the 4016 block, while the report operations below are consecutive
    ''' keys from 401800000 to 401800010.
    ''' </summary>
    Public Const DataLogEnable As String = "401600000"
#End Region
#Region "  Report Information"
    Public Const DataLogReportId As String = "401800000"
    Public Const DataLogResetLogs As String = "401800001"
    Public Const DataLogManualStartLogging As String = "401800002"
    Public Const DataLogManualStopLogging As String = "401800003"
    Public Const DataLogNewLogCounter As String = "401800004"
    Public Const DataLogRecordSummaryReport As String = "401800005"
    Public Const DataLogLogSummary As String = "401800006"
    Public Const DataLogComtradeFormat As String = "401800007"
    Public Const DataLogComtradeConfig As String = "401800008"
    Public Const DataLogComtradeData As String = "401800009"
    Public Const DataLogDetailedAsciiRecord As String = "401800010"
    ''' <summary>
    ''' TrendingDetailedAsciiRecord uses the same last digits as DataLogDetailedAsciiRecord (010),
    ''' but in the 4017 block rather than 4018.
    ''' </summary>
    Public Const TrendingDetailedAsciiRecord As String = "401700010"
#End Region
#End Region

#Region "Security Log Screen"
    ''' <summary>
    ''' The security-log read and reset keys are the first two offsets of the 6002000xx block.
    ''' </summary>
    Public Const SecurityLogReadAll As String = "600200000"
    Public Const SecurityLogReset As String = "600200001"
#End Region

#Region "  Distributed Logic ReadTables"
    ''' <summary>
    ''' The read-table keys use 1913100, 101, 102 and 104. Offset 103 is not used here.
    ''' </summary>
    Public Const ReadGeneratorTable As String = "1913100"
    Public Const ReadBreakerTable As String = "1913101"
    Public Const ReadBusTable As String = "1913102"
    Public Const ReadDistLogicTable As String = "1913104"
#End Region

#Region "  Read Only list for USBPort"

#Region "  Fast Metering"
    ''' <summary>
    ''' The fast-metering keys for each port share one layout, with the port in the hundreds digit:
    ''' 1 for USB, 2 for Ethernet and 3 for Modem. The last two digits mean 00 reset, 04 clear, 08
    ''' to 11 add (all, high, med, low), 12 to 15 remove in the same order, 16 set map and 17 clear
    ''' map. For example, Modem remove-low is 600240315.
    ''' </summary>
    Public Const USB_ResetFastMetering As String = "600240100"
    Public Const USB_ClearFastMetering As String = "600240104"
    Public Const USB_AddFastMetering As String = "600240108"
    Public Const USB_AddFastMeteringHigh As String = "600240109"
    Public Const USB_AddFastMeteringMed As String = "600240110"
    Public Const USB_AddFastMeteringLow As String = "600240111"
    Public Const USB_RemoveFastMetering As String = "600240112"
    Public Const USB_RemoveFastMeteringHigh As String = "600240113"
    Public Const USB_RemoveFastMeteringMed As String = "600240114"
    Public Const USB_RemoveFastMeteringLow As String = "600240115"
    Public Const USB_SetBinaryPointMap As String = "600240116"
    Public Const USB_ClearBinaryPointMap As String = "600240117"
#End Region
#End Region

#Region "  Read Only list for Ethernet"

#Region "  Fast Metering"
    ''' <summary>
    ''' This follows the USB layout with 2 in the hundreds digit, so each key is its USB counterpart
    ''' plus 100.
    ''' </summary>
    Public Const Eth_ResetFastMetering As String = "600240200"
    Public Const Eth_ClearFastMetering As String = "600240204"
    Public Const Eth_AddFastMetering As String = "600240208"
    Public Const Eth_AddFastMeteringHigh As String = "600240209"
    Public Const Eth_AddFastMeteringMed As String = "600240210"
    Public Const Eth_AddFastMeteringLow As String = "600240211"
    Public Const Eth_RemoveFastMetering As String = "600240212"
    Public Const Eth_RemoveFastMeteringHigh As String = "600240213"
    Public Const Eth_RemoveFastMeteringMed As String = "600240214"
    Public Const Eth_RemoveFastMeteringLow As String = "600240215"
    Public Const Eth_SetBinaryPointMap As String = "600240216"
    Public Const Eth_ClearBinaryPointMap As String = "600240217"
#End Region
#End Region

#Region "  Read Only list for Modem"

#Region "  Fast Metering"
    ''' <summary>
    ''' This follows the USB layout with 3 in the hundreds digit, so each key is its USB counterpart
    ''' plus 200.
    ''' </summary>
    Public Const Modem_ResetFastMetering As String = "600240300"
    Public Const Modem_ClearFastMetering As String = "600240304"
    Public Const Modem_AddFastMetering As String = "600240308"
    Public Const Modem_AddFastMeteringHigh As String = "600240309"
    Public Const Modem_AddFastMeteringMed As String = "600240310"
    Public Const Modem_AddFastMeteringLow As String = "600240311"
    Public Const Modem_RemoveFastMetering As String = "600240312"
    Public Const Modem_RemoveFastMeteringHigh As String = "600240313"
    Public Const Modem_RemoveFastMeteringMed As String = "600240314"
    Public Const Modem_RemoveFastMeteringLow As String = "600240315"
    Public Const Modem_SetBinaryPointMap As String = "600240316"
    Public Const Modem_ClearBinaryPointMap As String = "600240317"
#End Region
#Region "  BinaryMap"
    ''' <summary>
    ''' BinaryPointMap is offset 000 of the same 6002400xx block, below all three port ranges.
    ''' </summary>
    Public Const BinaryPointMap As String = "600240000"
#End Region
#End Region

#Region "  51TCCurveInput"
    ''' <summary>
    ''' The underscore prefix is needed because the name would otherwise start with a digit. The
    ''' keys run 1300600 trip MOP, 601 trip time, 602 reset MOP, 603 reset time, 604 start input and
    ''' 605 start output, so the listing here is not in key order.
    ''' </summary>
    Public Const _51TC_InputResetMopPoint As String = "1300602"
    Public Const _51TC_InputResetTimePoint As String = "1300603"
    Public Const _51TC_InputTripMopPoint As String = "1300600"
    Public Const _51TC_InputTripTimePoint As String = "1300601"
    Public Const _51TC_StartTableCurveInput As String = "1300604"
    Public Const _51TC_StartTableCurveOutput As String = "1300605"
#End Region
#Region "Real Time Metering Screen"
    ''' <summary>
    ''' The parameter-selection keys are not a fixed offset from the selection number. Selections 0
    ''' and 1 use 401900000 and 401900001, ReadBuffer and TimeDiv take 002 and 003, 004 is unused,
    ''' and selections 2 to 5 use n + 3. For example, selection 3 is 401900006.
    ''' </summary>
    Public Const RealTimeMonitor_ReadBuffer As String = "401900002"
    Public Const RealTimeMonitor_TimeDiv As String = "401900003"
    Public Const RealTimeMonitor_ParameterSelection0 As String = "401900000"
    Public Const RealTimeMonitor_ParameterSelection1 As String = "401900001"
    Public Const RealTimeMonitor_ParameterSelection2 As String = "401900005"
    Public Const RealTimeMonitor_ParameterSelection3 As String = "401900006"
    Public Const RealTimeMonitor_ParameterSelection4 As String = "401900007"
    Public Const RealTimeMonitor_ParameterSelection5 As String = "401900008"
#End Region

#Region "SynchronizingCnfg Screen"
#Region "  DiffentialReportGroupParameters"
    ''' <summary>
    ''' Trigger, valid flag, timestamp and settings group are consecutive keys from 600158000 to
    ''' 600158003. SinglePhase jumps to offset 076.
    ''' </summary>
    Public Const DifferentialReport_Trigger As String = "600158000"
    Public Const DifferentialReport_ReportValid As String = "600158001"
    Public Const DifferentialReport_TimeStamp As String = "600158002"
    Public Const DifferentialReport_SettingsGroup As String = "600158003"
    Public Const DifferentialReport_SinglePhase As String = "600158076"
#End Region
#Region "ActiveSyncScreen"
    ''' <summary>
    ''' The active-sync and sync-check keys hold the same kinds of settings, but the gap between
    ''' matching keys is not constant: 16 for Vgen, VoltWindow and Type, 12 for SlipFreq and Fgen,
    ''' and 11 for CloseAngle and both delays. A sync-check key cannot be computed from its
    ''' active-sync counterpart.
    ''' </summary>
    Public Const ActiveSyncType As String = "600870003"
    Public Const ActiveSyncSlipFreq As String = "600870008"
    Public Const ActiveSyncVoltWindow As String = "600870002"
    Public Const ActiveSyncCloseAngle As String = "600870011"
    Public Const ActiveSyncFgen As String = "600870009"
    Public Const ActiveSyncVgen As String = "600870001"
    Public Const ActiveSyncActDelay As String = "600870013"
    Public Const ActiveSyncFailActDelay As String = "600870012"
#End Region
#Region "SyncCheckScreen"
    Public Const SyncCheckType As String = "600870019"
    Public Const SyncCheckSlipFreq As String = "600870020"
    Public Const SyncCheckVoltWindow As String = "600870018"
    Public Const SyncCheckCloseAngle As String = "600870022"
    Public Const SyncCheckFgen As String = "600870021"
    Public Const SyncCheckVgen As String = "600870017"
    Public Const SyncCheckActDelay As String = "600870024"
    Public Const SyncCheckFailActDelay As String = "600870023"
#End Region
#End Region

#Region "LoadAnticipationScreen"
    Public Const LoadAnticipationEnabled As String = "600910113"
#End Region

#Region "Point Arrays"
    ''' <summary>
    ''' Shared ReadOnly fixes only the array reference; any code in the assembly can still overwrite
    ''' individual elements, and all callers see the same array instance. Each sender array has 11
    ''' entries. For coolant, oil and fuel, the value key at index i is base + 2i and the matching
    ''' ohms key is the next odd number, so index 10 pairs 1904520 with 1904521.
    ''' </summary>
    Public Shared ReadOnly CoolantTempSendersDegrees As String() = New String() {"1904500", "1904502", "1904504", "1904506", "1904508", "1904510", "1904512", "1904514", "1904516", "1904518", "1904520"}
    Public Shared ReadOnly CoolantTempSendersOhms As String() = New String() {"1904501", "1904503", "1904505", "1904507", "1904509", "1904511", "1904513", "1904515", "1904517", "1904519", "1904521"}
    ''' <summary>
    ''' The oil-pressure pair uses the same even/odd layout as the coolant arrays, in the 19046xx
    ''' block.
    ''' </summary>
    Public Shared ReadOnly OilPressureSendersPSI As String() = New String() {"1904600", "1904602", "1904604", "1904606", "1904608", "1904610", "1904612", "1904614", "1904616", "1904618", "1904620"}
    Public Shared ReadOnly OilPressureSendersOhms As String() = New String() {"1904601", "1904603", "1904605", "1904607", "1904609", "1904611", "1904613", "1904615", "1904617", "1904619", "1904621"}
    ''' <summary>
    ''' The fuel-level pair uses the same even/odd layout as the coolant arrays, in the 19047xx
    ''' block.
    ''' </summary>
    Public Shared ReadOnly PercentFuelSendersPercent As String() = New String() {"1904700", "1904702", "1904704", "1904706", "1904708", "1904710", "1904712", "1904714", "1904716", "1904718", "1904720"}
    Public Shared ReadOnly PercentFuelSendersOhms As String() = New String() {"1904701", "1904703", "1904705", "1904707", "1904709", "1904711", "1904713", "1904715", "1904717", "1904719", "1904721"}

    ''' <summary>
    ''' Index i (0 to 3) holds 1908900 + 300i, which is 100 below the AnalogInputNType key for the
    ''' same input.
    ''' </summary>
    Public Shared ReadOnly AnalogInputLabels As String() = New String() {"1908900", "1909200", "1909500", "1909800"}
    ''' <summary>
    ''' Both label arrays are runs of consecutive keys: input index i is 600500000 + i for 16
    ''' entries, and output index i is 600600000 + i for 12 entries. Reading index 16 or 12 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Shared ReadOnly InputLabels As String() = New String() {"600500000", "600500001", "600500002", "600500003", "600500004", "600500005", "600500006", "600500007", "600500008", "600500009", "600500010", "600500011", "600500012", "600500013", "600500014", "600500015"}
    Public Shared ReadOnly OutputLabels As String() = New String() {"600600000", "600600001", "600600002", "600600003", "600600004", "600600005", "600600006", "600600007", "600600008", "600600009", "600600010", "600600011"}

    ''' <summary>
    ''' There are eight consecutive keys, 1902700 to 1902707, so index i is 1902700 + i.
    ''' </summary>
    Public Shared ReadOnly ConfigurableElementLabels As String() = New String() {"1902700", "1902701", "1902702", "1902703", "1902704", "1902705", "1902706", "1902707"}
    ''' <summary>
    ''' ConfigProtectionLabels and ConfigProtectionParameters both have 32 entries that step by 100,
    ''' and the label at index i is the parameter at index i plus 22. For example, index 31 pairs
    ''' parameter 700023100 with label 700023122. Both arrays must keep the same length and order
    ''' for the pairing to hold.
    ''' </summary>
    Public Shared ReadOnly ConfigProtectionLabels As String() = New String() {"700020022", "700020122", "700020222", "700020322", "700020422", "700020522", "700020622", "700020722", "700020822", "700020922", "700021022", "700021122", "700021222", "700021322", "700021422", "700021522", "700021622", "700021722", "700021822", "700021922", "700022022", "700022122", "700022222", "700022322", "700022422", "700022522", "700022622", "700022722", "700022822", "700022922", "700023022", "700023122"}
    Public Shared ReadOnly ConfigProtectionParameters As String() = New String() {"700020000", "700020100", "700020200", "700020300", "700020400", "700020500", "700020600", "700020700", "700020800", "700020900", "700021000", "700021100", "700021200", "700021300", "700021400", "700021500", "700021600", "700021700", "700021800", "700021900", "700022000", "700022100", "700022200", "700022300", "700022400", "700022500", "700022600", "700022700", "700022800", "700022900", "700023000", "700023100"}
    ''' <summary>
    ''' The DTC labels and the programmable alarm labels are each 16 consecutive keys from offset 0.
    ''' Index i is 1940000 + i or 600310000 + i.
    ''' </summary>
    Public Shared ReadOnly ConfigDTCLabels As String() = New String() {"1940000", "1940001", "1940002", "1940003", "1940004", "1940005", "1940006", "1940007", "1940008", "1940009", "1940010", "1940011", "1940012", "1940013", "1940014", "1940015"}
    Public Shared ReadOnly ProgrammableAlarmLabels As String() = New String() {"600310000", "600310001", "600310002", "600310003", "600310004", "600310005", "600310006", "600310007", "600310008", "600310009", "600310010", "600310011", "600310012", "600310013", "600310014", "600310015"}

    ''' <summary>
    ''' This array holds 128 entries, 1915000 + i for i from 0 to 127, so the last element is
    ''' 1915127. An index of 128 or more throws IndexOutOfRangeException.
    ''' </summary>
    Public Shared ReadOnly DistributedLogicPointsLabels As String() = New String() {"1915000", "1915001", "1915002", "1915003", "1915004", "1915005", "1915006", "1915007", "1915008", "1915009", "1915010", "1915011", "1915012", "1915013", "1915014", "1915015", "1915016", "1915017", "1915018", "1915019", "1915020", "1915021", "1915022", "1915023", "1915024", "1915025", "1915026", "1915027", "1915028", "1915029", "1915030", "1915031", "1915032", "1915033", "1915034", "1915035", "1915036", "1915037", "1915038", "1915039", "1915040", "1915041", "1915042", "1915043", "1915044", "1915045", "1915046", "1915047", "1915048", "1915049", "1915050", "1915051", "1915052", "1915053", "1915054", "1915055", "1915056", "1915057", "1915058", "1915059", "1915060", "1915061", "1915062", "1915063", "1915064", "1915065", "1915066", "1915067", "1915068", "1915069", "1915070", "1915071", "1915072", "1915073", "1915074", "1915075", "1915076", "1915077", "1915078", "1915079", "1915080", "1915081", "1915082", "1915083", "1915084", "1915085", "1915086", "1915087", "1915088", "1915089", "1915090", "1915091", "1915092", "1915093", "1915094", "1915095", "1915096", "1915097", "1915098", "1915099", "1915100", "1915101", "1915102", "1915103", "1915104", "1915105", "1915106", "1915107", "1915108", "1915109", "1915110", "1915111", "1915112", "1915113", "1915114", "1915115", "1915116", "1915117", "1915118", "1915119", "1915120", "1915121", "1915122", "1915123", "1915124", "1915125", "1915126", "1915127"}

    ''' <summary>
    ''' Each CEM input array holds offsets 0 to 9 of its module's 750000 block, with first digits
    ''' 600 for CEM1 through 603 for CEM4. CEM3 input 4 is therefore 602750004.
    ''' </summary>
    Public Shared ReadOnly CEM1InputLabels As String() = New String() {"600750000", "600750001", "600750002", "600750003", "600750004", "600750005", "600750006", "600750007", "600750008", "600750009"}
    Public Shared ReadOnly CEM2InputLabels As String() = New String() {"601750000", "601750001", "601750002", "601750003", "601750004", "601750005", "601750006", "601750007", "601750008", "601750009"}
    Public Shared ReadOnly CEM3InputLabels As String() = New String() {"602750000", "602750001", "602750002", "602750003", "602750004", "602750005", "602750006", "602750007", "602750008", "602750009"}
    Public Shared ReadOnly CEM4InputLabels As String() = New String() {"603750000", "603750001", "603750002", "603750003", "603750004", "603750005", "603750006", "603750007", "603750008", "603750009"}

    ''' <summary>
    ''' The output labels continue right after the inputs in the same block. Output index j is base
    ''' + 10 + j for 24 entries, ending at offset 33.
    ''' </summary>
    Public Shared ReadOnly CEM1OutputLabels As String() = New String() {"600750010", "600750011", "600750012", "600750013", "600750014", "600750015", "600750016", "600750017", "600750018", "600750019", "600750020", "600750021", "600750022", "600750023", "600750024", "600750025", "600750026", "600750027", "600750028", "600750029", "600750030", "600750031", "600750032", "600750033"}
    Public Shared ReadOnly CEM2OutputLabels As String() = New String() {"601750010", "601750011", "601750012", "601750013", "601750014", "601750015", "601750016", "601750017", "601750018", "601750019", "601750020", "601750021", "601750022", "601750023", "601750024", "601750025", "601750026", "601750027", "601750028", "601750029", "601750030", "601750031", "601750032", "601750033"}
    Public Shared ReadOnly CEM3OutputLabels As String() = New String() {"602750010", "602750011", "602750012", "602750013", "602750014", "602750015", "602750016", "602750017", "602750018", "602750019", "602750020", "602750021", "602750022", "602750023", "602750024", "602750025", "602750026", "602750027", "602750028", "602750029", "602750030", "602750031", "602750032", "602750033"}
    Public Shared ReadOnly CEM4OutputLabels As String() = New String() {"603750010", "603750011", "603750012", "603750013", "603750014", "603750015", "603750016", "603750017", "603750018", "603750019", "603750020", "603750021", "603750022", "603750023", "603750024", "603750025", "603750026", "603750027", "603750028", "603750029", "603750030", "603750031", "603750032", "603750033"}

#Region "AEM Labels"
    'AEM Input Labels
    Friend Shared ReadOnly AEM1InputLabels As String() = New String() {"600690000", "600690001", "600690002", "600690003", "600690004", "600690005", "600690006", "600690007"}
    ''' <summary>
    ''' Within each AEM module's 690000 block, input labels use offsets 0 to 7, RTD labels 8 to 15
    ''' and thermocouple labels 16 to 17. The module is given by the first digits, 600 to 603.
    ''' </summary>
    Friend Shared ReadOnly AEM2InputLabels As String() = New String() {"601690000", "601690001", "601690002", "601690003", "601690004", "601690005", "601690006", "601690007"}
    Friend Shared ReadOnly AEM3InputLabels As String() = New String() {"602690000", "602690001", "602690002", "602690003", "602690004", "602690005", "602690006", "602690007"}
    Friend Shared ReadOnly AEM4InputLabels As String() = New String() {"603690000", "603690001", "603690002", "603690003", "603690004", "603690005", "603690006", "603690007"}

    'RTD Labels
    Friend Shared ReadOnly AEM1RTDLabels As String() = New String() {"600690008", "600690009", "600690010", "600690011", "600690012", "600690013", "600690014", "600690015"}
    ''' <summary>
    ''' RTD label index i of any AEM module is that module's 690000 block + 8 + i. For example, AEM2
    ''' RTD 3 is 601690011.
    ''' </summary>
    Friend Shared ReadOnly AEM2RTDLabels As String() = New String() {"601690008", "601690009", "601690010", "601690011", "601690012", "601690013", "601690014", "601690015"}
    Friend Shared ReadOnly AEM3RTDLabels As String() = New String() {"602690008", "602690009", "602690010", "602690011", "602690012", "602690013", "602690014", "602690015"}
    Friend Shared ReadOnly AEM4RTDLabels As String() = New String() {"603690008", "603690009", "603690010", "603690011", "603690012", "603690013", "603690014", "603690015"}

    'Thermocouple Labels
    Friend Shared ReadOnly AEM1ThermoLabels As String() = New String() {"600690016", "600690017"}
    ''' <summary>
    ''' Each module has two thermocouple labels, at offsets 16 and 17 of its 690000 block.
    ''' </summary>
    Friend Shared ReadOnly AEM2ThermoLabels As String() = New String() {"601690016", "601690017"}
    Friend Shared ReadOnly AEM3ThermoLabels As String() = New String() {"602690016", "602690017"}
    Friend Shared ReadOnly AEM4ThermoLabels As String() = New String() {"603690016", "603690017"}

    'AEM Input Types
    Friend Shared ReadOnly AEM1InputTypes As String() = New String() {"600710000", "600710100", "600710200", "600710300", "600710400", "600710500", "600710600", "600710700"}
    ''' <summary>
    ''' The input-type keys step by 100 rather than 1: index i is the module's 710000 block + 100i.
    ''' Each module has eight, one for each input label.
    ''' </summary>
    Friend Shared ReadOnly AEM2InputTypes As String() = New String() {"601710000", "601710100", "601710200", "601710300", "601710400", "601710500", "601710600", "601710700"}
    Friend Shared ReadOnly AEM3InputTypes As String() = New String() {"602710000", "602710100", "602710200", "602710300", "602710400", "602710500", "602710600", "602710700"}
    Friend Shared ReadOnly AEM4InputTypes As String() = New String() {"603710000", "603710100", "603710200", "603710300", "603710400", "603710500", "603710600", "603710700"}

    'AEM Output Parameters
    Friend Shared ReadOnly AEM1OutputParameters As String() = New String() {"600800000", "600800100", "600800200", "600800300"}
    ''' <summary>
    ''' For AEM1, output parameters step by 100 from 600800000. The RTD meter inputs are offsets 24
    ''' to 31 of 6008200xx, and the thermocouple meter inputs are offsets 44 and 45.
    ''' </summary>
    Friend Shared ReadOnly AEM1RTDMeterInputs As String() = New String() {"600820024", "600820025", "600820026", "600820027", "600820028", "600820029", "600820030", "600820031"}
    Friend Shared ReadOnly AEM1ThermoMeterInputs As String() = New String() {"600820044", "600820045"}
    ''' <summary>
    ''' The calibration keys step by 100 with 01 as the last digits. RTD index i is 600700001 + 100i
    ''' for i from 0 to 7, and the two thermocouple calibrations continue the same series at 801 and
    ''' 901.
    ''' </summary>
    Friend Shared ReadOnly AEM1RTDMeterCalibrations As String() = New String() {"600700001", "600700101", "600700201", "600700301", "600700401", "600700501", "600700601", "600700701"}
    Friend Shared ReadOnly AEM1ThermoMeterCalibrations As String() = New String() {"600700801", "600700901"}

    'AEM2 Output Parameters
    Friend Shared ReadOnly AEM2OutputParameters As String() = New String() {"601800000", "601800100", "601800200", "601800300"}
    ''' <summary>
    ''' AEM2 uses exactly the AEM1 offsets with first digits 601.
    ''' </summary>
    Friend Shared ReadOnly AEM2RTDMeterInputs As String() = New String() {"601820024", "601820025", "601820026", "601820027", "601820028", "601820029", "601820030", "601820031"}
    Friend Shared ReadOnly AEM2ThermoMeterInputs As String() = New String() {"601820044", "601820045"}
    Friend Shared ReadOnly AEM2RTDMeterCalibrations As String() = New String() {"601700001", "601700101", "601700201", "601700301", "601700401", "601700501", "601700601", "601700701"}
    Friend Shared ReadOnly AEM2ThermoMeterCalibrations As String() = New String() {"601700801", "601700901"}

    'AEM3 Output Parameters
    Friend Shared ReadOnly AEM3OutputParameters As String() = New String() {"602800000", "602800100", "602800200", "602800300"}
    ''' <summary>
    ''' AEM3 uses exactly the AEM1 offsets with first digits 602.
    ''' </summary>
    Friend Shared ReadOnly AEM3RTDMeterInputs As String() = New String() {"602820024", "602820025", "602820026", "602820027", "602820028", "602820029", "602820030", "602820031"}
    Friend Shared ReadOnly AEM3ThermoMeterInputs As String() = New String() {"602820044", "602820045"}
    Friend Shared ReadOnly AEM3RTDMeterCalibrations As String() = New String() {"602700001", "602700101", "602700201", "602700301", "602700401", "602700501", "602700601", "602700701"}
    Friend Shared ReadOnly AEM3ThermoMeterCalibrations As String() = New String() {"602700801", "602700901"}

    'AEM4 Output Parameters
    Friend Shared ReadOnly AEM4OutputParameters As String() = New String() {"603800000", "603800100", "603800200", "603800300"}
    ''' <summary>
    ''' AEM4 uses exactly the AEM1 offsets with first digits 603.
    ''' </summary>
    Friend Shared ReadOnly AEM4RTDMeterInputs As String() = New String() {"603820024", "603820025", "603820026", "603820027", "603820028", "603820029", "603820030", "603820031"}
    Friend Shared ReadOnly AEM4ThermoMeterInputs As String() = New String() {"603820044", "603820045"}
    Friend Shared ReadOnly AEM4RTDMeterCalibrations As String() = New String() {"603700001", "603700101", "603700201", "603700301", "603700401", "603700501", "603700601", "603700701"}
    Friend Shared ReadOnly AEM4ThermoMeterCalibrations As String() = New String() {"603700801", "603700901"}

#Region "VRM Labels"
    'VRM Input Labels
    Friend Shared ReadOnly Vrm1RTDLabels As String() = New String() {"604740015", "604740016", "604740017", "604740018", "604740019", "604740020", "604740021", "604740022"}
    ''' <summary>
    ''' The Vrm1 RTD labels take offsets 15 to 22 of the 604740xxx block. Its calibration keys
    ''' repeat the AEM RTD calibration layout with first digits 604, from 604700001 stepping by 100.
    ''' </summary>
    Friend Shared ReadOnly Vrm1RTDMeterCalibrations As String() = New String() {"604700001", "604700101", "604700201", "604700301", "604700401", "604700501", "604700601", "604700701"}
    ''' <summary>
    ''' These meter-input keys lie in 6008303xx rather than a 604 block, so the prefix scheme used
    ''' by the module arrays does not locate them.
    ''' </summary>
    Friend Shared ReadOnly Vrm1RTDMeterInputs As String() = New String() {"600830308", "600830309", "600830310", "600830311", "600830312", "600830313", "600830314", "600830315"}
#End Region
#End Region

#End Region
    '''====================================================================================

#Region "UserConfig Array properties"
    ''' <summary>
    ''' User slot i (0 to 25) spreads over three parallel arrays: name 600070000 + 3i, password +1
    ''' and max access level +2. Slot 25 is 600070075, 076 and 077. All three arrays must stay 26
    ''' long and in the same order, or the slots lose their alignment.
    ''' </summary>
    Public Shared ReadOnly UserNames As String() = New String() {"600070000", "600070003", "600070006", "600070009", "600070012", "600070015", "600070018", "600070021", "600070024", "600070027", "600070030", "600070033", "600070036", "600070039", "600070042", "600070045", "600070048", "600070051", "600070054", "600070057", "600070060", "600070063", "600070066", "600070069", "600070072", "600070075"}
    Public Shared ReadOnly Passwords As String() = New String() {"600070001", "600070004", "600070007", "600070010", "600070013", "600070016", "600070019", "600070022", "600070025", "600070028", "600070031", "600070034", "600070037", "600070040", "600070043", "600070046", "600070049", "600070052", "600070055", "600070058", "600070061", "600070064", "600070067", "600070070", "600070073", "600070076"}
    Public Shared ReadOnly MaxAccessLevels As String() = New String() {"600070002", "600070005", "600070008", "600070011", "600070014", "600070017", "600070020", "600070023", "600070026", "600070029", "600070032", "600070035", "600070038", "600070041", "600070044", "600070047", "600070050", "600070053", "600070056", "600070059", "600070062", "600070065", "600070068", "600070071", "600070074", "600070077"}
    ''' <summary>
    ''' The unsecured and secured access-level keys interleave. Index i is 600070081 + 2i for
    ''' unsecured and the next key for secured, 20 entries each, so index 19 pairs 600070119 with
    ''' 600070120.
    ''' </summary>
    Public Shared ReadOnly UnsecuredAccessLevels As String() = New String() {"600070081", "600070083", "600070085", "600070087", "600070089", "600070091", "600070093", "600070095", "600070097", "600070099", "600070101", "600070103", "600070105", "600070107", "600070109", "600070111", "600070113", "600070115", "600070117", "600070119"}
    Public Shared ReadOnly SecuredAccessLevels As String() = New String() {"600070082", "600070084", "600070086", "600070088", "600070090", "600070092", "600070094", "600070096", "600070098", "600070100", "600070102", "600070104", "600070106", "600070108", "600070110", "600070112", "600070114", "600070116", "600070118", "600070120"}
    ''' <summary>
    ''' The AccessControl keys are not contiguous: 600070133, then 161 to 163. ExpirationDays fills
    ''' 134 to 159 with 26 entries, the same count as UserNames, and 600070160 is not used here.
    ''' </summary>
    Public Shared ReadOnly AccessControl As String() = New String() {"600070133", "600070161", "600070162", "600070163"}
    Public Shared ReadOnly ExpirationDays As String() = New String() {"600070134", "600070135", "600070136", "600070137", "600070138", "600070139", "600070140", "600070141", "600070142", "600070143", "600070144", "600070145", "600070146", "600070147", "600070148", "600070149", "600070150", "600070151", "600070152", "600070153", "600070154", "600070155", "600070156", "600070157", "600070158", "600070159"}
#End Region

#End Region

    ''' <summary>
    ''' The class is NotInheritable and has only Const and Shared members, so the Private
    ''' constructor means no instance can be created outside the class. Members are reached through
    ''' the class name, as in AppCommonKeys.DeviceName.
    ''' </summary>
    Private Sub New()
        ' should not be able to instantiate
    End Sub 'New 
End Class 'AppCommonKeys 
