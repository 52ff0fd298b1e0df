''' <summary>
''' Holds the string keys the application uses to address settings, commands and status points, as
''' public constants and shared string arrays. Scalar keys are Const, so their values are compiled
''' into every caller; the arrays and the non-Const strings are ordinary shared fields that any code
''' can reassign or alter at runtime. Most arrays are laid out so an index picks a slot (a settings
''' group, a user or a contact), and several of them run in parallel with equal lengths. This class
''' only declares keys; it reads and writes nothing itself.
''' </summary>
Public Class AppCommonKeys
    ''' <summary>
    ''' used to read all events from the event log in single shot
    ''' </summary>
    ''' <remarks></remarks>
    Public Const EventLogReadAll As String = "401000001"
    ''' <summary>
    ''' Used to reset all current events in event log
    ''' </summary>
    ''' <remarks></remarks>
    Public Const EventLogReset As String = "401000006"
    ''' <summary>
    ''' the returned mop from SEL Base function block
    ''' phase pickup is the same as the Phase pickup value in the SEL Base setting
    ''' but in milliamps
    ''' </summary>
    ''' <remarks>Key = 50BF_1_SEL_BASE_PICKUP_PHASE, Path = FBP_1_1_2_3</remarks>
    Public Const _50BfPhasePickup As String = "1500002"
    ''' <summary>
    ''' the returned mop from SEL Base function block
    ''' neutral pickup is the same as the Neutral pickup value in the SEL Base setting
    ''' but in milliamps
    ''' </summary>
    ''' <remarks>Key = 50BF_1_SEL_BASE_PICKUP_NEUTRAL, Path = FBP_1_1_2_3</remarks>
    Public Const _50BfNeutralPickup As String = "1500003"

    ''' <summary>
    ''' The declared order is not the numeric order: the trip pair ends in 0 and 1, the reset pair
    ''' in 2 and 3, and the table curve input and output follow at 4 and 5. The Thermal keys below
    ''' repeat this layout without a reset pair.
    ''' </summary>
    Public Const _51TC_InputResetMopPoint As String = "810002"
    Public Const _51TC_InputResetTimePoint As String = "810003"
    Public Const _51TC_InputTripMopPoint As String = "810000"
    Public Const _51TC_InputTripTimePoint As String = "810001"
    Public Const _51TC_StartTableCurveInput As String = "810004"
    Public Const _51TC_StartTableCurveOutput As String = "810005"

    Public Const Thermal_InputTripMopPoint As String = "3400000"
    Public Const Thermal_InputTripTimePoint As String = "3400001"
    Public Const Thermal_StartTableCurveInput As String = "3400002"
    Public Const Thermal_StartTableCurveOutput As String = "3400003"

    ''' <summary>
    ''' Major, Minor and Target each use the same four suffixes: 0000 for Mode, 0002 for BPN, 0005
    ''' for QueueBPN and 0006 for QueueMode. A new block added here should keep those offsets so the
    ''' three stay symmetric.
    ''' </summary>
    Public Const AlarmMajorBPN As String = "600290002"
    Public Const AlarmMajorMode As String = "600290000"
    Public Const AlarmMajorQueueBPN As String = "600290005"
    Public Const AlarmMajorQueueMode As String = "600290006"
    Public Const AlarmMinorBPN As String = "600300002"
    Public Const AlarmMinorMode As String = "600300000"
    Public Const AlarmMinorQueueBPN As String = "600300005"
    Public Const AlarmMinorQueueMode As String = "600300006"
    Public Const TargetBPN As String = "600310002"
    Public Const TargetMode As String = "600310000"
    Public Const TargetQueueBPN As String = "600310005"
    Public Const TargetQueueMode As String = "600310006"

    ''' <summary>
    ''' RatedCurrentCT1 and the shared Irated field further down hold the same key, "500000011".
    ''' Changing one without the other leaves the two out of step.
    ''' </summary>
    Public Const RatedAuxVoltage As String = "500000110"
    Public Const RatedCurrentCT1 As String = "500000011"
    Public Const RatedCurrentCT2 As String = "503010002"
    Public Const RatedFrequency As String = "500200000"
    Public Const RatedVoltage As String = "500000010"
    Public Const IpAddress As String = "600110000"
    Public Const Gateway As String = "600110001"
    Public Const Subnet As String = "600110002"
    Public Const UseDhcp As String = "600110003"
    Public Const ResetHardware As String = "600140003"
    Public Const AuxConnection As String = "500000101"
    Public Const PhaseConnection As String = "500000001"
    Public Const Is27_59PhaseToPhase As String = "500200007"
    Public Const Is27RPhaseToPhase As String = "500200008"
    Public Const LogConfigFile As String = "401200003"
    Public Const LogDatFile As String = "401200004"
    Public Const LogDebugFile As String = "600704000"
    Public Const OscSampleResolution As String = "600210000"
    Public Const OscNumRecords As String = "600210001"
    Public Const SettingsGroupOperate As String = "330000022"
    Public Const SettingsGroupSelect As String = "330000023"
    Public Const SettingsGroupDirectOperate As String = "330000024"
    Public Const CtrlAppVersionInfo As String = "600704005"
    Public Const CtrlAppBuildInfo As String = "600704004"
    Public Const CtrlAppPartNum As String = "600704003"
    Public Const HMIAppVersionInfo As String = "600704010"
    Public Const HMIAppBuildInfo As String = "600704009"
    Public Const HMIAppPartNum As String = "600704008"
    Public Const PFSetpoint As String = "600701016"
    Public Const PFSetpointMinLimit As String = "600701132"
    Public Const PFSetpointMaxLimit As String = "600701133"

    ''' <summary>
    ''' The input arrays each have four entries, the same count as AppCommonBinaryPoints.InputBits,
    ''' so label, on-label and off-label line up by index with each input point.
    ''' </summary>
    Public Shared InputLabels() As String = {"600390017", "600390018", "600390019", "600390020"}
    Public Shared InputOnLabels() As String = {"600390027", "600390028", "600390029", "600390030"}
    Public Shared InputOffLabels() As String = {"600390037", "600390038", "600390039", "600390040"}
    ''' <summary>
    ''' The six output entries follow the same order as AppCommonBinaryPoints.OutputBits, output A
    ''' first and then 1 to 5, so the leading key is numerically the largest. Keep that order, or
    ''' any pairing by index with the output bits goes wrong.
    ''' </summary>
    Public Shared OutputLabels() As String = {"600390026", "600390021", "600390022", "600390023", "600390024", "600390025"}
    Public Shared OutputOnLabels() As String = {"600390036", "600390031", "600390032", "600390033", "600390034", "600390035"}
    Public Shared OutputOffLabels() As String = {"600390046", "600390041", "600390042", "600390043", "600390044", "600390045"}
    ''' <summary>
    ''' There are seven keys per settings group across four groups, 28 in all, so the flat index is
    ''' (group - 1) * 7 + element. For example, group 2, element 3 gives 7 + 3 = 10, which is
    ''' "20800302".
    ''' </summary>
    Public Shared _51Pickups() As String = {
                                         "10800002", "10800102", "10800202", "10800302", "10800402", "10800502", "10800602", ' group 1
                                         "20800002", "20800102", "20800202", "20800302", "20800402", "20800502", "20800602", ' group 2
                                         "30800002", "30800102", "30800202", "30800302", "30800402", "30800502", "30800602", ' group 3
                                         "40800002", "40800102", "40800202", "40800302", "40800402", "40800502", "40800602"}  'group 4

    ''' <summary>
    ''' There are six keys per group, 24 in all, indexed as (group - 1) * 6 + element. For example,
    ''' group 3, element 0 gives 12, which is "30700002".
    ''' </summary>
    Public Shared _50Pickups() As String = {
                                         "10700002", "10700102", "10700202", "10700302", "10700402", "10700502", ' group 1
                                         "20700002", "20700102", "20700202", "20700302", "20700402", "20700502", ' group 2
                                         "30700002", "30700102", "30700202", "30700302", "30700402", "30700502", ' group 3
                                         "40700002", "40700102", "40700202", "40700302", "40700402", "40700502"}  'group 4

    ''' <summary>
    ''' Each of these arrays has one key per settings group, so index 0 is group 1 and index 3 is
    ''' group 4.
    ''' </summary>
    Public Shared _40ZOffset1() As String = {"10600002", "20600002", "30600002", "40600002"} 'negative
    Public Shared _40ZOffset2() As String = {"10600007", "20600007", "30600007", "40600007"} 'negative?
    Public Shared _40ZDiameter1() As String = {"10600003", "20600003", "30600003", "40600003"} 'positive
    Public Shared _40ZDiameter2() As String = {"10600008", "20600008", "30600008", "40600008"} 'positive

    ''' <summary>
    ''' Unlike the Const keys, this is a mutable shared field. Its value matches RatedCurrentCT1.
    ''' </summary>
    Public Shared Irated As String = "500000011" 'CT1

    ''' <summary>
    ''' The switch and return threshold arrays pair up by index, three entries each.
    ''' </summary>
    Public Shared SGSwitchThresholds() As String = {"330000008", "330000013", "330000018"}
    Public Shared SGReturnThresholds() As String = {"330000010", "330000015", "330000020"}

    ''' <summary>
    ''' There are 26 users, each owning three consecutive keys: UserNames start at 600070000 and
    ''' step by 3, Passwords sit one key above and MaxAccessLevels two above. User i therefore sits
    ''' at the same index in all three arrays, and in ExpirationDays (600070120 + i). Adding a user
    ''' means extending all four arrays together.
    ''' </summary>
    Public Shared UserNames() As String = {"600070000", "600070003", "600070006", "600070009", "600070012",
                                           "600070015", "600070018", "600070021", "600070024", "600070027",
                                           "600070030", "600070033", "600070036", "600070039", "600070042",
                                           "600070045", "600070048", "600070051", "600070054", "600070057",
                                           "600070060", "600070063", "600070066", "600070069", "600070072",
                                           "600070075"}
    Public Shared Passwords() As String = {"600070001", "600070004", "600070007", "600070010", "600070013",
                                           "600070016", "600070019", "600070022", "600070025", "600070028",
                                           "600070031", "600070034", "600070037", "600070040", "600070043",
                                           "600070046", "600070049", "600070052", "600070055", "600070058",
                                           "600070061", "600070064", "600070067", "600070070", "600070073",
                                           "600070076"}
    Public Shared MaxAccessLevels() As String = {"600070002", "600070005", "600070008", "600070011", "600070014",
                                                 "600070017", "600070020", "600070023", "600070026", "600070029",
                                                 "600070032", "600070035", "600070038", "600070041", "600070044",
                                                 "600070047", "600070050", "600070053", "600070056", "600070059",
                                                 "600070062", "600070065", "600070068", "600070071", "600070074",
                                                 "600070077"}

    ''' <summary>
    ''' The unsecured and secured arrays hold 15 entries each and interleave: unsecured keys are the
    ''' odd values from 081 to 109, and secured keys are the even ones from 082 to 110. Entry i of
    ''' one pairs with entry i of the other.
    ''' </summary>
    Public Shared UnsecuredAccessLevels() As String = {"600070081", "600070083", "600070085", "600070087",
                                                       "600070089", "600070091", "600070093", "600070095",
                                                       "600070097", "600070099", "600070101", "600070103",
                                                       "600070105", "600070107", "600070109"}

    Public Shared SecuredAccessLevels() As String = {"600070082", "600070084", "600070086", "600070088",
                                                     "600070090", "600070092", "600070094", "600070096",
                                                     "600070098", "600070100", "600070102", "600070104",
                                                     "600070106", "600070108", "600070110"}

    ''' <summary>
    ''' This is a one-element array, so callers index it just like the three-element AccessControl2.
    ''' </summary>
    Public Shared AccessControl() As String = {"600070119"}
    Public Shared AccessControl2() As String = {"600070147", "600070148", "600070149"}

    Public Shared ExpirationDays() As String = {"600070120", "600070121", "600070122", "600070123",
                                                "600070124", "600070125", "600070126", "600070127",
                                                "600070128", "600070129", "600070130", "600070131",
                                                "600070132", "600070133", "600070134", "600070135",
                                                "600070136", "600070137", "600070138", "600070139",
                                                "600070140", "600070141", "600070142", "600070143",
                                                "600070144", "600070145"}
    ''' <summary>
    ''' This key is a dotted name, not a numeric string like the other keys, so any code that parses
    ''' keys as numbers cannot use it.
    ''' </summary>
    Public Shared DiagnosticsPassword As String = "Access_Control.diagnostics_psw"

    ''' <summary>
    ''' There are five relay entries per array, matching the five 43 status points in
    ''' AppCommonBinaryPoints. Each step adds 100, and the last digit picks the role: 1 for operate,
    ''' 2 for info tag, 3 for block tag and 4 for select.
    ''' </summary>
    Public Shared Operate43s() As String = {"1200001", "1200101", "1200201", "1200301", "1200401"}
    Public Shared Select43s() As String = {"1200004", "1200104", "1200204", "1200304", "1200404"}
    Public Shared InfoTag43s() As String = {"1200002", "1200102", "1200202", "1200302", "1200402"}
    Public Shared BlockTag43s() As String = {"1200003", "1200103", "1200203", "1200303", "1200403"}

    ''' <summary>
    ''' These follow the same last-digit layout as the 43 keys for operate and select, while 2 and 3
    ''' here split into untag and tag.
    ''' </summary>
    Public Shared Operate101 As String = "1400001"
    Public Shared Select101 As String = "1400004"
    Public Shared Tag101 As String = "1400003"
    Public Shared Untag101 As String = "1400002"

    Public Shared SystemUnits As String = "500200009"

End Class
