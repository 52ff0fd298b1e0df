''' <summary>
''' Holds the string keys the application uses to address device settings, commands and logs:
''' constants for single items and shared arrays for repeated ones. The arrays group keys per
''' element, contact, user slot or module, so callers pick one by index. Several array lengths equal
''' counts elsewhere in the code: ten input label keys and nine output label keys, the sizes of
''' InputBits and OutputBits, and five keys per 43 array, the number of 43 status points. The class
''' has no behaviour and only names values, and a few of the names share the same key.
''' </summary>
Public Class AppCommonKeys
    Public Const EventLogReadAll As String = "401000001"
    Public Const EventLogReset As String = "401000006"
    Public Const SecurityLogReadAll As String = "600200000"
    Public Const SecurityLogReset As String = "600200001"

    Public Const _50BfPhasePickup As String = "1500002"
    Public Const _50BfNeutralPickup As String = "1500003"

    ''' <summary>
    ''' The 51TC, undervoltage and overvoltage groups each have six keys in the same order; the
    ''' thermal group below has only the four trip and table-curve keys and no reset pair.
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

    Public Const UNDERVOLT_InputResetMopPoint As String = "810102"
    Public Const UNDERVOLT_InputResetTimePoint As String = "810103"
    Public Const UNDERVOLT_InputTripMopPoint As String = "810100"
    Public Const UNDERVOLT_InputTripTimePoint As String = "810101"
    Public Const UNDERVOLT_StartTableCurveInput As String = "810104"
    Public Const UNDERVOLT_StartTableCurveOutput As String = "810105"

    Public Const OVERVOLT_InputResetMopPoint As String = "810202"
    Public Const OVERVOLT_InputResetTimePoint As String = "810203"
    Public Const OVERVOLT_InputTripMopPoint As String = "810200"
    Public Const OVERVOLT_InputTripTimePoint As String = "810201"
    Public Const OVERVOLT_StartTableCurveInput As String = "810204"
    Public Const OVERVOLT_StartTableCurveOutput As String = "810205"

    ''' <summary>
    ''' These are four groups of four keys, with BPN, Mode, QueueBPN and QueueMode in the same
    ''' positions in every group.
    ''' </summary>
    Public Const AlarmMajorBPN As String = "600290002"
    Public Const AlarmMajorMode As String = "600290000"
    Public Const AlarmMajorQueueBPN As String = "600290005"
    Public Const AlarmMajorQueueMode As String = "600290006"
    Public Const AlarmMinorBPN As String = "600300002"
    Public Const AlarmMinorMode As String = "600300000"
    Public Const AlarmMinorQueueBPN As String = "600300005"
    Public Const AlarmMinorQueueMode As String = "600300006"
    Public Const AlarmLogicBPN As String = "600330002"
    Public Const AlarmLogicMode As String = "600330000"
    Public Const AlarmLogicQueueBPN As String = "600330005"
    Public Const AlarmLogicQueueMode As String = "600330006"
    Public Const TargetBPN As String = "600310002"
    Public Const TargetMode As String = "600310000"
    Public Const TargetQueueBPN As String = "600310005"
    Public Const TargetQueueMode As String = "600310006"

    Public Const RatedAuxVoltage As String = "500000110"
    Public Const RatedCurrentCT1 As String = "500000011"
    Public Const RatedCurrentCT2 As String = "503010002"
    Public Const RatedFrequency As String = "500200000"
    Public Const RatedVoltage As String = "500000010"
    Public Const IpAddress As String = "600110000"
    Public Const Gateway As String = "600110001"
    Public Const Subnet As String = "600110002"
    Public Const UseDhcp As String = "600110003"
    Public Const PrimaryDNS As String = "600110021"
    Public Const SecondaryDNS As String = "600110022"
    Public Const ResetHardware As String = "600140003"
    Public Const AuxConnection As String = "500000101"
    Public Const PhaseConnection As String = "500000001"
    Public Const Is27_59PhaseToPhase As String = "500200007"
    Public Const Is27RPhaseToPhase As String = "500200008"

    Public Const LoadProfileConfigFile As String = "401200003"
    Public Const LoadProfileDatFile As String = "401200004"

    Public Const OscSampleResolution As String = "600210000"
    Public Const OscNumRecords As String = "600210001"

    Public Const SettingsGroupOperate As String = "330000022"
    Public Const SettingsGroupSelect As String = "330000023"
    Public Const SettingsGroupDirectOperate As String = "330000024"

    ' It's defined as Default Profile in the settings file db.xml and participates in the same structure as a setting.
    Public Const UnitDefaultedSetting As String = "500200018"
    Public Const BuildConfigKey As String = "600230011"

    ''' <summary>
    ''' These are Shared arrays rather than constants because a VB Const cannot hold an array. This
    ''' one has ten entries, the same count as InputBits, and its last six keys do not continue the
    ''' run of the first four.
    ''' </summary>
    Public Shared InputLabels() As String = {"600390017", "600390018", "600390019", "600390020", "600390089", "600390090", "600390091", "600390092", "600390093", "600390094"}
    ''' <summary>
    ''' The on and off label arrays have the same ten-entry length as InputLabels and the same split
    ''' into four keys and then six.
    ''' </summary>
    Public Shared InputOnLabels() As String = {"600390027", "600390028", "600390029", "600390030", "600390101", "600390102", "600390103", "600390104", "600390105", "600390106"}
    Public Shared InputOffLabels() As String = {"600390037", "600390038", "600390039", "600390040", "600390113", "600390114", "600390115", "600390116", "600390117", "600390118"}
    ''' <summary>
    ''' Nine entries, the count of OutputBits. The first key breaks the ascending run, just as
    ''' OutputBits puts output A before outputs 1-5, and the on and off arrays below follow the same
    ''' layout.
    ''' </summary>
    Public Shared OutputLabels() As String = {"600390026", "600390021", "600390022", "600390023", "600390024", "600390025", "600390095", "600390096", "600390097"}
    Public Shared OutputOnLabels() As String = {"600390036", "600390031", "600390032", "600390033", "600390034", "600390035", "600390107", "600390108", "600390109"}
    Public Shared OutputOffLabels() As String = {"600390046", "600390041", "600390042", "600390043", "600390044", "600390045", "600390119", "600390120", "600390121"}

    ''' <summary>
    ''' Twenty-eight keys in four rows of seven, so row r, column c is at index r*7+c; for example,
    ''' index 9 is row 1, column 2, which is "20800202".
    ''' </summary>
    Public Shared _51Pickups() As String = {"10800002", "10800102", "10800202", "10800302", "10800402", "10800502", "10800602",
                                             "20800002", "20800102", "20800202", "20800302", "20800402", "20800502", "20800602",
                                             "30800002", "30800102", "30800202", "30800302", "30800402", "30800502", "30800602",
                                             "40800002", "40800102", "40800202", "40800302", "40800402", "40800502", "40800602"}

    ''' <summary>
    ''' Twenty-four keys in four rows of six, so row r, column c is at index r*6+c; for example,
    ''' index 13 is row 2, column 1, which is "30700102".
    ''' </summary>
    Public Shared _50Pickups() As String = {"10700002", "10700102", "10700202", "10700302", "10700402", "10700502",
                                             "20700002", "20700102", "20700202", "20700302", "20700402", "20700502",
                                             "30700002", "30700102", "30700202", "30700302", "30700402", "30700502",
                                             "40700002", "40700102", "40700202", "40700302", "40700402", "40700502"}

    ''' <summary>
    ''' Four entries each, whose keys start with 1, 2, 3 and 4 in turn, matching the leading digits
    ''' of the four rows in _51Pickups and _50Pickups.
    ''' </summary>
    Public Shared _40ZOffset1() As String = {"10600002", "20600002", "30600002", "40600002"}
    Public Shared _40ZOffset2() As String = {"10600007", "20600007", "30600007", "40600007"}
    Public Shared _40ZDiameter1() As String = {"10600003", "20600003", "30600003", "40600003"}
    Public Shared _40ZDiameter2() As String = {"10600008", "20600008", "30600008", "40600008"}

    ''' <summary>
    ''' Holds the same key as the RatedCurrentCT1 constant, so both names address one value; being a
    ''' Shared field rather than a Const, it is read at run time.
    ''' </summary>
    Public Shared Irated As String = "500000011"

    ''' <summary>
    ''' Three entries each, so both threshold arrays can be walked with one index.
    ''' </summary>
    Public Shared SGSwitchThresholds() As String = {"330000008", "330000013", "330000018"}
    Public Shared SGReturnThresholds() As String = {"330000010", "330000015", "330000020"}

    Public Shared _32Mode1() As String = {"10500000", "20500000", "30500000", "40500000"}
    Public Shared _32Mode2() As String = {"10500100", "20500100", "30500100", "40500100"}

    ''' <summary>
    ''' Holds the same key as the PhaseConnection constant.
    ''' </summary>
    Public Shared PTConnection As String = "500000001"

    ''' <summary>
    ''' UserNames, Passwords, MaxAccessLevels and ExpirationDays have twenty-six entries each. The
    ''' first three interleave in steps of three, so one index yields three adjacent keys; for
    ''' example, index 1 gives 600070003, 600070004 and 600070005.
    ''' </summary>
    Public Shared UserNames() As String = {"600070000", "600070003", "600070006", "600070009", "600070012", "600070015", "600070018", "600070021", "600070024", "600070027", "600070030", "600070033", "600070036", "600070039", "600070042", "600070045", "600070048", "600070051", "600070054", "600070057", "600070060", "600070063", "600070066", "600070069", "600070072", "600070075"}
    Public Shared Passwords() As String = {"600070001", "600070004", "600070007", "600070010", "600070013", "600070016", "600070019", "600070022", "600070025", "600070028", "600070031", "600070034", "600070037", "600070040", "600070043", "600070046", "600070049", "600070052", "600070055", "600070058", "600070061", "600070064", "600070067", "600070070", "600070073", "600070076"}
    Public Shared MaxAccessLevels() As String = {"600070002", "600070005", "600070008", "600070011", "600070014", "600070017", "600070020", "600070023", "600070026", "600070029", "600070032", "600070035", "600070038", "600070041", "600070044", "600070047", "600070050", "600070053", "600070056", "600070059", "600070062", "600070065", "600070068", "600070071", "600070074", "600070077"}
    ''' <summary>
    ''' Fifteen entries each, alternating between the two arrays: index i gives an odd key here and
    ''' the next key up in SecuredAccessLevels; for example, index 0 gives 600070081 and 600070082.
    ''' </summary>
    Public Shared UnsecuredAccessLevels() As String = {"600070081", "600070083", "600070085", "600070087", "600070089", "600070091", "600070093", "600070095", "600070097", "600070099", "600070101", "600070103", "600070105", "600070107", "600070109"}
    Public Shared SecuredAccessLevels() As String = {"600070082", "600070084", "600070086", "600070088", "600070090", "600070092", "600070094", "600070096", "600070098", "600070100", "600070102", "600070104", "600070106", "600070108", "600070110"}
    Public Shared AccessControl() As String = {"600070119"}
    Public Shared AccessControl2() As String = {"600070147", "600070148", "600070149"}
    Public Shared HMILoginRequired() As String = {"600070150", "600070151"}
    Public Shared ExpirationDays() As String = {"600070120", "600070121", "600070122", "600070123", "600070124", "600070125", "600070126", "600070127", "600070128", "600070129", "600070130", "600070131", "600070132", "600070133", "600070134", "600070135", "600070136", "600070137", "600070138", "600070139", "600070140", "600070141", "600070142", "600070143", "600070144", "600070145"}
    ''' <summary>
    ''' These four keys also appear in the access-level arrays: the USB pair at index 8 and the
    ''' serial pair at index 1 of UnsecuredAccessLevels and SecuredAccessLevels.
    ''' </summary>
    Public Shared UnSecuredIxsatroViaUSB As String = "600070097"
    Public Shared SecuredIxsatroViaUSB As String = "600070098"
    Public Shared UnSecuredIxsatroViaSerial As String = "600070083"
    Public Shared SecuredIxsatroViaSerial As String = "600070084"
    ''' <summary>
    ''' Fourteen keys: thirteen consecutive ones, then a final key from outside that run.
    ''' </summary>
    Public Shared BestsrvrKeys() As String = {"600070152", "600070153", "600070154", "600070155", "600070156", "600070157", "600070158", "600070159", "600070160", "600070161", "600070162", "600070163", "600070164", "600240603"}


    ''' <summary>
    ''' Five entries each, as many as the 43 tag-status points in AppCommonBinaryPoints. Within each
    ''' array the keys rise by 100 per index; for example, index 2 of Operate43s is "1200201".
    ''' </summary>
    Public Shared Operate43s() As String = {"1200001", "1200101", "1200201", "1200301", "1200401"}
    Public Shared Select43s() As String = {"1200004", "1200104", "1200204", "1200304", "1200404"}
    Public Shared InfoTag43s() As String = {"1200002", "1200102", "1200202", "1200302", "1200402"}
    Public Shared BlockTag43s() As String = {"1200003", "1200103", "1200203", "1200303", "1200403"}

    ''' <summary>
    ''' The last digits match the 43 arrays for operate (1) and select (4), and Tag101 and Untag101
    ''' end in 3 and 2, the endings used by BlockTag43s and InfoTag43s.
    ''' </summary>
    Public Shared Operate101 As String = "1400001"
    Public Shared Select101 As String = "1400004"
    Public Shared Tag101 As String = "1400003"
    Public Shared Untag101 As String = "1400002"

    ''' <summary>
    ''' Four entries per array, and each Module2 array continues its Module1 counterpart; for
    ''' example, Module1AnalogInputLabels ends at 600440003 and Module2AnalogInputLabels starts at
    ''' 600440004.
    ''' </summary>
    Public Shared Module1AnalogInputLabels As String() = {"600440000", "600440001", "600440002", "600440003"}
    Public Shared Module1AnalogInputTypes As String() = {"506000000", "506010000", "506020000", "506030000"}
    Public Shared Module1AnalogOutputLabels As String() = {"507000007", "507010007", "507020007", "507030007"}
    Public Shared Module1AnalogOutputTypes As String() = {"507000000", "507010000", "507020000", "507030000"}
    Public Shared Module2AnalogInputLabels As String() = {"600440004", "600440005", "600440006", "600440007"}
    Public Shared Module2AnalogInputTypes As String() = {"506040000", "506050000", "506060000", "506070000"}
    Public Shared Module2AnalogOutputLabels As String() = {"507040007", "507050007", "507060007", "507070007"}
    Public Shared Module2AnalogOutputTypes As String() = {"507040000", "507050000", "507060000", "507070000"}
    ''' <summary>
    ''' Seven entries: four consecutive keys, then three more from a separate run.
    ''' </summary>
    Public Shared RTDGroupLabels As String() = {"600390125", "600390126", "600390127", "600390128", "600390138", "600390139", "600390140"}
    Public Shared RTDModule1Enabled As String = "600600000"
    Public Shared RTDModule2Enabled As String = "600601000"

    Public Shared TapCalcMethodKey As String = "500200016"
    Public Shared MVAKey As String = "500200015"

    ''' <summary>
    ''' The Ckt1 and Ckt2 groups list the same five names in the same order.
    ''' </summary>
    Public Shared KVRatingCkt1Key As String = "503000012"
    Public Shared CTConnectionCkt1Key As String = "503000000"
    Public Shared CTRatioCkt1Key As String = "500000005"
    Public Shared DiffCircuitCkt1Key As String = "503000013"
    Public Shared TapCkt1Key As String = "503000008"

    Public Shared KVRatingCkt2Key As String = "503010012"
    Public Shared CTConnectionCkt2Key As String = "503010000"
    Public Shared CTRatioCkt2Key As String = "503010001"
    Public Shared DiffCircuitCkt2Key As String = "503010013"
    Public Shared TapCkt2Key As String = "503010008"

    Public Shared SystemUnits As String = "500200009"
End Class
