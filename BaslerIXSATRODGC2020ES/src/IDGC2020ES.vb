Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary
''' <summary>
''' The contract the controllers, rules and helpers of this plug-in read the controller's
''' configuration through; Domain implements it. Members that take a dataType read the real-time
''' values for RealTime and the stored settings otherwise.
''' </summary>
Public Interface IDGC2020ES
    Inherits MainLibrary.IApplication

#Region "Enums"
    ''' <summary>
    ''' Character positions of the style number parts ("DGC-2020ES-" takes the first eleven, as in
    ''' "DGC-2020ES-5A1"). The value is the index Domain.GetEnumValue and AppRules.CheckStyleNumberPart read.
    ''' </summary>
    Enum StyleNumberPart
        FirstIndex = 11
        CT = FirstIndex
        EngineSensing
        MainsFailure
    End Enum

    ''' <summary>
    ''' Style digit 5 or 1: the value is the CT secondary in amps.
    ''' </summary>
    Enum CtModes
        _5A = 5
        _1A = 1
    End Enum

    ''' <summary>
    ''' Style letter A, B or C (compared by name). B and C read the engine through the ECU.
    ''' </summary>
    Enum EngineSensingModes
        A
        B
        C
    End Enum

    ''' <summary>
    ''' Style digit 1 (mains failure detection) or 2 (none); the value is the digit.
    ''' </summary>
    Enum MainsFailureModes
        Detect = 1
        None = 2
    End Enum

    ''' <summary>
    ''' Rated frequency setting: 0 is 50 Hz, 1 is 60 Hz.
    ''' </summary>
    Enum RatedFrequencyModes
        _50Hz = 0
        _60Hz = 1
    End Enum

    Enum RatedFrequencies
        _50Hz = RatedFrequencyModes._50Hz
        _60Hz = RatedFrequencyModes._60Hz
    End Enum

    Enum GeneratorConnectionModes
        _1PhaseAB = 0
        _1PhaseAC = 2
        Delta = 7
        Wye = 8
    End Enum

    Enum BusConnectionModes
        _1PhaseAB = 0
        _3Phase = 1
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
        _12volt = 0
        _24volt = 1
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
    End Enum

    Enum MetricPressureUnits
        PSI = 0
        kPa = 1
        Bar = 2
    End Enum

    Enum FuelLevelFunctions
        Disable = 0
        Fuel_Level
        Natural_Gas
        Liquid_Propane
    End Enum

    ''' <summary>
    ''' NFPA level setting: 0 is off; the low coolant temperature pre-alarm is only set while off.
    ''' </summary>
    Enum NfpaLevels
        Off = 0
        Level1 = 1
        Level2 = 2
    End Enum
#End Region

#Region "Style number"
    ''' <summary>Cuts the CT, engine sensing and mains failure parts from the style number into their settings.</summary>
    Sub UpdateStyleParts()
    ReadOnly Property CT() As CtModes
    ReadOnly Property EngineSensing() As EngineSensingModes
    ReadOnly Property MainsFailure() As MainsFailureModes
    Property SecretHandshakeConfirmed() As Boolean
    Property SpecialCustomer() As Boolean
    ReadOnly Property SpecialCustomerList() As List(Of String)
#End Region

#Region "Settings"
    ReadOnly Property NfpaLevel() As Integer
    ReadOnly Property RatedFrequency(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.File) As RatedFrequencyModes
    ReadOnly Property BatteryVoltage() As BatteryVoltages
    ReadOnly Property ATSInput() As InputModes
    ReadOnly Property BattleInput() As InputModes
    ReadOnly Property GroundedDeltaInput() As InputModes
    ReadOnly Property SingleACInput() As InputModes
    ReadOnly Property SinglePhaseInput() As InputModes
    ReadOnly Property BatteryChargerFailInput() As InputModes
    ReadOnly Property LowCoolantLevelInput() As InputModes
    ReadOnly Property LowFuelLevelInput() As InputModes
    ReadOnly Property FuelLeakDetectInput() As InputModes
    ReadOnly Property EcuSupport(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.File) As Boolean
    ReadOnly Property DtcSupport(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.File) As Boolean
    ReadOnly Property EcuComsFailPreAlm() As Boolean
    ReadOnly Property GenBreakerConfigured(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.File) As Boolean
    ReadOnly Property MainsBreakerConfigured(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.File) As Boolean
    ReadOnly Property SpeedSignalSource(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.File) As SpeedSignalSourceModes
    ReadOnly Property GeneratorConnection(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.File) As GeneratorConnectionModes
    ReadOnly Property BusConnection(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.File) As BusConnectionModes
    ReadOnly Property NotApplicableString() As String
    Property Rules() As AppRules
    ReadOnly Property IsLowLineEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.File) As Boolean
    ReadOnly Property IsDraleriaSpeedDemandSwitchEnabled() As Boolean
    Function IsRMEnabledAndActive(ByVal rm As AppRules.RemoteModules) As Boolean
    ReadOnly Property PressureUnits() As MetricPressureUnits
    Function FuelLevelFunction() As FuelLevelFunctions
#End Region

#Region "Screens"
    ''' <summary>The CEM side of the domain (its enabled state, output style and labels).</summary>
    ReadOnly Property CEM() As ICEM
    ''' <summary>Name of the device info screen's CEM group, enabled while the CEM is.</summary>
    ReadOnly Property CEMGroupCtlName() As String
    ''' <summary>Names of the engine screen's ECU values, enabled while ECU support is on.</summary>
    ReadOnly Property EcuCoolantLevelCtlName() As String
    ReadOnly Property DefTank1Level() As String
    ReadOnly Property DefTank2Level() As String
#End Region
End Interface
