''' <summary>
''' Holds the string keys the application uses to address device settings, logs and status values,
''' grouped by screen or feature. Single values are Const, while per-channel, per-user and
''' per-element sets are Shared arrays whose zero-based position selects the item. Several arrays
''' are parallel and must be indexed together, and some counts match the lists in
''' AppCommonBinaryPoints: InputLabels has 14 entries and OutputLabels 11, as InputBits and
''' OutputBits do, and RemoteInputLabels has 10 and RemoteOutputLabels 24, as CEMInputBits and
''' CEMOutputBits do. RemoteOutputLabels continues the run of RemoteInputLabels, starting at
''' 600750010 right after 600750009. The arrays are Shared rather than Const, so they can be
''' reassigned, or have elements changed, at run time.
''' </summary>
Public Class AppCommonKeys

    Public Const DefaultKey As String = "0"
    Public Const EventLogResetSelected As String = ""
    'Password Secure Data Keys
    Public Const OperatorPassword As String = ""
    Public Const SettingsPassword As String = ""
    Public Const OEMPassword As String = ""
    Public Const EngineerPassword As String = ""
    ''' <summary>
    ''' NominalFrequency is Shared, not Const, so it can change at run time; it starts with the same
    ''' key as RatedFrequency below.
    ''' </summary>
    Public Shared NominalFrequency As String = "500000000"

    'system configuration
    Public Const SystemUnits As String = "500000001"

    'Event Log
    Public Const EventLogReadAll As String = "401000001"
    ''' <summary>
    ''' EventLogReset and DataLogReset below hold the same key, so both names address one entry, and
    ''' editing one without the other splits them.
    ''' </summary>
    Public Const EventLogReset As String = "401000006"

    'Data Logs
    Public Const DataLogReport As String = "401800005"
    Public Const DataLogComtradeConfig As String = "401800008"
    Public Const DataLogComtradeData As String = "401800009"
    Public Const DataLogAscii As String = "401800010"

    'Load Profile
    Public Const LoadProfileConfigFile As String = ""
    Public Const LoadProfileDatFile As String = ""

    'Continuous Data Logging
    Public Const DataLogEnable As String = "401600000"
    ''' <summary>
    ''' DataLogReadAll differs from EventLogReadAll only in the last digit (…000 against …001).
    ''' </summary>
    Public Const DataLogReadAll As String = "401000000"
    Public Const DataLogReset As String = "401000006"
    Public Const DataLogTrigger As String = ""
    Public Const DataLogStop As String = ""

    'Load Share Status
    Public Const LoadShareStatusReadAll As String = "300051000"

    'AEM Config
    Public Const AEMEnabled As String = "600680000"
    ''' <summary>
    ''' The six AEM information keys, 600830000 to 600830005, share a block with the CEM ones and
    ''' use the same last digits in the same order.
    ''' </summary>
    Public Const AEMAppVersionInfo As String = "600830000"
    Public Const AEMBootVersionInfo As String = "600830001"
    Public Const AEMAppBuildInfo As String = "600830002"
    Public Const AEMSerialNum As String = "600830003"
    Public Const AEMAppPartNum As String = "600830004"
    Public Const AEMModelNum As String = "600830005"
    ''' <summary>
    ''' The AEM input labels are 600690000 to 600690007. The RTD labels continue at 600690008 to
    ''' 600690015 and the Thermo labels at 600690016 to 600690017, so the three arrays together
    ''' cover one run of 18 consecutive keys.
    ''' </summary>
    Public Shared AEMInputLabels() As String = {"600690000", "600690001", "600690002", "600690003", "600690004", "600690005", "600690006", "600690007"}
    ''' <summary>
    ''' AEMInputTypes steps by 100 per input: entry i is 600710000 + 100 × i, so index 2 is
    ''' 600710200.
    ''' </summary>
    Public Shared AEMInputTypes() As String = {"600710000", "600710100", "600710200", "600710300", "600710400", "600710500", "600710600", "600710700"}
    Public Shared AEMRTDLabels() As String = {"600690008", "600690009", "600690010", "600690011", "600690012", "600690013", "600690014", "600690015"}
    Public Shared AEMThermoLabels() As String = {"600690016", "600690017"}
    ''' <summary>
    ''' AEMOutputParameters also steps by 100, with four entries running from 600800000 to
    ''' 600800300.
    ''' </summary>
    Public Shared AEMOutputParameters() As String = {"600800000", "600800100", "600800200", "600800300"}

    'AEM Calibration
    Public Shared AEMRTDMeterInputs() As String = {"600820024", "600820025", "600820026", "600820027", "600820028", "600820029", "600820030", "600820031"}
    ''' <summary>
    ''' AEMRTDMeterInputs (600820024 to 600820031) and AEMRTDMeterCalibrations both have 8 entries,
    ''' and the two Thermo arrays both have 2.
    ''' </summary>
    Public Shared AEMThermoMeterInputs() As String = {"600820044", "600820045"}
    ''' <summary>
    ''' Calibration keys step by 100 and end in 01: entry i is 600700001 + 100 × i. The Thermo
    ''' calibrations continue the same sequence at 600700801 and 600700901, which are the values for
    ''' i = 8 and 9.
    ''' </summary>
    Public Shared AEMRTDMeterCalibrations() As String = {"600700001", "600700101", "600700201", "600700301", "600700401", "600700501", "600700601", "600700701"}
    Public Shared AEMThermoMeterCalibrations() As String = {"600700801", "600700901"}

    'CEM Config
    'CEM Settings 32 bits
    Public Const CEMEnabled As String = "600740000"
    ''' <summary>
    ''' Each CEM information key is its AEM counterpart plus 100; for example, CEMSerialNum is
    ''' 600830103 and AEMSerialNum is 600830003.
    ''' </summary>
    Public Const CEMAppVersionInfo As String = "600830100"
    Public Const CEMBootVersionInfo As String = "600830101"
    Public Const CEMAppBuildInfo As String = "600830102"
    Public Const CEMSerialNum As String = "600830103"
    Public Const CEMAppPartNum As String = "600830104"
    Public Const CEMModelNum As String = "600830105"
    'CEM Settings 10 bits
    Public Shared RemoteInputLabels() As String = {"600750000", "600750001", "600750002", "600750003", "600750004",
                                             "600750005", "600750006", "600750007", "600750008", "600750009"}
    'CEM Settings 24 bits
    Public Shared RemoteOutputLabels() As String = {"600750010", "600750011", "600750012", "600750013", "600750014",
                                             "600750015", "600750016", "600750017", "600750018", "600750019",
                                             "600750020", "600750021", "600750022", "600750023", "600750024",
                                             "600750025", "600750026", "600750027", "600750028", "600750029",
                                             "600750030", "600750031", "600750032", "600750033"}

    'Network Settings
    Public Const IpAddress As String = "600110000"
    ''' <summary>
    ''' Gateway (…002) and Subnet (…001) are declared in the reverse of their key order; IpAddress
    ''' is …000 and UseDhcp is …003.
    ''' </summary>
    Public Const Gateway As String = "600110002"
    Public Const Subnet As String = "600110001"
    Public Const UseDhcp As String = "600110003"

    'IO Summary
    'Virtual Input 14 bits
    Public Shared InputLabels() As String = {"600500000", "600500001", "600500002", "600500003", "600500004",
                                      "600500005", "600500006", "600500007", "600500008", "600500009",
                                      "600500010", "600500011", "600500012", "600500013"}
    'Virtual Output 11 bits
    Public Shared OutputLabels() As String = {"600600000", "600600001", "600600002", "600600003", "600600004",
                                      "600600005", "600600006", "600600007", "600600008", "600600009",
                                      "600600010"}

    'Security
    Public Shared UserNames() As String = {"600070000", "600070003", "600070006", "600070009",
                                           "600070012", "600070015", "600070018", "600070021",
                                           "600070024", "600070027", "600070030", "600070033",
                                           "600070036", "600070039", "600070042", "600070045",
                                           "600070048", "600070051", "600070054", "600070057",
                                           "600070060", "600070063", "600070066", "600070069",
                                           "600070072", "600070075"}
    ''' <summary>
    ''' UserNames, Passwords and MaxAccessLevels are parallel arrays of 26 entries that interleave
    ''' one key block. For user index i the keys are 600070000 + 3i, 600070000 + 3i + 1 and
    ''' 600070000 + 3i + 2, so user 0 uses …000, …001 and …002, and user 25 uses …075, …076 and
    ''' …077. Adding a user means extending all three arrays together.
    ''' </summary>
    Public Shared Passwords() As String = {"600070001", "600070004", "600070007", "600070010",
                                           "600070013", "600070016", "600070019", "600070022",
                                           "600070025", "600070028", "600070031", "600070034",
                                           "600070037", "600070040", "600070043", "600070046",
                                           "600070049", "600070052", "600070055", "600070058",
                                           "600070061", "600070064", "600070067", "600070070",
                                           "600070073", "600070076"}

    Public Shared MaxAccessLevels() As String = {"600070002", "600070005", "600070008", "600070011",
                                                 "600070014", "600070017", "600070020", "600070023",
                                                 "600070026", "600070029", "600070032", "600070035",
                                                 "600070038", "600070041", "600070044", "600070047",
                                                 "600070050", "600070053", "600070056", "600070059",
                                                 "600070062", "600070065", "600070068", "600070071",
                                                 "600070074", "600070077"}

    ''' <summary>
    ''' UnsecuredAccessLevels takes the odd keys 600070081 to 600070119 and SecuredAccessLevels
    ''' takes the even keys 600070082 to 600070120, 20 each. Entry i of the two arrays is therefore
    ''' a neighbouring pair; for example, index 0 is …081 and …082.
    ''' </summary>
    Public Shared UnsecuredAccessLevels() As String = {"600070081", "600070083", "600070085", "600070087",
                                                   "600070089", "600070091", "600070093", "600070095",
                                                       "600070097", "600070099", "600070101", "600070103",
                                                       "600070105", "600070107", "600070109", "600070111",
                                                       "600070113", "600070115", "600070117", "600070119"}

    Public Shared SecuredAccessLevels() As String = {"600070082", "600070084", "600070086", "600070088",
                                                     "600070090", "600070092", "600070094", "600070096",
                                                     "600070098", "600070100", "600070102", "600070104",
                                                     "600070106", "600070108", "600070110", "600070112",
                                                     "600070114", "600070116", "600070118", "600070120"}

    'access control key
    Public Shared AccessControl() As String = {"600070133", "600070161", "600070162", "600070163"}
    ''' <summary>
    ''' ExpirationDays has 26 consecutive keys, 600070134 to 600070159, the same count as UserNames.
    ''' AccessControl above takes 600070133 and then jumps to 600070161 to 600070163, skipping the
    ''' run used here.
    ''' </summary>
    Public Shared ExpirationDays() As String = {"600070134", "600070135", "600070136", "600070137",
                                                "600070138", "600070139", "600070140", "600070141",
                                                "600070142", "600070143", "600070144", "600070145",
                                                "600070146", "600070147", "600070148", "600070149",
                                                "600070150", "600070151", "600070152", "600070153",
                                                "600070154", "600070155", "600070156", "600070157",
                                                "600070158", "600070159"}

    'Self Tuning
    Public Const AvrSecKg As String = "200010041"
    ''' <summary>
    ''' These keys sit in the same block as AVRSecKd and AVRSecTd (200010039 and 200010040) below.
    ''' </summary>
    Public Const AvrSecKa As String = "200010045"
    Public Const SelfTuneMode As String = "432100112"

    'Relay Configuration

    'Rated Load Group
    Public Const RatedKVA As String = "505000002"
    ''' <summary>
    ''' The rated field current pair runs in order (507000000 for no load, 507000001 for full load),
    ''' while the field voltage pair is reversed (506000001 for no load, 506000000 for full load),
    ''' so one offset rule cannot derive both.
    ''' </summary>
    Public Const RatedOutputVoltage As String = "501000004"
    Public Const RatedPF As String = "505000003"
    Public Const RatedFieldINoLoad As String = "507000000"
    Public Const RatedFieldVNoLoad As String = "506000001"
    Public Const RatedFieldIFullLoad As String = "507000001"
    Public Const RatedFieldVFullLoad As String = "506000000"
    Public Const RatedOperatingPowerInput As String = "500000023"

    ' Not sure what category these fall under, just added how they were categorized
    Public Const GenPrimaryPT As String = "501000002"
    ''' <summary>
    ''' Each primary and secondary pair ends in 002 for primary and 003 for secondary, within its
    ''' own block: generator PT is 501…, generator CT is 503… and bus PT is 502….
    ''' </summary>
    Public Const GenSecondaryPT As String = "501000003"
    Public Const GenPrimaryCT As String = "503000002"
    Public Const GenSecondaryCT As String = "503000003"
    Public Const BusPrimaryPT As String = "502000002"
    Public Const BusSecondaryPT As String = "502000003"
    ''' <summary>
    ''' RatedFrequency repeats NominalFrequency's key, and PhaseConnection repeats SystemUnits' key,
    ''' so each pair of names reads and writes one value.
    ''' </summary>
    Public Const RatedFrequency As String = "500000000"
    Public Const PoleRatio As String = "700027007"
    Public Const PhaseConnection As String = "500000001"

    'Protection Element Setup
    Public Shared ConfigProtectionLabels() As String =
        {"700020016", "700020116", "700020216", "700020316",
        "700020416", "700020516", "700020616", "700020716"}

    'Alarm Reporting
    Public Const AlarmReportBPN As String = "600290002"
    ''' <summary>
    ''' Declaration order differs from key order: Mode is 600290000, BPN is …002, queue BPN is …005
    ''' and queue mode is …006.
    ''' </summary>
    Public Const AlarmReportMode As String = "600290000"
    Public Const AlarmReportQueueBPN As String = "600290005"
    Public Const AlarmReportQueueMode As String = "600290006"

    'AVR Settings
    Public Const AVRSetpoint As String = "200000008"
    ''' <summary>
    ''' Every regulator block below uses one layout: setpoint at a base key, preposition 1 at base +
    ''' 3, preposition 2 at base + 5, and the min and max limits at base + 6 and base + 7.
    ''' Preposition 3 sits in a separate run from 200000051 to 200000059. For example, the AVR base
    ''' 200000008 gives 011, 013, 014 and 015, and the FCR base 200000000 gives 003, 005, 006 and
    ''' 007.
    ''' </summary>
    Public Const AVRPreposition1Setpoint As String = "200000011"
    Public Const AVRPreposition2Setpoint As String = "200000013"
    Public Const AVRPreposition3Setpoint As String = "200000053"
    Public Const AVRSetpointMinLimit As String = "200000014"
    Public Const AVRSetpointMaxLimit As String = "200000015"
    ''' <summary>
    ''' AVR has two Kd/Td pairs (200010004/005 and 200010039/040), FVR and FCR have one pair each,
    ''' and PF and VAR have none.
    ''' </summary>
    Public Const AVRPriKd As String = "200010004"
    Public Const AVRPriTd As String = "200010005"
    Public Const AVRSecKd As String = "200010039"
    Public Const AVRSecTd As String = "200010040"

    'FVR Settings
    Public Const FVRSetpoint As String = "200000032"
    Public Const FVRPreposition1Setpoint As String = "200000035"
    Public Const FVRPreposition2Setpoint As String = "200000037"
    Public Const FVRPreposition3Setpoint As String = "200000059"
    Public Const FVRSetpointMinLimit As String = "200000038"
    Public Const FVRSetpointMaxLimit As String = "200000039"
    Public Const FVRKd As String = "200010014"
    Public Const FVRTd As String = "200010015"

    'FCR Settings
    Public Const FCRSetpoint As String = "200000000"
    Public Const FCRPreposition1Setpoint As String = "200000003"
    Public Const FCRPreposition2Setpoint As String = "200000005"
    Public Const FCRPreposition3Setpoint As String = "200000051"
    Public Const FCRSetpointMinLimit As String = "200000006"
    Public Const FCRSetpointMaxLimit As String = "200000007"
    Public Const FCRKd As String = "200010009"
    Public Const FCRTd As String = "200010010"

    'PF Regulator Settings
    Public Const PFSetpoint As String = "200000024"
    Public Const PFPreposition1Setpoint As String = "200000027"
    Public Const PFPreposition2Setpoint As String = "200000029"
    Public Const PFPreposition3Setpoint As String = "200000057"
    Public Const PFSetpointMinLimit As String = "200000030"
    Public Const PFSetpointMaxLimit As String = "200000031"

    'VAR Regulator Settings
    Public Const VARSetpoint As String = "200000016"
    Public Const VARPreposition1Setpoint As String = "200000019"
    Public Const VARPreposition2Setpoint As String = "200000021"
    Public Const VARPreposition3Setpoint As String = "200000055"
    Public Const VARSetpointMinLimit As String = "200000022"
    Public Const VARSetpointMaxLimit As String = "200000023"

    'Underfrequency Limiter
    Public Const UFLowLimiter As String = "200050030"
    ''' <summary>
    ''' UFHighLimiter's key is one lower than UFLowLimiter's (…029 against …030).
    ''' </summary>
    Public Const UFHighLimiter As String = "200050029"

    'AFRL
    Public Const VoltageMatchingBand As String = "200050032"

    'Synch Check
    Public Const SynchEnable As String = "300010010"
    ''' <summary>
    ''' VoltageWindow is declared after SynchEnable but has the lower key.
    ''' </summary>
    Public Const VoltageWindow As String = "300010009"

End Class
