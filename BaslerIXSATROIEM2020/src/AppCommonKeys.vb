''' <summary>
''' Collects the string keys the application reads and writes, grouped under headings by screen or
''' feature. Single keys are Const fields, and keys that come in numbered sets are Public Shared
''' arrays that callers index into. No member holds logic: callers pick a key by name or by array
''' position and pass it on. A few Const values in the system settings part are control names rather
''' than numeric keys. Keys stay as strings, so no numeric range limits them here.
''' </summary>
Public Class AppCommonKeys

  'Fuel Level Function Key
  Public Const FuelLevelFunction As String = "458778"
  'Battery Voltage Key
  Public Const BatteryVoltage As String = "458755"

  'Active & Previous DTC verification keys
  '--> Active mode isn't per DTC
  '--> Previous is per DTC
  Public Const DTCPreviousReadAll As String = "14745604"
  ''' <summary>
  ''' Reading and resetting use distinct keys for both the Previous and the Active set, so a screen
  ''' that clears codes must use the Reset constant, not the ReadAll one.
  ''' </summary>
  Public Const DTCPreviousReset As String = "34078785"
  Public Const DTCActiveReadAll As String = "14745603"
  Public Const DTCActiveReset As String = "34078784"

  'Manual Event Capture Write Address
  Public Const MDECReadAll As String = "14745602"

  'Event Log Write Addresses
  Public Const EventLogReset As String = "36175872"
  ''' <summary>
  ''' The event log has two distinct reset keys, and they are not interchangeable.
  ''' </summary>
  Public Const EventLogResetSelected As String = "37486596"

  'Inputs
  Public Const BattleInput As String = "393305"
  ''' <summary>
  ''' Each input here has its own Const key, separate from the InputLabels array further down.
  ''' </summary>
  Public Const BatteryChargerFailInput As String = "393320"
  Public Const LowCoolantLevelInput As String = "393317"
  Public Const FuelLeakDetectInput As String = "393323"

  'ECU Comms
  Public Const EcuSupport As String = "589841"
  ''' <summary>
  ''' EcuSupport and DtcSupport are distinct keys, so a screen can check each flag on its own.
  ''' </summary>
  Public Const DtcSupport As String = "589842"

  'ECU Comms
  Public Const EcuConfigMode As String = "917515"
  ''' <summary>
  ''' This group shares the ECU Comms heading with the one above but holds a different set of keys.
  ''' </summary>
  Public Const EcuComsFailPreAlm As String = "720932"

  ''' <summary>
  ''' The three battery thresholds are independent keys, and nothing here enforces any order between
  ''' their values.
  ''' </summary>
  Public Const BatteryOvervoltageThreshold As String = "720941"
  Public Const WeakBatteryThreshold As String = "720926"
  Public Const LowBatteryThreshold As String = "720923"

  'Run Statistics
  Public Const RunStatsNumberOfStarts As String = "786455"
  ''' <summary>
  ''' Run statistics come from three separate keys, and any figure that combines them must be built
  ''' by the caller.
  ''' </summary>
  Public Const RunStatsHrsTilMaintenance As String = "786447"
  Public Const RunStatsTotalMins As String = "786486"

  'Commission Date
  Public Const CommissionDateYear As String = "786452"
  ''' <summary>
  ''' The commission date is split into year, month and day keys, so a full date takes three values,
  ''' and nothing here checks that the three form a valid date.
  ''' </summary>
  Public Const CommissionDateMonth As String = "786450"
  Public Const CommissionDateDay As String = "786451"


  'Passwords
  Public Const EngineerPassword As String = "39321602"
  ''' <summary>
  ''' Each of the four password levels has its own key.
  ''' </summary>
  Public Const OEMPassword As String = "39321603"
  Public Const SettingsPassword As String = "39321604"
  Public Const OperatorPassword As String = "39321605"

  '----------------------------------------------------------------------------------------------
  ' System Settings
  Public Const SystemUnits As String = "458754"
  ''' <summary>
  ''' Setting up and reading the system table use different keys.
  ''' </summary>
  Public Const SystemTableSetup As String = "8585217"
  Public Const SystemTableRead As String = "14745606"
  ''' <summary>
  ''' MetricPressureUnits is a separate key from SystemUnits, so the pressure unit can be read apart
  ''' from the overall unit mode.
  ''' </summary>
  Public Const MetricPressureUnits As String = "458815"

  'System settings screen controls shown, hidden or enabled by unit mode
  Public Const PressureUnits As String = "PressureUnits"
  ''' <summary>
  ''' Unlike the numeric keys around them, these four values are text equal to their constant names,
  ''' so renaming a screen control means changing the matching string here too.
  ''' </summary>
  Public Const NoLoadCoolTime As String = "NoLoadCoolTime"
  Public Const NumFlyWheelTeeth As String = "NumFlyWheelTeeth"
  Public Const NumFlyWheelTeethx10 As String = "NumFlyWheelTeethx10"

  'Sensor pressure units
  'This is only when it applies to the range displayed, not a string
  Public Shared OilPressureSendersPSI() As String = {"13500439", "13500441", "13500443", "13500445", "13500447", "13500449", "13500451", "13500453", "13500455", "13500457", "13500459"}
  ''' <summary>
  ''' OilPressureSendersOhms has eleven entries, the same as OilPressureSendersPSI, so both arrays
  ''' can be walked with one index. As Public Shared arrays, these can be changed element by element
  ''' by any caller, unlike the Const keys.
  ''' </summary>
  Public Shared OilPressureSendersOhms() As String = {"13500440", "13500442", "13500444", "13500446", "13500448", "13500450", "13500452", "13500454", "13500456", "13500458", "13500460"}

  ''' <summary>
  ''' Like the oil pressure pair, the fuel sender arrays hold eleven keys each.
  ''' </summary>
  Public Shared PercentFuelSendersPercent() As String = {"13500461", "13500463", "13500465", "13500467", "13500469", "13500471", "13500473", "13500475", "13500477", "13500479", "13500481"}
  Public Shared PercentFuelSendersOhms() As String = {"13500462", "13500464", "13500466", "13500468", "13500470", "13500472", "13500474", "13500476", "13500478", "13500480", "13500482"}

  ''' <summary>
  ''' The coolant temperature pair also holds eleven keys per array, and keeping the lengths equal
  ''' matters for any loop that indexes both.
  ''' </summary>
  Public Shared CoolantTempSendersDegrees() As String = {"13500417", "13500419", "13500421", "13500423", "13500425", "13500427", "13500429", "13500431", "13500433", "13500435", "13500437"}
  Public Shared CoolantTempSendersOhms() As String = {"13500418", "13500420", "13500422", "13500424", "13500426", "13500428", "13500430", "13500432", "13500434", "13500436", "13500438"}

  ' ---------------------------------------------------------------------------------------------
  ' I/O Screen

  'Ecu Input Labels
  Public Shared InputLabels() As String = {"393220", "393224", "393228", "393232", "393236", "393240", "393244", "393248", _
                                           "393252", "393256", "393260", "393264", "393268", "393272", "393276", "393280"}

  ''' <summary>
  ''' OutputLabels holds twelve keys while InputLabels holds sixteen, so the two cannot share a loop
  ''' bound.
  ''' </summary>
  Public Shared OutputLabels() As String = {"13565953", "13565954", "13565955", "13565956", "13565957", "13565958", _
                                            "13565959", "13565960", "13565961", "13565962", "13565963", "13565964"}

  'ConfigElemetns
  Public Shared ModemDialoutConditions() As String = {"589837", "589838", "589848", "589858"}

  'Timer Settings (Logic)
  Public Shared LogicTimers() As String = {"19660801", "19660802", "19660803", "19660804", "19660805", "19660806", "19660807", "19660808", "19660809", "19660810"}

  'Configurable Elements
  Public Shared ConfigurableElementLabels() As String = {"13565967", "13565971", "13565975", "13565979", "13565983", "13565987", "13565991", "13565995"}

  'Configuration Element Protection
  Public Shared ConfigProtectionLabels() As String = {"9699328", "9699329", "9699330", "9699331", "9699332", "9699333", "9699334", "9699335"}
  ''' <summary>
  ''' There are eight ConfigProtect arrays, matching the eight entries of ConfigProtectionLabels,
  ''' and each holds five keys. In every one, the third key is numerically above the fourth, so
  ''' reading by position gives the listed order, not a sorted one.
  ''' </summary>
  Public Shared ConfigProtect1() As String = {"9633792", "9633797", "9633799", "9633798", "9633800"}
  Public Shared ConfigProtect2() As String = {"9633805", "9633810", "9633812", "9633811", "9633813"}
  Public Shared ConfigProtect3() As String = {"9633818", "9633823", "9633825", "9633824", "9633826"}
  Public Shared ConfigProtect4() As String = {"9633831", "9633836", "9633838", "9633837", "9633839"}
  Public Shared ConfigProtect5() As String = {"9633844", "9633849", "9633851", "9633850", "9633852"}
  Public Shared ConfigProtect6() As String = {"9633857", "9633862", "9633864", "9633863", "9633865"}
  Public Shared ConfigProtect7() As String = {"9633870", "9633875", "9633877", "9633876", "9633878"}
  ''' <summary>
  ''' ConfigProtect8 is the last of the set, and any code that picks one of these arrays by number
  ''' must map numbers 1 to 8 itself, since they are separate fields rather than one array.
  ''' </summary>
  Public Shared ConfigProtect8() As String = {"9633883", "9633888", "9633890", "9633889", "9633891"}

  'Local Analog Inputs Labels
  Public Shared LocalAnalogInputLabels() As String = {"40960006", "40960007"}

  'Remote Analog Inputs Labels
  Public Shared RemoteInputLabels() As String = {"13631493", "13631498", "13631503", "13631508", "13631513", "13631518", "13631523", "13631528", "13631533", "13631538"}

  ' Remote Outputs Labels
  Public Shared RemoteOutputLabels() As String = {"13697025", "13697026", "13697027", "13697028", "13697029", _
                                                  "13697030", "13697031", "13697032", "13697033", "13697034", _
                                                  "13697035", "13697036", "13697037", "13697038", "13697039", _
                                                  "13697040", "13697041", "13697042", "13697043", "13697044", _
                                                  "13697045", "13697046", "13697047", "13697048"}

  'Load Sharing Stuff
  '----------------------------------------------------------------------------
  
  'Remote Modems (doing double duty for LSM and EMON currently. Using full string instead of last character)
  Public Const LoadSharingEnabled As String = "589849"
  ''' <summary>
  ''' RMConnected is not in the same numeric run as LoadSharingEnabled, so each must be used as its
  ''' own key.
  ''' </summary>
  Public Const RMConnected As String = "983079"

  'Applied to LSM, IEM, NEM/MRC
  Public Const LSMAppVersion As String = "2147549220"
  ''' <summary>
  ''' These LSM keys, like the one above them, are larger than Integer.MaxValue (2147483647), so
  ''' converting one to a number needs Long or a wider type. As strings they carry no such limit.
  ''' </summary>
  Public Const LSMBootVersion As String = "2147549221"
  Public Const LSMAppBuild As String = "2147549218"
  Public Const LSMSerialNum As String = "2147549222"
  Public Const LSMAppPartNum As String = "2147549219"
  Public Const LSMModelNum As String = "2147549216"

  '-----------------------------------------------------------------------------
  'IP Configuration keys
  Public Const LSMReboot As String = "2147549187"
  ''' <summary>
  ''' Address, gateway, subnet and the DHCP flag each have their own key, so changing the IP setup
  ''' touches several keys.
  ''' </summary>
  Public Const LSMIpAddress As String = "2147549200"
  Public Const LSMGateway As String = "2147549201"
  Public Const LSMSubnet As String = "2147549202"
  Public Const LSMUseDhcp As String = "2147549203"
  ''' <summary>
  ''' LSMSave is 2147483648, exactly Integer.MaxValue + 1, so parsing it as Integer would overflow.
  ''' </summary>
  Public Const LSMSave As String = "2147483648"

  ''' <summary>
  ''' LSMInputType stays within Integer range, unlike the LSM keys above it.
  ''' </summary>
  Public Const LSMInputType As String = "8716288"
  '-----------------------------------------------------------------------------

  'METER IP Configuration keys
  Public Const MeterLSMAlarms As String = "786488"
  '-----------------------------------------------------------------------------

  'CEM stuff
  '----------------------------------------------------------------------------
  Public Const CEMEnabled As String = "589854"

  'Applied to CEM, AEM, NEM/MRC
  Public Const CEMAppVersionInfo As String = "13369361"
  ''' <summary>
  ''' The CEM info group holds six keys, one per field, from the boot version through the model
  ''' number.
  ''' </summary>
  Public Const CEMBootVersionInfo As String = "13369362"
  Public Const CEMAppBuildInfo As String = "13369364"
  Public Const CEMSerialNum As String = "13369365"
  Public Const CEMAppPartNum As String = "13369363"
  Public Const CEMModelNum As String = "13369366"

  'METER CEM stuff
  '----------------------------------------------------------------------------
  Public Const MeterCEMAlarms As String = "786498"

  'AEM available start address 13369367, so those will come first
  Public Const AEMEnabled As String = "589856"

  'AEM Info keys
  Public Const AEMAppVersionInfo As String = "13369369"
  ''' <summary>
  ''' The AEM info keys use the same six fields in the same order as the CEM group (AppVersion,
  ''' BootVersion, AppBuild, SerialNum, AppPartNum, ModelNum), so code handling either group can map
  ''' the fields by name.
  ''' </summary>
  Public Const AEMBootVersionInfo As String = "13369370"
  Public Const AEMAppBuildInfo As String = "13369372"
  Public Const AEMSerialNum As String = "13369373"
  Public Const AEMAppPartNum As String = "13369371"
  Public Const AEMModelNum As String = "13369374"


  ''' <summary>
  ''' MeterAEMAlarms is a single Const key, kept apart from the METER AEM arrays below.
  ''' </summary>
  Public Const MeterAEMAlarms As String = "786501"


  'AEM Address Arrays
  '********************************************************************
  'input labels
  Public Shared AEMInputLabels() As String = {"9502720", "9502721", "9502722", "9502723", "9502724", "9502725", "9502726", "9502727"}
  'AEmInputTypes (rtd or thermo)
  Public Shared AEMInputTypes() As String = {"9043974", "9043975", "9043976", "9043977", "9043978", "9043979", "9043980", "9043981"}
  'RTD Labels
  Public Shared AEMRTDLabels() As String = {"9502728", "9502729", "9502730", "9502731", "9502732", "9502733", "9502734", "9502735"}
  'Thermocouple Labels
  Public Shared AEMThermoLabels() As String = {"9502736", "9502737"}
  'Output Parameters
  Public Shared AEMOutputParameters() As String = {"9371654", "9371663", "9371672", "9371681"}
  '********************************************************************

  'METER AEM Address Arrays (Analog Inputs)
  '********************************************************************
  ' RTD Inputs
  Public Shared AEMRTDMeterInputs() As String = {"983049", "983050", "983051", "983052", _
                                                 "983053", "983054", "983055", "983056"}

  ' Thermocouple Inputs
  Public Shared AEMThermoMeterInputs() As String = {"983057", "983058"}

  'METER AEM Calibrations
  '********************************************************************
  ' RTD Calibrations
  Public Shared AEMRTDMeterCalibrations() As String = {"9568256", "9568257", "9568258", "9568259", _
                                                       "9568260", "9568261", "9568262", "9568263"}

  ' Thermocouple Calibrations
  Public Shared AEMThermoMeterCalibrations() As String = {"9568264", "9568265"}
End Class
