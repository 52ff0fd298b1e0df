''' <summary>
''' Every key code is held as decimal text. The Shared arrays are grouped lists whose order and
''' length carry meaning, so edit each group as a whole.
''' </summary>
Public Class AppCommonKeys
    ''' <summary>
    ''' The numeric key code for the Fuel Level Function 
    ''' </summary>
    Public Const FuelLevelFunction As String = "458788"

    ''' <summary>
    ''' The numeric key code for the NFPA Level
    ''' </summary>
    Public Const NfpaLevel As String = "458791"

    ''' <summary>
    ''' Generator protection style values: _1Function is the standard set (style S), in which
    ''' 47, 51, 78 and 81 ROCOF are not available.
    ''' </summary>
    Public Enum GenProtection
        _1Function = IDGC2020.GenProtectionModes.S
        AllFunctions = IDGC2020.GenProtectionModes.E
    End Enum

    ''' <summary>
    ''' The numeric key code for the battery voltage meter.
    ''' </summary>
    Public Const BatteryVoltage As String = "458756"

    ''' <summary>
    ''' The two charger keys are consecutive, charger 1 then charger 2.
    ''' </summary>
    Public Const BatteryCharger1CanbusType = "917549"

    Public Const BatteryCharger2CanbusType = "917550"

    Public Const BatteryChargerDisplay = "37552158"

    ''' <summary>
    ''' The numeric key code for Read All DTCPreviousBin.
    ''' </summary>
    Public Const DTCPreviousReadAll As String = "14745604"

    ''' <summary>
    ''' The numeric key code for Reset DTCPreviousBin.
    ''' </summary>
    Public Const DTCPreviousReset As String = "34078785"

    ''' <summary>
    ''' The numeric key code for Read All DTCActiveBin.
    ''' </summary>
    Public Const DTCActiveReadAll As String = "14745603"

    ''' <summary>
    ''' The numeric key code for Reset DTCActiveBin.
    ''' </summary>
    Public Const DTCActiveReset As String = "34078784"

    ''' <summary>
    ''' The numeric key code for Read All MDECBin.
    ''' </summary>
    Public Const MDECReadAll As String = "14745602"

    ''' <summary>
    ''' The numeric key code for Reset All Event Log 1 & 2.
    ''' </summary>
    Public Const EventLogReset As String = "36175872"

    ''' <summary>
    ''' The numeric key code for Resetting selected Event Log
    ''' </summary>
    Public Const EventLogResetSelected As String = "37486596"

    ''' <summary>
    ''' The numeric key code for the Rated Frequency
    ''' </summary>
    Public Const RatedFrequency As String = "458783"

    ' Common Remote Analog Input keys

    ''' <summary>
    ''' The numeric key code for the ATS remote analog control.
    ''' </summary>
    Public Const ATSInput As String = "393297"

    ''' <summary>
    ''' The numeric key code for the Battle remote analog control.
    ''' </summary>
    Public Const BattleInput As String = "393305"

    ''' <summary>
    ''' The numeric key code for the LowLine remote analog control.
    ''' </summary>
    Public Const LowLineInput As String = "393303"

    ''' <summary>
    ''' The numeric key code for the Grounded Delta remote analog control.
    ''' </summary>
    Public Const GroundedDeltaInput As String = "393307"

    ''' <summary>
    ''' The numeric key code for the Single Phase remote analog control.
    ''' </summary>
    Public Const SinglePhaseInput As String = "393299"

    ''' <summary>
    ''' The numeric key code for the Single AC remote analog control.
    ''' </summary>
    Public Const SingleACInput As String = "393301"

    ''' <summary>
    ''' The numeric key code for the Battery Charger Fail remote analog control.
    ''' </summary>
    Public Const BatteryChargerFailInput As String = "393320"

    ''' <summary>
    ''' The numeric key code for the Low Cooland Level remote analog control.
    ''' </summary>
    Public Const LowCoolantLevelInput As String = "393317"

    ''' <summary>
    ''' The numeric key code for the Fuel Leak Detect remote analog control.
    ''' </summary>
    Public Const FuelLeakDetectInput As String = "393323"

    ' Common ECU Setup Keys

    ''' <summary>
    ''' The numeric key code for the My Monitored ECU setting.
    ''' </summary>
    Public Const EcuSupport As String = "589841"

    ''' <summary>
    ''' The numeric key code for the My Monitored ECU DTC Support setting.
    ''' </summary>
    Public Const DtcSupport As String = "589842"

    ''' <summary>
    ''' The numeric key code for the Read Write Mode setting.
    ''' </summary>
    Public Const EcuConfigMode As String = "917515"

    ''' <summary>
    ''' These keys are declared individually and are not grouped by number.
    ''' </summary>
    Public Const EcuComsFailPreAlm As String = "720934"
    Public Const GenBreakerConfigured As String = "65537"
    Public Const MainsBreakerConfigured As String = "65543"
    Public Const SpeedSignalSource As String = "458790"

    Public Const GeneratorConnection As String = "458782"
    Public Const GeneratorConnectionRT As String = "983123"
    Public Const BusConnection As String = "458844"
    Public Const BusConnectionRT As String = "983124"
    Public Const GroundedDeltaOverrideEnabled As String = "786474"
    Public Const RunStatsNumberOfStarts As String = "786494"
    Public Const RunStatsHrsTilMaintenance As String = "786475"
    Public Const RunStatsTotalKwh As String = "786482"
    Public Const RunStatsKwMinSum As String = "786483"
    ''' <summary>
    ''' The total, loaded and unloaded minute keys are consecutive.
    ''' </summary>
    Public Const RunStatsTotalMins As String = "786526"
    Public Const RunStatsLoadedMins As String = "786527"
    Public Const RunStatsUnLoadedMins As String = "786528"
    ''' <summary>
    ''' The keys run month, day, year in numeric order, though the declarations list the year
    ''' first.
    ''' </summary>
    Public Const CommissionDateYear As String = "786486"
    Public Const CommissionDateMonth As String = "786484"
    Public Const CommissionDateDay As String = "786485"
    ''' <summary>
    ''' The four password keys are consecutive, from engineer to operator.
    ''' </summary>
    Public Const EngineerPassword As String = "39321602"
    Public Const OEMPassword As String = "39321603"
    Public Const SettingsPassword As String = "39321604"
    Public Const OperatorPassword As String = "39321605"
    Public Const SystemUnits As String = "458755"

    ''' <summary>
    ''' Within each element the pickup key is one below its time dial key, for example 655361
    ''' and 655362 for _513P.
    ''' </summary>
    Public Const _513PTimeDial As String = "655362"
    Public Const _511PTimeDial As String = "655366"

    Public Const _513PPickup As String = "655361"
    Public Const _511PPickup As String = "655365"

    Public Const _1513PTimeDial As String = "655397"
    Public Const _1511PTimeDial As String = "655401"

    Public Const _1513PPickup As String = "655396"
    Public Const _1511PPickup As String = "655400"

    Public Const _2513PTimeDial As String = "655463"
    Public Const _2511PTimeDial As String = "655467"

    ''' <summary>
    ''' Here the pickup for _2511P is declared before the one for _2513P. Order does not matter
    ''' for constants.
    ''' </summary>
    Public Const _2511PPickup As String = "655466"
    Public Const _2513PPickup As String = "655462"

    Public Const NumCrankCycles As String = "458777"
    Public Const CycleCrankTime As String = "458778"
    Public Const CycleRestTime As String = "458848"
    Public Const ContCrankTime As String = "458779"
    Public Const OffModeCoolEnable As String = "458829"
    Public Const LowCoolTempPreAlmEnabled As String = "720914"
    Public Const LowCoolTempPreAlm As String = "720915"
    Public Const MaintenanceInterval As String = "720936"

    ''' <summary>
    ''' Each pickup key is one below its dropout key, for example 262168 and 262169 for
    ''' over-frequency.
    ''' </summary>
    Public Const BusStatusOFPickup As String = "262168"
    Public Const BusStatusOFDropout As String = "262169"
    Public Const BusStatusUFPickup As String = "262166"
    Public Const BusStatusUFDropout As String = "262167"

    ''' <summary>
    ''' Each generator bus key is 14 below the matching bus key, for example 262168 - 14 =
    ''' 262154.
    ''' </summary>
    Public Const GenBusStatusOFPickup As String = "262154"
    Public Const GenBusStatusOFDropout As String = "262155"
    Public Const GenBusStatusUFPickup As String = "262152"
    Public Const GenBusStatusUFDropout As String = "262153"
    Public Const GenNetworkNumUnits As String = "983111"
    Public Const SystemTableSetup As String = "8585217"
    Public Const SystemTableRead As String = "14745606"

    ' Canbus
    Public Const CanbusAddress As String = "917507"

    ' Transformer Ratios
    'Generator tab
    Public Const PrimaryCT As String = "458773"

    'Bus Status tab
    Public Const BusStatusOVPickup As String = "262164"
    ''' <summary>
    ''' Over- and under-voltage keys follow the same pattern: pickup, then dropout one above it.
    ''' </summary>
    Public Const BusStatusOVDropout As String = "262165"
    Public Const BusStatusUVPickup As String = "262162"
    Public Const BusStatusUVDropout As String = "262163"
    Public Const GenBusStatusOVPickup As String = "262150"
    Public Const GenBusStatusOVDropout As String = "262151"
    Public Const GenBusStatusUVPickup As String = "262148"
    Public Const GenBusStatusUVDropout As String = "262149"
    ''' <summary>
    ''' The primary and secondary PT keys are consecutive for the generator (458771/458772) and
    ''' for the bus (458774/458775).
    ''' </summary>
    Public Const GenPrimaryPT As String = "458771"
    Public Const GenSecondaryPT As String = "458772"
    Public Const BusPrimaryPT As String = "458774"
    Public Const BusSecondaryPT As String = "458775"

    'Global Settings tab
    Public Const GenPrimaryCT As String = "458773"
    Public Const RatedVoltage As String = "458753"
    Public Const RatedKw As String = "458784"
    Public Const RatedPf As String = "458816"
    Public Const RatedRpm As String = "458785"
    Public Const AutoConfigDetection As String = "458822"
    Public Const NotInAutoHorn As String = "458831"
    Public Const HornEnable As String = "458792"
    Public Const HiCoolantTempArmDelay As String = "720900"
    Public Const MetricPressureUnits As String = "458836"

    ' RemoteMeter
    Public Const RMConnected As String = "983084"

    ' Feature Handling
    Public Const LongStyleCode As String = "13369382"

    ' Mains Fail Transfer
    Public Const MainsFailTransfer As String = "65561"

    ' LOAD SHARING
    Public Const LoadSharingEnabled As String = "589849"

    'LSM
    Public Const LSMAppVersion As String = "2147549220"
    ''' <summary>
    ''' LSMAppVersion and these LSM keys exceed Int32.MaxValue (2147483647). LSMSave is
    ''' 2147483648, exactly one above it. Parsing any of them as Integer overflows, so use Long
    ''' or a wider type.
    ''' </summary>
    Public Const LSMBootVersion As String = "2147549221"
    Public Const LSMAppBuild As String = "2147549218"
    Public Const LSMSerialNum As String = "2147549222"
    Public Const LSMAppPartNum As String = "2147549219"
    Public Const LSMModelNum As String = "2147549216"
    Public Const LSMReboot As String = "2147549187"
    Public Const LSMIpAddress As String = "2147549200"
    Public Const LSMGateway As String = "2147549201"
    Public Const LSMSubnet As String = "2147549202"
    Public Const LSMUseDhcp As String = "2147549203"
    Public Const LSMSave As String = "2147483648"

    ''' <summary>
    ''' These keys are unrelated in range to the LSM identity keys above.
    ''' </summary>
    Public Const LSMInputType As String = "8716288"
    Public Const MeterLSMAlarms As String = "786532"
    Public Const idMissingPrealarmEnabled As String = "720966"
    Public Const idRepeatPrealarmEnabled As String = "720967"

    ' CEM
    Public Const CEMEnabled As String = "589854"
    ''' <summary>
    ''' The CEM identity keys are not in declaration order: part number 13369363 sits between
    ''' boot version and build.
    ''' </summary>
    Public Const CEMAppVersionInfo As String = "13369361"
    Public Const CEMBootVersionInfo As String = "13369362"
    Public Const CEMAppBuildInfo As String = "13369364"
    Public Const CEMSerialNum As String = "13369365"
    Public Const CEMAppPartNum As String = "13369363"
    Public Const CEMModelNum As String = "13369366"
    Public Const MeterCEMAlarms As String = "786542"

    ' AEM
    Public Const AEMEnabled As String = "589856"
    ''' <summary>
    ''' The AEM identity keys follow the CEM pattern, each 8 above its CEM counterpart, for
    ''' example 13369361 + 8 = 13369369.
    ''' </summary>
    Public Const AEMAppVersionInfo As String = "13369369"
    Public Const AEMBootVersionInfo As String = "13369370"
    Public Const AEMAppBuildInfo As String = "13369372"
    Public Const AEMSerialNum As String = "13369373"
    Public Const AEMAppPartNum As String = "13369371"
    Public Const AEMModelNum As String = "13369374"
    Public Const MeterAEMAlarms As String = "786545"

    ''' <summary>
    ''' Each ohms key is one above the PSI key at the same index, and both arrays hold 11
    ''' entries. The same layout applies to the fuel and coolant sender pairs below, so edit
    ''' each pair together to keep indexes aligned.
    ''' </summary>
    Public Shared OilPressureSendersPSI() As String = {"13500439", "13500441", "13500443", "13500445", "13500447", "13500449", "13500451", "13500453", "13500455", "13500457", "13500459"}
    Public Shared OilPressureSendersOhms() As String = {"13500440", "13500442", "13500444", "13500446", "13500448", "13500450", "13500452", "13500454", "13500456", "13500458", "13500460"}
    Public Shared PercentFuelSendersPercent() As String = {"13500461", "13500463", "13500465", "13500467", "13500469", "13500471", "13500473", "13500475", "13500477", "13500479", "13500481"}
    Public Shared PercentFuelSendersOhms() As String = {"13500462", "13500464", "13500466", "13500468", "13500470", "13500472", "13500474", "13500476", "13500478", "13500480", "13500482"}
    Public Shared CoolantTempSendersDegrees() As String = {"13500417", "13500419", "13500421", "13500423", "13500425", "13500427", "13500429", "13500431", "13500433", "13500435", "13500437"}
    Public Shared CoolantTempSendersOhms() As String = {"13500418", "13500420", "13500422", "13500424", "13500426", "13500428", "13500430", "13500432", "13500434", "13500436", "13500438"}

    ''' <summary>
    ''' There are 16 input label keys, spaced 4 apart.
    ''' </summary>
    Public Shared InputLabels() As String = {"393220", "393224", "393228", "393232", "393236", "393240", "393244", "393248", "393252", "393256", "393260", "393264", "393268", "393272", "393276", "393280"}
    ''' <summary>
    ''' There are 12 output label keys, consecutive.
    ''' </summary>
    Public Shared OutputLabels() As String = {"13565953", "13565954", "13565955", "13565956", "13565957", "13565958", "13565959", "13565960", "13565961", "13565962", "13565963", "13565964"}
    Public Shared ModemDialoutConditions() As String = {"589837", "589838", "589848", "589858"}
    ''' <summary>
    ''' There are 10 consecutive timer keys.
    ''' </summary>
    Public Shared LogicTimers() As String = {"19660801", "19660802", "19660803", "19660804", "19660805", "19660806", "19660807", "19660808", "19660809", "19660810"}

    ''' <summary>
    ''' There are 8 entries spaced 4 apart, one for each configurable element.
    ''' </summary>
    Public Shared ConfigurableElementLabels() As String = {"13565967", "13565971", "13565975", "13565979", "13565983", "13565987", "13565991", "13565995"}
    ''' <summary>
    ''' There are 8 consecutive labels, one per ConfigProtect1 to ConfigProtect8 array.
    ''' </summary>
    Public Shared ConfigProtectionLabels() As String = {"9699328", "9699329", "9699330", "9699331", "9699332", "9699333", "9699334", "9699335"}
    ''' <summary>
    ''' Each ConfigProtect array holds 5 keys in a fixed order that is not ascending: the 3rd
    ''' and 4th are swapped relative to numeric order. Each group starts 13 above the previous
    ''' one, for example 9633792 + 13 = 9633805.
    ''' </summary>
    Public Shared ConfigProtect1() As String = {"9633792", "9633797", "9633799", "9633798", "9633800"}
    Public Shared ConfigProtect2() As String = {"9633805", "9633810", "9633812", "9633811", "9633813"}
    Public Shared ConfigProtect3() As String = {"9633818", "9633823", "9633825", "9633824", "9633826"}
    Public Shared ConfigProtect4() As String = {"9633831", "9633836", "9633838", "9633837", "9633839"}
    Public Shared ConfigProtect5() As String = {"9633844", "9633849", "9633851", "9633850", "9633852"}
    Public Shared ConfigProtect6() As String = {"9633857", "9633862", "9633864", "9633863", "9633865"}
    Public Shared ConfigProtect7() As String = {"9633870", "9633875", "9633877", "9633876", "9633878"}
    Public Shared ConfigProtect8() As String = {"9633883", "9633888", "9633890", "9633889", "9633891"}


    ''' <summary>
    ''' There are 10 remote input label keys, spaced 5 apart.
    ''' </summary>
    Public Shared RemoteInputLabels() As String = {"13631493", "13631498", "13631503", "13631508", "13631513", "13631518", "13631523", "13631528", "13631533", "13631538"}
    ''' <summary>
    ''' There are 24 consecutive remote output label keys.
    ''' </summary>
    Public Shared RemoteOutputLabels() As String = {"13697025", "13697026", "13697027", "13697028", "13697029", "13697030", "13697031", "13697032", "13697033", "13697034", "13697035", "13697036", "13697037", "13697038", "13697039", "13697040", "13697041", "13697042", "13697043", "13697044", "13697045", "13697046", "13697047", "13697048"}

    ''' <summary>
    ''' The AEM input, RTD and thermocouple label keys form one consecutive run: inputs 9502720
    ''' to 9502727, RTD to 9502735, thermo 9502736 and 9502737.
    ''' </summary>
    Public Shared AEMInputLabels() As String = {"9502720", "9502721", "9502722", "9502723", "9502724", "9502725", "9502726", "9502727"}
    Public Shared AEMInputTypes() As String = {"9043974", "9043975", "9043976", "9043977", "9043978", "9043979", "9043980", "9043981"}
    Public Shared AEMRTDLabels() As String = {"9502728", "9502729", "9502730", "9502731", "9502732", "9502733", "9502734", "9502735"}
    Public Shared AEMThermoLabels() As String = {"9502736", "9502737"}
    ''' <summary>
    ''' The 4 output parameter keys are spaced 9 apart.
    ''' </summary>
    Public Shared AEMOutputParameters() As String = {"9371654", "9371663", "9371672", "9371681"}

    ''' <summary>
    ''' The RTD and thermocouple meter keys are consecutive (983049 to 983058), as are their
    ''' calibration keys (9568256 to 9568265).
    ''' </summary>
    Public Shared AEMRTDMeterInputs() As String = {"983049", "983050", "983051", "983052", "983053", "983054", "983055", "983056"}
    Public Shared AEMThermoMeterInputs() As String = {"983057", "983058"}
    Public Shared AEMRTDMeterCalibrations() As String = {"9568256", "9568257", "9568258", "9568259", "9568260", "9568261", "9568262", "9568263"}
    Public Shared AEMThermoMeterCalibrations() As String = {"9568264", "9568265"}

End Class
