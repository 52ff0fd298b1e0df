' Defines what the DECS-250 controllers can read from the device: model, power input, excitation,
' operating group, PSS and auto-sync options, input and output counts by style, rules,
' remote-module checks and the auto-tune sample rate. The nested enums name the option codes.
' StyleNumberPart gives each style-number field an index from 5 to 14, and DECS_250_Style lists
' every selectable code of every field in one sequence. AppAutoTuneController reads OperatingGroup
' to choose between motor and generator wording.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Public Interface IDECS_250

    Enum StylePartIndex
        DeviceType
        PowerSupply
        PSS
        Autotracking
        PowerInputFreq = 3
        Terminals
        AutoSync
        Ethernet
        CommProtocol
        ExcitationCurrent
    End Enum

    Function GetAutoTuneSampleRate() As Single
    ReadOnly Property AutoSync As AutoSyncModes
    ReadOnly Property Model As ModelType
    ReadOnly Property PowerInput As PowerInputType
    ReadOnly Property ExcitationCurrent As ExcitationOptions
    ReadOnly Property OperatingGroup As OperatingGroupMode
    ReadOnly Property PSS As PSSOptions
    ReadOnly Property NumInputsByStyle() As Integer
    ReadOnly Property NumOutputsByStyle() As Integer
    Property Rules As AppRules
    Function IsRMEnabledAndActive(ByVal rm As AppRules.RemoteModules) As Boolean

    ''' <summary>
    '''  HardCode in Flask programming need to match order 
    ''' </summary>
    ''' <remarks></remarks>
    Enum ConfigProtectionParams
        ''' <summary>
        ''' The values are implicit, from GenVab = 0 to PowerInput = 49, so inserting or moving a
        ''' member shifts every value after it.
        ''' </summary>
        GenVab
        GenVbc
        GenVca
        GenVavg
        BusHz
        BusVab
        Bus1Vbc
        Bus1Vca
        GenHz
        GenPF
        kWH
        kvarh
        GenIA
        GenIB
        GenIC
        GenIavg
        kW_Tot
        kVA_Tot
        kvar_Tot
        EDM_Ripple
        FieldV
        FieldI
        VAux
        IAux
        SetpointPosn
        TrackingError
        NegSeqV
        NegSeqI
        PosSeqV
        PosSequenceI
        PSSOutput
        AnalogIn1
        AnalogIn2
        AnalogIn3
        AnalogIn4
        AnalogIn5
        AnalogIn6
        AnalogIn7
        AnalogIn8
        RTDIn1
        RTDIn2
        RTDIn3
        RTDIn4
        RTDIn5
        RTDIn6
        RTDIn7
        RTDIn8
        Therm1
        Therm2
        PowerInput
    End Enum

    ''' <summary>
    ''' In each of these two-value enums, N is 0, so it is the default.
    ''' </summary>
    Enum PSSOptions
        N
        P
    End Enum

    Enum AutoSyncModes
        N
        A
    End Enum

    Enum CommProtocol
        N
        P
    End Enum

    Enum ModelType
        ''' <summary>
        ''' _250 is 0, _250N is 1 and _250E is 2.
        ''' </summary>
        _250
        _250N
        _250E
    End Enum
    Enum ExcitationOptions
        A
        B
        C
    End Enum

    Enum PowerInputType
        ''' <summary>
        ''' Counting starts at 1, so High is 2, HighVoltage is 3 and Hidden_23A is 4. A zero value
        ''' has no name. The numbers match the 1, 2 and 3 in the PowerInputFreq names of
        ''' DECS_250_Style.
        ''' </summary>
        Low = 1
        High
        HighVoltage
        Hidden_23A  'this value should not be set but is returned as the original set
    End Enum

    Enum RS485Options
        None
        Modbus
    End Enum

    Enum EthernetOptions
        NoEthernet
        BestNetPlus
        Modbus
    End Enum

    ''' <summary>
    ''' Generator is 0, the default. AppAutoTuneController treats any value other than Motor as
    ''' generator.
    ''' </summary>
    Enum OperatingGroupMode
        Generator
        Motor
    End Enum

    Enum RaiseLowerConfiguration
        AdjustExcitation
        AdjustSetpoint
    End Enum

    Enum DECS_250_Style
        ''' <summary>
        ''' The values run consecutively across all fields, from 0 (DeviceType_250_250) to 22
        ''' (ExcitationCurrent_C_200Adc). The numeric value alone therefore does not identify the
        ''' field; the name prefix does.
        ''' </summary>
        DeviceType_250_250
        DeviceType_250N_250N
        DeviceType_250E_250E
        PowerSupply_L_24Vdc
        PowerSupply_C_125Vdc
        PSS_N_None
        PSS_P_PSS
        PowerInputFreq_1_Low
        PowerInputFreq_2_High
        PowerInputFreq_3_HighVoltage
        Autotracking_1_Internal_Only
        Autotracking_2_Internal_External
        Terminals_S_Spring
        Terminals_C_Compression
        AutoSync_N_None
        AutoSync_A_Auto
        Ethernet_1_T
        Ethernet_2_FX
        CommProtocol_N_None
        CommProtocol_P_PROFIBUS
        ExcitationCurrent_A_50Adc
        ExcitationCurrent_B_100Adc
        ExcitationCurrent_C_200Adc
    End Enum

    Enum StyleNumberPart
        ''' <summary>
        ''' FirstIndex aliases DeviceType as the lowest value. The ten fields then take consecutive
        ''' values 5 to 14 in the order listed.
        ''' </summary>
        FirstIndex = 5
        DeviceType = 5
        PowerSupply = 6
        PSS = 7
        Autotracking = 8
        PowerInputFreq = 9
        Terminals = 10
        AutoSync = 11
        Ethernet = 12
        CommProtocol = 13
        ExcitationCurrent = 14
    End Enum
End Interface
