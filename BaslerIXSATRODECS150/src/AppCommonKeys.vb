''' <summary>
''' Holds the string setting keys of the kind passed to calls such as GetSettingValueByKey and
''' SaveAndSendDataToDevice, grouped by screen or feature. Single keys are Const fields and related
''' keys are Shared arrays. Several arrays run in parallel by index or step through a range by a
''' fixed stride, so the key for item i can be reached by position instead of by a named constant.
''' </summary>
Public Class AppCommonKeys
        Public Const DefaultKey As String = "0"

        'Event Log
        Public Const EventLogResetSelected As String = ""

        'Password
        Public Const OperatorPassword As String = ""
        Public Const SettingsPassword As String = ""
        Public Const OEMPassword As String = ""
        Public Const EngineerPassword As String = ""

        'General Information
        Public Const SystemUnits As String = "500000001"
        Public Const DeviceName As String = "600390000"
        Public Const AllBinaryPoints As String = "600160007"
        Public Const StyleNum As String = "600230000"
        Public Const LanguageSelection As String = "600191303"
        Public Const InUsbMode As String = "600191302"

        'Metering read with every registered-metering poll: generator frequency and machine speed
        Public Const FREQ As String = "300000010"
        Public Const ACTUAL_RATED_SPEED_RPM As String = "300000011"

        '  COMMUNICATON
        Public Const EventLogReadAll As String = "401000001"
        ''' <summary>
        ''' EventLogReset and DataLogReset below share key 401000006, so both names address one
        ''' setting.
        ''' </summary>
        Public Const EventLogReset As String = "401000006"
        Public Const DataLogReport As String = "401800005"
        Public Const DataLogComtradeConfig As String = "401800008"
        Public Const DataLogComtradeData As String = "401800009"
        Public Const DataLogAscii As String = "401800010"
        ''' <summary>
        ''' Sixteen consecutive keys: index i holds 600310000 + i, so index 5 is 600310005.
        ''' </summary>
        Public Shared ReadOnly ProgrammableAlarmLabels() As String = New String() _
            {
            "600310000",
            "600310001",
            "600310002",
            "600310003",
            "600310004",
            "600310005",
            "600310006",
            "600310007",
            "600310008",
            "600310009",
            "600310010",
            "600310011",
            "600310012",
            "600310013",
            "600310014",
            "600310015"
            }
        Public Const LoadShareStatusReadAll As String = "300051000"

        'Ethernet
        Public Const IpAddress As String = "600110000"
        Public Const Gateway As String = "600110002"
        ''' <summary>
        ''' Subnet's key, 600110001, lies numerically between IpAddress and Gateway even though it
        ''' is declared after Gateway.
        ''' </summary>
        Public Const Subnet As String = "600110001"
        Public Const UseDhcp As String = "600110003"

        'Reactive Power
        Public Const AVRSetpoint As String = "200000008"
        ''' <summary>
        ''' Each of AVR, FCR, VAR and PF has a setpoint, three prepositions and minimum and maximum
        ''' limits. Prepositions 1 and 2 sit two apart, as in 200000011 and 200000013, while the
        ''' four preposition 3 keys lie in the separate 200000051 to 200000057 range.
        ''' </summary>
        Public Const AVRPreposition1Setpoint As String = "200000011"
        Public Const AVRPreposition2Setpoint As String = "200000013"
        Public Const AVRPreposition3Setpoint As String = "200000053"
        Public Const AVRSetpointMinLimit As String = "200000014"
        Public Const AVRSetpointMaxLimit As String = "200000015"
        Public Const FCRSetpoint As String = "200000000"
        Public Const FCRPreposition1Setpoint As String = "200000003"
        Public Const FCRPreposition2Setpoint As String = "200000005"
        Public Const FCRPreposition3Setpoint As String = "200000051"
        Public Const FCRSetpointMinLimit As String = "200000006"
        Public Const FCRSetpointMaxLimit As String = "200000007"
        Public Const VARSetpoint As String = "200000016"
        Public Const VARPreposition1Setpoint As String = "200000019"
        Public Const VARPreposition2Setpoint As String = "200000021"
        Public Const VARPreposition3Setpoint As String = "200000055"
        Public Const VARSetpointMinLimit As String = "200000022"
        Public Const VARSetpointMaxLimit As String = "200000023"
        Public Const PFSetpoint As String = "200000024"
        Public Const PFPreposition1Setpoint As String = "200000027"
        Public Const PFPreposition2Setpoint As String = "200000029"
        Public Const PFPreposition3Setpoint As String = "200000057"
        Public Const PFSetpointMinLimit As String = "200000030"
        Public Const PFSetpointMaxLimit As String = "200000031"

        Public Const UFLowLimiter As String = "200050030"
        Public Const UFHighLimiter As String = "200050029"


        Public Const ManualEnabled As String = "200050002"
        Public Const PfVarEnabled As String = "200050004"
        Public Const StartStopRequest As String = "200050000"
        Public Const FcrFvrEnabled As String = "200050012"
        Public Const DroopEnabled As String = "200050013"
        Public Const CornerFrequency As String = "200050001"

        'Basic Settings
        Public Const RatedKVA As String = "505000002"
        Public Const RatedOutputVoltage As String = "501000004"
        Public Const RatedCurrent As String = "503000004"
        Public Const RatedPF As String = "505000003"
        Public Const RatedKW As String = "505000004"
        ''' <summary>
        ''' Field voltage keys use the 506 prefix and field current keys the 507 prefix. For
        ''' voltage, no load ends in 1 and full load in 0; for current it is the reverse.
        ''' </summary>
        Public Const RatedFieldINoLoad As String = "507000000"
        ''' <summary>
        ''' This key and RatedOperatingPowerInput are the two settings AFGainController reads, as
        ''' literals, to compute the recommended Ka.
        ''' </summary>
        Public Const RatedFieldVNoLoad As String = "506000001"
        Public Const RatedFieldIFullLoad As String = "507000001"
        Public Const RatedFieldVFullLoad As String = "506000000"
        Public Const RatedOperatingPowerInput As String = "500000023"
        ''' <summary>
        ''' Primary and secondary keys end in 2 and 3 within each range: 501 for generator PT, 503
        ''' for generator CT and 502 for bus PT.
        ''' </summary>
        Public Const GenPrimaryPT As String = "501000002"
        Public Const GenSecondaryPT As String = "501000003"
        Public Const GenPrimaryCT As String = "503000002"
        Public Const GenSecondaryCT As String = "503000003"
        Public Const BusPrimaryPT As String = "502000002"
        Public Const BusSecondaryPT As String = "502000003"
        ''' <summary>
        ''' Same key as NominalFrequency further down.
        ''' </summary>
        Public Const RatedFrequency As String = "500000000"
        Public Const AmbientTemp As String = "500000025"

        Public Const LoadProfileConfigFile As String = ""
        Public Const LoadProfileDatFile As String = ""

        'Data Log
        Public Const DataLogEnable As String = "401600000"
        Public Const DataLogReadAll As String = "401000000"
        Public Const DataLogReset As String = "401000006"
        Public Const DataLogTrigger As String = ""
        Public Const DataLogStop As String = ""

        'Alarms
        Public Const PhaseConnection As String = "500000001"
        ''' <summary>
        ''' PhaseConnection above reuses key 500000001 from SystemUnits, so both names refer to one
        ''' setting.
        ''' </summary>
        Public Const AlarmReportBPN As String = "600290002"
        Public Const AlarmReportMode As String = "600290000"
        Public Const AlarmReportQueueBPN As String = "600290005"
        Public Const AlarmReportQueueMode As String = "600290006"

        'FastMetering Items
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
        ''' <summary>
        ''' Each Ethernet key is its USB counterpart plus 100. For example, USB_AddFastMetering is
        ''' 600240108 and Eth_AddFastMetering is 600240208.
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
        Public Const BinaryPointMap As String = "600240000"

        'Over Excitation Limiter
        Public Const OELPriOffHighLevel As String = "200020005"
        ''' <summary>
        ''' Each secondary limiter key is the matching primary key plus 16, as in 200020005 and
        ''' 200020021. The takeover pairs keep the same offset: 200020009/200020025 and
        ''' 200020012/200020028.
        ''' </summary>
        Public Const OELSecOffHighLevel As String = "200020021"
        Public Const OELPriOffLowLevel As String = "200020006"
        Public Const OELSecOffLowLevel As String = "200020022"
        Public Const OELPriOnHighLevel As String = "200020000"
        Public Const OELSecOnHighLevel As String = "200020016"
        Public Const OELPriOnLowLevel As String = "200020002"
        Public Const OELSecOnLowLevel As String = "200020018"
        Public Const OELPriMediumLevel As String = "200020001"
        Public Const OELSecMediumLevel As String = "200020017"
        Public Const TakeoverOELPriOffLowLevel As String = "200020009"
        Public Const TakeoverOELSecOffLowLevel As String = "200020025"
        Public Const TakeoverOELPriOnLowLevel As String = "200020012"
        Public Const TakeoverOELSecOnLowLevel As String = "200020028"

        'Self Tuning
        Public Const SelfTuneMode As String = "432100112"

        ''' <summary>
        ''' Declared Shared rather than Const, so unlike the constants it can be reassigned at run
        ''' time. It starts as the RatedFrequency key.
        ''' </summary>
        Public Shared NominalFrequency As String = "500000000"

        'Edit Logic
        Public Shared ReadOnly ConfigurableElementLabels() As String = New String() _
            {
            "1902700",
            "1902701",
            "1902702",
            "1902703",
            "1902704",
            "1902705",
            "1902706",
            "1902707"}
        ''' <summary>
        ''' Eight input keys, the same count as AppCommonBinaryPoints.InputBits, with index i
        ''' holding 600500000 + i. Unlike the ReadOnly arrays, these Shared arrays can be replaced
        ''' wholesale; ReadOnly only stops the field being reassigned, not its elements being
        ''' changed.
        ''' </summary>
        Public Shared InputLabels() As String = New String() _
            {
            "600500000",
            "600500001",
            "600500002",
            "600500003",
            "600500004",
            "600500005",
            "600500006",
            "600500007"}

        ''' <summary>
        ''' Two output keys, the same count as AppCommonBinaryPoints.OutputBits.
        ''' </summary>
        Public Shared OutputLabels() As String = New String() _
            {
            "600600000",
            "600600001"}

        ''' <summary>
        ''' Eight keys stepping by 100, so entry i is 700020016 + 100 × i.
        ''' </summary>
        Public Shared ConfigProtectionLabels() As String = New String() _
            {
            "700020016",
            "700020116",
            "700020216",
            "700020316",
            "700020416",
            "700020516",
            "700020616",
            "700020716"
            }

        ''' <summary>
        ''' UserNames, Passwords and MaxAccessLevels run in parallel. Account i uses the three
        ''' consecutive keys starting at 600070000 + 3 × i; account 2, for example, uses 600070006,
        ''' 600070007 and 600070008.
        ''' </summary>
        Public Shared UserNames() As String = New String() _
            {
            "600070000",
            "600070003",
            "600070006",
            "600070009",
            "600070012"}

        Public Shared Passwords() As String = New String() _
            {
            "600070001",
            "600070004",
            "600070007",
            "600070010",
            "600070013"}

        Public Shared MaxAccessLevels() As String = New String() _
            {
            "600070002",
            "600070005",
            "600070008",
            "600070011",
            "600070014"}

        ''' <summary>
        ''' Unsecured and secured levels pair up by index. Entry i here is 600070018 + 2 × i and the
        ''' matching SecuredAccessLevels entry is one more, so index 0 pairs 600070018 with
        ''' 600070019. Both arrays hold twenty entries.
        ''' </summary>
        Public Shared UnsecuredAccessLevels() As String = New String() _
            {
            "600070018",
            "600070020",
            "600070022",
            "600070024",
            "600070026",
            "600070028",
            "600070030",
            "600070032",
            "600070034",
            "600070036",
            "600070038",
            "600070040",
            "600070042",
            "600070044",
            "600070046",
            "600070048",
            "600070050",
            "600070052",
            "600070054",
            "600070056"
            }

        Public Shared SecuredAccessLevels() As String = New String() _
            {
            "600070019",
            "600070021",
            "600070023",
            "600070025",
            "600070027",
            "600070029",
            "600070031",
            "600070033",
            "600070035",
            "600070037",
            "600070039",
            "600070041",
            "600070043",
            "600070045",
            "600070047",
            "600070049",
            "600070051",
            "600070053",
            "600070055",
            "600070057"
            }

        ''' <summary>
        ''' Four keys that are not contiguous: 600070070, then 600070077 to 600070079. The
        ''' ExpirationDays keys 600070071 to 600070075 lie between them.
        ''' </summary>
        Public Shared AccessControl() As String = New String() _
            {
            "600070070",
            "600070077",
            "600070078",
            "600070079"
            }

        ''' <summary>
        ''' Five entries, the same count as UserNames, with index i holding 600070071 + i.
        ''' </summary>
        Public Shared ExpirationDays() As String = New String() _
            {
            "600070071",
            "600070072",
            "600070073",
            "600070074",
            "600070075"
            }
    End Class 'AppCommonKeys
