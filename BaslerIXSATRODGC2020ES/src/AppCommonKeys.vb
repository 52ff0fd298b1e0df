''' <summary>
''' Class that holds local constants
''' </summary>
''' <remarks></remarks>
Public Class AppCommonKeys
    ''' <summary>
    ''' Each key is a parameter ID held as a decimal string rather than a number, so any key built
    ''' elsewhere must match these digits exactly as text.
    ''' </summary>
    Public Const FuelLevelFunction As String = "458788"
    Public Const NfpaLevel As String = "458791"
    Public Const BatteryVoltage As String = "458756"
    'DTC
    Public Const DTCPreviousReadAll As String = "14745604"
    ''' <summary>
    ''' The reset keys are separate from the read-all keys, and each active key is one less than its
    ''' previous counterpart: 14745603 against 14745604 to read, and 34078784 against 34078785 to
    ''' reset.
    ''' </summary>
    Public Const DTCPreviousReset As String = "34078785"
    Public Const DTCActiveReadAll As String = "14745603"
    Public Const DTCActiveReset As String = "34078784"
    'MDEC
    Public Const MDECReadAll As String = "14745602"
    'Event Log
    Public Const EventLogReset As String = "36175872"
    ''' <summary>
    ''' Resetting only selected entries uses its own ID, separate from EventLogReset.
    ''' </summary>
    Public Const EventLogResetSelected As String = "37486596"
    Public Const RatedFrequency As String = "458783"
    'Switch Configuration
    'Switch Polarity
    Public Const ATSInput As String = "393297"
    ''' <summary>
    ''' The six polarity inputs, including ATSInput, take odd IDs two apart, from 393297 to 393307,
    ''' but they are declared out of that order.
    ''' </summary>
    Public Const BattleInput As String = "393305"
    Public Const LowLineInput As String = "393303"
    Public Const GroundedDeltaInput As String = "393307"
    Public Const SinglePhaseInput As String = "393299"
    Public Const SingleACInput As String = "393301"
    'Alarm enables
    Public Const BatteryChargerFailInput As String = "393320"
    ''' <summary>
    ''' These alarm-enable IDs are not contiguous: 393317, 393320, 393323 and 393355.
    ''' </summary>
    Public Const LowCoolantLevelInput As String = "393317"
    Public Const LowFuelLevelInput As String = "393355"
    Public Const FuelLeakDetectInput As String = "393323"
    ''' <summary>
    ''' EcuSupport and DtcSupport are adjacent IDs, 589841 and 589842.
    ''' </summary>
    Public Const EcuSupport As String = "589841"
    Public Const DtcSupport As String = "589842"
    Public Const EcuConfigMode As String = "917515"
    Public Const EcuComsFailPreAlm As String = "720934"
    '' Parameter IDs for labels on Breaker Control screen
    Public Const GenBreakerConfigured As String = "65537"
    ''' <summary>
    ''' The mains breaker key is six above the generator breaker key, 65537.
    ''' </summary>
    Public Const MainsBreakerConfigured As String = "65543"
    'Speed Sense Source
    Public Const SpeedSignalSource As String = "458790"
    'Generator and Bus Connection
    Public Const GeneratorConnection As String = "458782"
    ''' <summary>
    ''' Generator and bus connection keys are far apart, 458782 and 458844, so neither can be
    ''' derived from the other.
    ''' </summary>
    Public Const BusConnection As String = "458844"
    'Run Statistics Form
    Public Const RunStatsNumberOfStarts As String = "786494"
    ''' <summary>
    ''' Run statistic keys are not one block: the minute counters run 786526 to 786528, apart from
    ''' the others.
    ''' </summary>
    Public Const RunStatsHrsTilMaintenance As String = "786475"
    Public Const RunStatsTotalKwh As String = "786482"
    Public Const RunStatsKwMinSum As String = "786483"
    Public Const RunStatsTotalMins As String = "786526"
    Public Const RunStatsLoadedMins As String = "786527"
    Public Const RunStatsUnLoadedMins As String = "786528"
    'Commission date
    Public Const CommissionDateYear As String = "786486"
    ''' <summary>
    ''' By number the IDs run month, day, year (786484, 786485, 786486), not the order in which they
    ''' are declared.
    ''' </summary>
    Public Const CommissionDateMonth As String = "786484"
    Public Const CommissionDateDay As String = "786485"
    'Passwords setup screen
    Public Const EngineerPassword As String = "39321602"
    ''' <summary>
    ''' The four password keys are consecutive, 39321602 to 39321605, running engineer, OEM,
    ''' settings, operator.
    ''' </summary>
    Public Const OEMPassword As String = "39321603"
    Public Const SettingsPassword As String = "39321604"
    Public Const OperatorPassword As String = "39321605"
    ' Enumerations
    Public Const SystemUnits As String = "458755"
    ' Generator/Mains Failure Settings
    Public Const NumCrankCycles As String = "458777"
    ''' <summary>
    ''' CycleRestTime, 458845, breaks the run formed by the other crank keys, 458777 to 458779.
    ''' </summary>
    Public Const CycleCrankTime As String = "458778"
    Public Const CycleRestTime As String = "458845"
    Public Const ContCrankTime As String = "458779"
    'Alarms
    Public Const LowCoolTempPreAlmEnabled As String = "720914"
    ''' <summary>
    ''' The enable flag and the pre-alarm value are consecutive IDs, 720914 and 720915.
    ''' </summary>
    Public Const LowCoolTempPreAlm As String = "720915"
    Public Const MaintenanceInterval As String = "720936"
    ''' <summary>
    ''' Setting up and reading the system table use different IDs.
    ''' </summary>
    Public Const SystemTableSetup As String = "8585217"
    Public Const SystemTableRead As String = "14745606"
    'Canbus Address
    Public Const CanbusAddress As String = "917507"
    ''' <summary>
    ''' Same string as GenPrimaryCT, so either name selects the same parameter.
    ''' </summary>
    Public Const PrimaryCT As String = "458773"
    'Transformers
    Public Const GenBusStatusUVDropout As String = "262149"
    ''' <summary>
    ''' Generator PT IDs are 458771 and 458772 and bus PT IDs are 458774 and 458775, with the CT ID
    ''' 458773 between them.
    ''' </summary>
    Public Const GenPrimaryPT As String = "458771"
    Public Const GenSecondaryPT As String = "458772"
    Public Const BusPrimaryPT As String = "458774"
    Public Const BusSecondaryPT As String = "458775"
    ''' <summary>
    ''' Same value as PrimaryCT.
    ''' </summary>
    Public Const GenPrimaryCT As String = "458773"
    'Generator Rating
    Public Const RatedVoltage As String = "458753"
    ''' <summary>
    ''' Rated kW and rated RPM are consecutive IDs, but rated PF, 458816, is not.
    ''' </summary>
    Public Const RatedKw As String = "458784"
    Public Const RatedPf As String = "458816"
    Public Const RatedRpm As String = "458785"
    'Auto Configuration
    Public Const AutoConfigDetection As String = "458822"
    ''' <summary>
    ''' NotInAutoHorn and HornEnable are separate IDs, 458831 and 458792.
    ''' </summary>
    Public Const NotInAutoHorn As String = "458831"
    ' Horn Enable
    Public Const HornEnable As String = "458792"
    'High Coolant Arm Delay
    Public Const HiCoolantTempArmDelay As String = "720900"
    ''' <summary>
    ''' This pressure-units key is grouped under the arm-delay heading but is unrelated to it by ID.
    ''' </summary>
    Public Const MetricPressureUnits As String = "458836"
    'EcuTypeLabel
    Public Const RMConnected As String = "983084"
    'Calibration
    Public Const LongStyleCode As String = "13369382"
    '' Mains Fail
    Public Const MainsFailTransfer As String = "65561"
    'Meter
    Public Const CEMEnabled As String = "589854"
    ''' <summary>
    ''' The CEM info IDs run from 13369361 to 13369366, but AppPartNum, 13369363, is declared out of
    ''' numeric order.
    ''' </summary>
    Public Const CEMAppVersionInfo As String = "13369361"
    Public Const CEMBootVersionInfo As String = "13369362"
    Public Const CEMAppBuildInfo As String = "13369364"
    Public Const CEMSerialNum As String = "13369365"
    Public Const CEMAppPartNum As String = "13369363"
    Public Const CEMModelNum As String = "13369366"
    ''' <summary>
    ''' The CEM alarm key, 786542, sits in the run-statistics range rather than with the CEM info
    ''' IDs.
    ''' </summary>
    Public Const MeterCEMAlarms As String = "786542"


    'Sender parameter IDs.  Some sender configurations use these parameter ids instead of the generic ids found in BaseSettingsController.  
    Public Shared OilPressureSendersPSI As String() = {"13500439", "13500441", "13500443", "13500445", "13500447", "13500449", "13500451", "13500453", _
                                                       "13500455", "13500457", "13500459"}
    ''' <summary>
    ''' These arrays are Public Shared fields rather than constants, so their elements can be
    ''' changed at run time by any code, for all users. Each holds 11 entries, and at every index
    ''' the ohms ID is one above the PSI ID, as with 13500439 and 13500440.
    ''' </summary>
    Public Shared OilPressureSendersOhms As String() = {"13500440", "13500442", "13500444", "13500446", "13500448", "13500450", "13500452", "13500454", _
                                                        "13500456", "13500458", "13500460"}
    ''' <summary>
    ''' Same pairing: each fuel ohms entry is one above the percent entry at the same index.
    ''' </summary>
    Public Shared PercentFuelSendersPercent As String() = {"13500461", "13500463", "13500465", "13500467", "13500469", "13500471", "13500473", "13500475", _
                                                           "13500477", "13500479", "13500481"}
    ''' <summary>
    ''' Holds 11 entries, index for index with PercentFuelSendersPercent.
    ''' </summary>
    Public Shared PercentFuelSendersOhms As String() = {"13500462", "13500464", "13500466", "13500468", "13500470", "13500472", "13500474", "13500476", _
                                                        "13500478", "13500480", "13500482"}
    ''' <summary>
    ''' Coolant pairs follow the same rule, starting with 13500417 and 13500418.
    ''' </summary>
    Public Shared CoolantTempSendersDegrees As String() = {"13500417", "13500419", "13500421", "13500423", "13500425", "13500427", "13500429", "13500431", _
                                                           "13500433", "13500435", "13500437"}
    ''' <summary>
    ''' Holds 11 entries, aligned by index with CoolantTempSendersDegrees.
    ''' </summary>
    Public Shared CoolantTempSendersOhms As String() = {"13500418", "13500420", "13500422", "13500424", "13500426", "13500428", "13500430", "13500432", _
                                                        "13500434", "13500436", "13500438"}

    'Logic Control screen keys
    Public Shared InputLabels As String() = {"393220", "393224", "393228", "393232", "393236", "393240", "393244"}
    ''' <summary>
    ''' Four consecutive output IDs; the input labels above step by four across seven entries.
    ''' </summary>
    Public Shared OutputLabels As String() = {"13565953", "13565954", "13565955", "13565956"}
    ''' <summary>
    ''' These four dial-out IDs are not evenly spaced.
    ''' </summary>
    Public Shared ModemDialoutConditions As String() = {"589837", "589838", "589848", "589858"}
    ''' <summary>
    ''' Ten consecutive timer IDs, 19660801 to 19660810.
    ''' </summary>
    Public Shared LogicTimers As String() = {"19660801", "19660802", "19660803", "19660804", "19660805", "19660806", "19660807", "19660808", "19660809", "19660810"}
    ''' <summary>
    ''' Eight IDs that step by four, from 13565967 to 13565995.
    ''' </summary>
    Public Shared ConfigurableElementLabels As String() = {"13565967", "13565971", "13565975", "13565979", "13565983", "13565987", "13565991", "13565995"}

    'Configurable Protection
    Public Shared ConfigProtectionLabels As String() = {"9699328", "9699329", "9699330", "9699331", "9699332", "9699333", "9699334", "9699335"}

    'Remote Annunciator
    Public Shared RemoteInputLabels As String() = {"13631493", "13631498", "13631503", "13631508", "13631513", "13631518", "13631523", "13631528", _
                                                   "13631533", "13631538"}
    ''' <summary>
    ''' 24 consecutive IDs, while the ten remote input IDs above step by five.
    ''' </summary>
    Public Shared RemoteOutputLabels As String() = {"13697025", "13697026", "13697027", "13697028", "13697029", "13697030", "13697031", "13697032", _
                                                    "13697033", "13697034", "13697035", "13697036", "13697037", "13697038", "13697039", "13697040", _
                                                    "13697041", "13697042", "13697043", "13697044", "13697045", "13697046", "13697047", "13697048"}

End Class
