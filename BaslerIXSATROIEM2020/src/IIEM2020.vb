Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' The contract the controllers, rules and helpers of this plug-in read the IEM-2020
''' configuration through; Domain implements it.
''' </summary>
Public Interface IIEM2020
    Inherits MainLibrary.IApplication

#Region "Enums"
    ''' <summary>
    ''' Character positions of the style number parts ("IEM-2020-" takes the first nine,
    ''' StyleNumberController.StyleNumberFirstIndex); AppRules reads one character at each.
    ''' Analog inputs are at 9 (LocalAnalogInputsController) and relay outputs at 11
    ''' (Domain.MeterRelayOutputs).
    ''' </summary>
    Enum StyleNumberPart
        AnalogInputs = 9
        RelayOutputs = 11
        RS485
        BatteryBackup
        Modem
    End Enum

    ''' <summary>
    ''' Style character for the analog inputs, N when the unit has none; saved as its numeric value
    ''' (Domain.AnalogInputs).
    ''' </summary>
    Enum AnalogInputsModes
        N
        A
        B
    End Enum

    ''' <summary>
    ''' Style character for the relay outputs; A is the reduced output set the logic rules check.
    ''' </summary>
    Enum RelayOutputsModes
        A
        B
    End Enum

    ''' <summary>
    ''' Battery voltage setting (key 458755): 0 is 12 V, 1 is 24 V.
    ''' </summary>
    Enum BatteryVoltages
        _12V = 0
        _24V = 1
    End Enum

    ''' <summary>
    ''' The same setting as BatteryVoltages, as ElementAttributesHelper names it.
    ''' </summary>
    Enum BatteryVoltOptions
        _12V = BatteryVoltages._12V
        _24V = BatteryVoltages._24V
    End Enum

    ''' <summary>
    ''' The programmable input assigned to a function; None (0) when no input is.
    ''' </summary>
    Enum InputModes
        None = 0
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

    ''' <summary>
    ''' Pressure units: setting 458815 holds 0 for Bar and 1 for kPa; PSI is the English-units display.
    ''' </summary>
    Enum MetricPressureUnits
        Bar = 0
        kPa = 1
        PSI = 2
    End Enum

    ''' <summary>
    ''' Load share module input type (real-time key 8716288).
    ''' </summary>
    Enum LsmInputType
        Voltage = 0
        Current = 1
    End Enum

    ''' <summary>
    ''' Function of the fuel level sender input (key 458778).
    ''' </summary>
    Enum FuelLevelFunctions
        Disabled = 0
        Fuel_Level = 1
    End Enum
#End Region

    Property AnalogInputs() As AnalogInputsModes
    Property RelayOutputs() As RelayOutputsModes
    ReadOnly Property MeterRelayOutputs() As RelayOutputsModes
    ReadOnly Property BatteryVoltage() As BatteryVoltages
    ReadOnly Property BattleInput() As InputModes
    ReadOnly Property BatteryChargerFailInput() As InputModes
    ReadOnly Property LowCoolantLevelInput() As InputModes
    ReadOnly Property FuelLeakDetectInput() As InputModes
    ReadOnly Property EcuComsFailPreAlm() As Boolean
    Property BatteryOvervoltageThreshold() As Double
    Property WeakBatteryThreshold() As Double
    Property LowBatteryThreshold() As Double
    ReadOnly Property PressureUnits() As MetricPressureUnits
    ReadOnly Property LsmInput() As LsmInputType
    Function FuelLevelFunction() As FuelLevelFunctions
    ReadOnly Property LocalAnalogInputLabels() As String()
    ReadOnly Property NotApplicableString() As String
    Function IsRMEnabledAndActive(rm As AppRules.RemoteModules) As Boolean

    ''' <summary>
    ''' True when the unit supports an ECU (key 589841); read from real-time data for Real_Time.
    ''' </summary>
    ReadOnly Property EcuSupport(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As Boolean
    ReadOnly Property ECU_SUPPORT(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As Boolean
    ''' <summary>
    ''' ECU support for the given collection; callers write IEM2020(dataType).
    ''' </summary>
    Default ReadOnly Property EcuSupportIn(dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
    ReadOnly Property DtcSupport(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As Boolean
    ReadOnly Property LoadSharingEnabled(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As Boolean

End Interface
