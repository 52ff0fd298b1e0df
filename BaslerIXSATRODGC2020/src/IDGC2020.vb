Imports Basler.IXSATRO.DataLibrary
''' <summary>
''' The contract the controllers, rules and helpers of this plug-in read the controller's
''' configuration through; Domain implements it. Members that take a dataType read the real-time
''' values for RealTimeSettings and the stored settings otherwise.
''' </summary>
Public Interface IDGC2020
    Inherits MainLibrary.IApplication

#Region "Enums"
    ''' <summary>
    ''' Character positions of the style number parts ("DGC-2020-" takes the first nine). The value
    ''' is the index Domain.GetEnumValue and AppRules.CheckStyleNumberPart read.
    ''' </summary>
    Enum StyleNumberPart
        CT = 9
        GenFrequency
        RelayOutputs
        RS485Port
        BatteryBackup
        Modem
        GenProtection
        AutoSync
        LcdHeater
    End Enum

    ''' <summary>
    ''' Style options as "Part_Identifier_Text" (BaseStyleNumberControllerHelper); only the modem
    ''' choices are narrowed by the style number screen.
    ''' </summary>
    Enum StyleNumberOption
        Modem_N_No
        Modem_M_Internal
        Modem_X_Excludes
        Modem_R_RS232
    End Enum

    ''' <summary>
    ''' Main memory (hardware) version of the unit; from BEPC2Q3 on, the modem choices are X and R.
    ''' </summary>
    Enum DeviceOptionType
        BEPC2Q1 = 1
        BEPC2Q2 = 2
        BEPC2Q3 = 3
    End Enum

    ''' <summary>
    ''' Style digit 5 or 1: the value is the CT secondary in amps.
    ''' </summary>
    Enum CtModes
        _5A = 5
        _1A = 1
    End Enum

    ''' <summary>
    ''' Style digit 1 (50/60 Hz) or 2 (400 Hz).
    ''' </summary>
    Enum GenFrequencyModes
        _5060 = 1
        _400 = 2
    End Enum

    ''' <summary>
    ''' Style letter A: 7 output contacts (outputs 5 to 12 absent); B: 15 output contacts.
    ''' </summary>
    Enum RelayOutputsModes
        A
        B
    End Enum

    Enum BatteryBackupModes
        N
        B
    End Enum

    ''' <summary>
    ''' Style letter S (standard) or E (enhanced: 47, 51, 78 and 81 ROCOF). Config names the
    ''' standard value, the one in which these fault elements are not configured.
    ''' </summary>
    Enum GenProtectionModes
        S
        E
        Config = S
    End Enum

    ''' <summary>
    ''' Style letter N (no automatic synchronizer) or A.
    ''' </summary>
    Enum AutoSyncModes
        N
        A
        None = N
    End Enum

    ''' <summary>
    ''' Indexes of the CT and frequency choices passed to the rated data dialog (-1 = unchanged).
    ''' </summary>
    Enum CTConstants
        _5A
        _1A
    End Enum

    Enum VFrequencyOptions
        _5060Hz
        _400Hz
    End Enum

    ''' <summary>
    ''' Rated frequency setting: 0 is 50 Hz, 1 is 60 Hz.
    ''' </summary>
    Enum RatedFrequencyModes
        _50Hz = 0
        _60Hz = 1
    End Enum

    Enum GeneratorConnectionModes
        _1PhaseAB = 0
        _1PhaseAC = 2
        Delta = 7
        Wye = 8
    End Enum

    Enum BusConnectionModes
        _1PhaseAB = 0
        ThreePhase = 1
        _1PhaseAC = 2
    End Enum

    Enum SpeedSignalSourceModes
        MPU = 0
        GenFreq = 1
        MPU_Freq = 2
    End Enum

    ''' <summary>
    ''' Battery voltage setting: 0 is 12 V, 1 is 24 V.
    ''' </summary>
    Enum BatteryVoltages
        _12V = 0
        _24V = 1
    End Enum

    Enum BatteryChargerCanbusTypes
        None
        Standard
        Sens
    End Enum

    ''' <summary>
    ''' None is 0, so InputN has the value N.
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

    Enum MetricPressureUnits
        PSI = 0
        kPa = 1
        Bar = 2
    End Enum

    Enum LsmInputType
        Voltage = 0
        Current = 1
    End Enum

    Enum FuelLevelFunctions
        Disable = 0
        Fuel_Level
        Natural_Gas
        Liquid_Propane
    End Enum

    ''' <summary>
    ''' NFPA level setting: 0 is none; the 2015 collection enables the low coolant temperature
    ''' pre-alarm.
    ''' </summary>
    Enum NfpaLevels
        Unsupported = 0
        Level1 = 1
        Level2 = 2
        _2015_collection = 3
    End Enum
#End Region

#Region "Style number"
    Sub UpdateStyleParts()
    ReadOnly Property CT() As CtModes
    ReadOnly Property GenFrequency() As GenFrequencyModes
    ReadOnly Property RelayOutputs() As RelayOutputsModes
    ReadOnly Property BatteryBackup() As BatteryBackupModes
    ReadOnly Property GenProtection() As GenProtectionModes
    ReadOnly Property AutoSync() As AutoSyncModes
    ReadOnly Property MeterGenProtection() As GenProtectionModes
    ReadOnly Property MeterRelayOutputs() As RelayOutputsModes
    ReadOnly Property HardwareVersion(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Integer
    ''' <summary>
    ''' The main memory (hardware) version held in the given collection, compared with
    ''' DeviceOptionType.
    ''' </summary>
    Default ReadOnly Property MainMemoryVersion(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Integer
#End Region

#Region "Settings"
    ReadOnly Property NfpaLevel() As Integer
    ReadOnly Property RatedFrequency(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As RatedFrequencyModes
    ReadOnly Property BatteryVoltage() As BatteryVoltages
    ReadOnly Property BatteryCharger1CanbusType(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As BatteryChargerCanbusTypes
    ReadOnly Property BatteryCharger2CanbusType(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As BatteryChargerCanbusTypes
    ReadOnly Property ATSInput() As InputModes
    ReadOnly Property BattleInput() As InputModes
    ReadOnly Property GroundedDeltaInput() As InputModes
    ReadOnly Property SingleACInput() As InputModes
    ReadOnly Property SinglePhaseInput() As InputModes
    ReadOnly Property BatteryChargerFailInput() As InputModes
    ReadOnly Property LowCoolantLevelInput() As InputModes
    ReadOnly Property FuelLeakDetectInput() As InputModes
    ReadOnly Property EcuSupport(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ReadOnly Property DtcSupport(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ReadOnly Property EcuComsFailPreAlm() As Boolean
    ReadOnly Property GenBreakerConfigured(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ReadOnly Property MainsBreakerConfigured(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ReadOnly Property SpeedSignalSource(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As SpeedSignalSourceModes
    ReadOnly Property GeneratorConnection(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As GeneratorConnectionModes
    ReadOnly Property BusConnection(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As BusConnectionModes
    ReadOnly Property NotApplicableString() As String
    ReadOnly Property LoadSharingEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ReadOnly Property IdMissingEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ReadOnly Property IdRepeatEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    Property Rules() As AppRules
    ReadOnly Property IsLowLineEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ReadOnly Property IsDraleriaSpeedCommandSwitchEnabled() As Boolean
    Function IsRMEnabledAndActive(ByVal rm As AppRules.RemoteModules) As Boolean
    ReadOnly Property PressureUnits() As MetricPressureUnits
    ReadOnly Property LsmInput() As LsmInputType
    Function FuelLevelFunction() As FuelLevelFunctions
#End Region
End Interface
