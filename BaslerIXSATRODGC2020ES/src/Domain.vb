' Adapts a device application to the shared base domain and answers device queries by reading
' settings from either the file collection or the real-time collection, usually by numeric key,
' and converting the strings to Boolean or enum values. The base class's Init overrides build the
' security, version, rules and attribute-helper objects, and DestroyObjects releases most of them
' again. UpdateStyleParts cuts single characters out of the style number and saves them under
' named settings, which CT, EngineSensing and MainsFailure later read back. On main form
' activation the device's customer code sets the SpecialCustomer flag. Two small controllers react
' to the UI: a language change either requests device info or blanks the language module fields,
' and the horn controls are enabled only when NfpaLevel is 0.
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.Utilities
Imports Basler.Utilities.VersionUtils
Imports DevExpress.XtraBars
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.DataLibrary.SetPointGroups

Public Class Domain
    Inherits BaseDomain
    Implements IDGC2020ES, ICEM, IFunctionDisabledApp, IIoGenApp, IConfigElement, IConfigProtect, IRS485App

#Region " Module Constants and Private Variables "

    ''' <summary>
    ''' Names of the settings that UpdateStyleParts writes with one style-number character each; CT,
    ''' EngineSensing and MainsFailure read the same names back, so these strings must stay in step
    ''' on both sides.
    ''' </summary>
    Public Const STYLE_CT_NAME As String = "StyleNumber.CT"
    Public Const STYLE_ENGINE_SENSING_NAME As String = "StyleNumber.EngineSensing"
    Public Const STYLE_MAINS_FAILURE_NAME As String = "StyleNumber.MainsFailure"

    ''' <summary>
    ''' Returned unchanged by the MaxTxPacketSize override.
    ''' </summary>
    Public Const MAX_TX_PACKET_SIZE As Integer = 350

    Public Const StyleNumberLengthWithCustomerCode As Integer = 17

    ''' <summary>
    ''' Milliseconds passed to CreateConnection and also returned by GetRTThreadTimeoutMsec, so both
    ''' places use the same value.
    ''' </summary>
    Private Const DEFAULT_METERING_RT_THREAD_TIMOUT As Integer = 20000

    ''' <summary>
    ''' Built when the object is constructed; DestroyObjects sets it to Nothing, and ShowSystemTable
    ''' dereferences it, so the system table cannot be shown after destruction.
    ''' </summary>
    Private _mainMDIViewController As IMainMDIViewController = New MainMDIViewController
    Private _version As BaslerVersion
    Private _rules As AppRules = New AppRules
    Private _security As AppSecurity
    Private _programData As ProgramData = New ProgramData
    Private _databaseStrings As New DatabaseStrings
    Private _attributesHelper As ElementAttributesHelper
    ''' <summary>
    ''' Only read and written through the SecretHandshakeConfirmed property; nothing else in this
    ''' class changes it.
    ''' </summary>
    Private _secretHandshakeConfirmed As Boolean = False

    Private _specialCustomer As Boolean = False
    ''' <summary>
    ''' Codes compared against the trimmed customer code in Domain_MainFormActivated; the match is
    ''' an exact string comparison, so "2" or "02" would not match "002".
    ''' </summary>
    Private _specialCustomerList As New List(Of String)(New String() {"002"})

#End Region

#Region " Enums "

    ' These are the same as those in the DDL file
    Private Enum AnalogOutputParam
        ''' <summary>
        ''' Each later member is one more than the one before: AnalogInput1 = &amp;H1A (26),
        ''' AnalogInput8 = 33, RTDInput1 = 34, RTDInput8 = 41, Thermo1 = 42, Thermo2 = 43; inserting
        ''' or reordering members shifts every value after that point.
        ''' </summary>
        AnalogInput1 = &H1A
        AnalogInput2
        AnalogInput3
        AnalogInput4
        AnalogInput5
        AnalogInput6
        AnalogInput7
        AnalogInput8
        RTDInput1
        RTDInput2
        RTDInput3
        RTDInput4
        RTDInput5
        RTDInput6
        RTDInput7
        RTDInput8
        Thermo1
        Thermo2
    End Enum

#End Region

#Region " Public Enums "

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Only the field initializers run here; _security, _version and _attributesHelper stay Nothing
    ''' until the Init overrides below are called.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region " BaseDomain Methods "

    Protected Overrides Sub InitSecurity()

        _security = New AppSecurity(Me)

    End Sub

    Protected Overrides Sub InitVersionInfo()

        Dim assyName As Reflection.AssemblyName = Reflection.Assembly.GetExecutingAssembly.GetName
        ' Wraps the executing assembly's version, and Version returns this object until
        ' DestroyObjects clears it.
        _version = New BaslerVersion(assyName.Version, 4)
        assyName = Nothing

    End Sub

    Protected Overrides Sub InitAppSpecificTests()

        ' Registers a test entry whose action is ShowSystemTable; the two False flags are passed
        ' as given.
        AddAppSpecificTest(New EventsController.AppSpecificTest("Show System Table", AddressOf ShowSystemTable, False, False))

    End Sub

    Protected Overrides Sub InitRules()

        ' The rules are initialized before the attribute helper is created;
        ' GetConfigurationMembership uses _attributesHelper, so calling it before this method runs
        ' would throw a NullReferenceException.
        _rules.Initialize(Me)
        _attributesHelper = New ElementAttributesHelper(Me)

    End Sub
#End Region

#Region " IApplication Interface Implementation "

    Public Sub UpdateStyleParts() Implements IDGC2020ES.UpdateStyleParts
        Dim styleNum As String = StyleNumber(SettingCollectionTypeEnum.File)
        ' Each part is the single character at the index given by the StyleNumberPart value; for
        ' example, if that value were 3 and the style number were "ABCDEF", "D" would be saved.
        ' The CT part uses FirstIndex.
        Dim ctStyle As String = GetEnumValue(StyleNumber(), IDGC2020ES.StyleNumberPart.FirstIndex, GetType(IDGC2020ES.CtModes))
        Dim engineSensingStyle As String = GetEnumValue(StyleNumber(), IDGC2020ES.StyleNumberPart.EngineSensing, GetType(IDGC2020ES.EngineSensingModes))
        Dim mainsFailureStyle As String = GetEnumValue(StyleNumber(), IDGC2020ES.StyleNumberPart.MainsFailure, GetType(IDGC2020ES.MainsFailureModes))

        SaveSetting(STYLE_CT_NAME, ctStyle)
        SaveSetting(STYLE_ENGINE_SENSING_NAME, engineSensingStyle)
        SaveSetting(STYLE_MAINS_FAILURE_NAME, mainsFailureStyle)
    End Sub

    Public ReadOnly Property NfpaLevel As Integer Implements IDGC2020ES.NfpaLevel
        Get
            ' CInt on the stored string throws InvalidCastException if the setting is empty or not
            ' numeric; the same applies to every CInt conversion of a setting below.
            Return CInt(GetSettingValueByKey("458791"))
        End Get
    End Property

    Public ReadOnly Property RatedFrequency(
            Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) _
            As IDGC2020ES.RatedFrequencyModes Implements IDGC2020ES.RatedFrequency
        Get
            Dim valueStr As String = String.Empty

            ' The RealTime option reads the live collection, and any other collection type falls
            ' back to the file collection; most properties below repeat this pattern.
            If dataType = SettingCollectionTypeEnum.RealTime Then

                valueStr = GetRTSettingValueByKey("458783")

            Else

                valueStr = GetSettingValueByKey("458783")

            End If
            ' The cast does not check range, so an integer with no named member still becomes an
            ' enum value.
            Return CType(CInt(valueStr), IDGC2020ES.RatedFrequencyModes)

        End Get

    End Property

    Public ReadOnly Property CT As IDGC2020ES.CtModes Implements IDGC2020ES.CT
        Get
            ' Relies on an implicit Integer-to-enum conversion, which compiles only with Option
            ' Strict Off; MainsFailure uses the same conversion.
            Return CInt(GetSettingValue(STYLE_CT_NAME))
        End Get
    End Property

    Public ReadOnly Property EngineSensing As IDGC2020ES.EngineSensingModes Implements IDGC2020ES.EngineSensing
        Get
            ' The stored character is compared with the member names, so "C" gives C and "B" gives
            ' B; any other string, including an empty one, gives A.
            Dim engineSensingValueString As String = GetSettingValue(STYLE_ENGINE_SENSING_NAME)
            If engineSensingValueString = IDGC2020ES.EngineSensingModes.C.ToString() Then
                Return IDGC2020ES.EngineSensingModes.C
            ElseIf engineSensingValueString = IDGC2020ES.EngineSensingModes.B.ToString() Then
                Return IDGC2020ES.EngineSensingModes.B
            Else
                Return IDGC2020ES.EngineSensingModes.A
            End If
        End Get
    End Property

    Public ReadOnly Property MainsFailure As IDGC2020ES.MainsFailureModes Implements IDGC2020ES.MainsFailure
        Get
            Return CInt(GetSettingValue(STYLE_MAINS_FAILURE_NAME))
        End Get
    End Property

    Public ReadOnly Property BatteryVoltage As IDGC2020ES.BatteryVoltages Implements IDGC2020ES.BatteryVoltage
        Get
            Return CInt(GetSettingValueByKey("458756"))
        End Get
    End Property

    Public ReadOnly Property ATSInput As IDGC2020ES.InputModes Implements IDGC2020ES.ATSInput
        Get
            ' The input properties always read the real-time collection rather than taking a
            ' dataType argument.
            Return GetInputMode("393297", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property BattleInput As IDGC2020ES.InputModes Implements IDGC2020ES.BattleInput
        Get
            Return GetInputMode("393305", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property GroundedDeltaInput As IDGC2020ES.InputModes Implements IDGC2020ES.GroundedDeltaInput
        Get
            Return GetInputMode("393307", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property SingleACInput As IDGC2020ES.InputModes Implements IDGC2020ES.SingleACInput
        Get
            Return GetInputMode("393301", SettingCollectionTypeEnum.RealTime)
        End Get

    End Property

    Public ReadOnly Property SinglePhaseInput As IDGC2020ES.InputModes Implements IDGC2020ES.SinglePhaseInput
        Get
            Return GetInputMode("393299", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property BatteryChargerFailInput As IDGC2020ES.InputModes Implements IDGC2020ES.BatteryChargerFailInput
        Get
            Return GetInputMode("393320", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property LowCoolantLevelInput As IDGC2020ES.InputModes Implements IDGC2020ES.LowCoolantLevelInput
        Get
            Return GetInputMode("393317", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property LowFuelLevelInput As IDGC2020ES.InputModes Implements IDGC2020ES.LowFuelLevelInput
        Get
            Return GetInputMode("393355", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property FuelLeakDetectInput As IDGC2020ES.InputModes Implements IDGC2020ES.FuelLeakDetectInput
        Get
            Return GetInputMode("393323", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property EcuSupport(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) As Boolean Implements IDGC2020ES.EcuSupport
        Get
            Dim valueStr As String = String.Empty

            If dataType = SettingCollectionTypeEnum.RealTime Then

                valueStr = GetRTSettingValueByKey("589841")

            Else

                valueStr = GetSettingValueByKey("589841")

            End If

            ' Only the exact string "1" gives True; "0", an empty string or any other text gives
            ' False. The other flag properties follow the same rule.
            Return valueStr = "1"

        End Get
    End Property


    Public ReadOnly Property DtcSupport(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) As Boolean Implements IDGC2020ES.DtcSupport
        Get
            Dim valueStr As String = String.Empty

            If dataType = SettingCollectionTypeEnum.RealTime Then

                valueStr = GetRTSettingValueByKey("589842")

            Else

                valueStr = GetSettingValueByKey("589842")

            End If

            Return valueStr = "1"
        End Get
    End Property

    Public ReadOnly Property EcuComsFailPreAlm As Boolean Implements IDGC2020ES.EcuComsFailPreAlm
        Get
            ' Always reads the real-time collection, with no file option.
            Return GetRTSettingValueByKey("720934") = "1"
        End Get
    End Property

    Public ReadOnly Property GenBreakerConfigured(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) As Boolean Implements IDGC2020ES.GenBreakerConfigured
        Get
            Dim valueStr As String = String.Empty

            If dataType = SettingCollectionTypeEnum.RealTime Then

                valueStr = GetRTSettingValueByKey("65537")

            Else

                valueStr = GetSettingValueByKey("65537")

            End If

            Return valueStr = "1"
        End Get
    End Property

    Public ReadOnly Property MainsBreakerConfigured(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) As Boolean Implements IDGC2020ES.MainsBreakerConfigured
        Get
            Dim valueStr As String = String.Empty

            If dataType = SettingCollectionTypeEnum.RealTime Then

                valueStr = GetRTSettingValueByKey("65543")

            Else

                valueStr = GetSettingValueByKey("65543")

            End If

            Return valueStr = "1"
        End Get
    End Property

    Public ReadOnly Property SpeedSignalSource(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) As IDGC2020ES.SpeedSignalSourceModes Implements IDGC2020ES.SpeedSignalSource
        Get
            Dim valueStr As String = String.Empty

            If dataType = SettingCollectionTypeEnum.RealTime Then

                valueStr = GetRTSettingValueByKey("458790")

            Else

                valueStr = GetSettingValueByKey("458790")

            End If
            Return CType(CInt(valueStr), IDGC2020ES.SpeedSignalSourceModes)
        End Get
    End Property

    Public ReadOnly Property BusConnection(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) As IDGC2020ES.BusConnectionModes Implements IDGC2020ES.BusConnection
        Get
            Dim valueStr As String = String.Empty

            If dataType = SettingCollectionTypeEnum.RealTime Then

                ' In real-time mode the value is read by setting name from a metering group, while
                ' file mode reads by key; GeneratorConnection does the same.
                valueStr = GetSettingValue("modbusMetering2Group.busConnectionForMeteringData")

            Else

                valueStr = GetSettingValueByKey("458844")

            End If
            Return CType(CInt(valueStr), IDGC2020ES.BusConnectionModes)

        End Get
    End Property

    Public ReadOnly Property GeneratorConnection(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) As IDGC2020ES.GeneratorConnectionModes Implements IDGC2020ES.GeneratorConnection
        Get
            Dim valueStr As String = String.Empty

            If dataType = SettingCollectionTypeEnum.RealTime Then

                valueStr = GetSettingValue("modbusMetering2Group.genConnectionForMeteringData")

            Else

                valueStr = GetSettingValueByKey("458782")

            End If
            Return CType(CInt(valueStr), IDGC2020ES.GeneratorConnectionModes)
        End Get
    End Property

    Public ReadOnly Property NotApplicableString As String Implements IDGC2020ES.NotApplicableString
        Get
            ' Looked up through MLString with string id 2062, passing "NA" along with it;
            ' FrontPanelSettingsController writes this text into the language module settings when
            ' no device is connected.
            Return MLString.ml_string(2062, "NA")
        End Get
    End Property

    Public Property Rules As AppRules Implements IDGC2020ES.Rules
        Get
            Return _rules
        End Get
        Set(ByVal Value As AppRules)
            _rules = Value
        End Set
    End Property

    Public ReadOnly Property IsLowLineEnabled(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) As Boolean Implements IDGC2020ES.IsLowLineEnabled
        Get
            ' Unlike the input properties, this passes dataType through, so it defaults to the
            ' file collection.
            Dim isLowLineFunctionConfigured As IDGC2020ES.InputModes = GetInputMode("393303", dataType)
            Dim valueStr As String = String.Empty

            If dataType = SettingCollectionTypeEnum.RealTime Then

                valueStr = GetRTSettingValueByKey("458822")

            Else

                valueStr = GetSettingValueByKey("458822")

            End If

            ' Either condition alone is enough: for example, an input mode of None with a setting
            ' of "1" still returns True.
            If isLowLineFunctionConfigured <> IDGC2020ES.InputModes.None OrElse valueStr = "1" Then
                Return True
            End If

            Return False

        End Get
    End Property

    Public ReadOnly Property IsDraleriaSpeedDemandSwitchEnabled As Boolean Implements IDGC2020ES.IsDraleriaSpeedDemandSwitchEnabled

        Get

            ' Reads by setting name; CInt throws if the value is empty.
            Dim j1939StartStopConfig2 As Integer = CInt(GetSettingValue("ecuConfigGroup.J1939startStopConfig2"))

            ' True only for the values 2, 3, 4 and 7; for example, 5 gives False.
            Return (j1939StartStopConfig2 = 2 Or j1939StartStopConfig2 = 3 Or j1939StartStopConfig2 = 4 Or j1939StartStopConfig2 = 7)

        End Get

    End Property

    ''' <summary>
    ''' Internal callers and the interface implementation below both end up in
    ''' AppRules.IsRMEnabledAndActive, so the logic lives in one place.
    ''' </summary>
    Friend Function IsRMEnabledAndActive(ByVal rm As AppRules.RemoteModules) As Boolean

        Return _rules.IsRMEnabledAndActive(rm)

    End Function

    Private Function IsRMEnabledAndActive1(ByVal rm As AppRules.RemoteModules) As Boolean Implements IDGC2020ES.IsRMEnabledAndActive

        Return Me.IsRMEnabledAndActive(rm)

    End Function

    Public ReadOnly Property PressureUnits As IDGC2020ES.MetricPressureUnits Implements IDGC2020ES.PressureUnits
        Get

            ' English units always give PSI, whatever the metric setting holds.
            If SystemUnits() = IApplication.SystemUnitModes.English Then

                Return IDGC2020ES.MetricPressureUnits.PSI

            Else

                ' The key is first resolved to a setting name, and the value is then read by that
                ' name.
                Dim settingName As String = GetSettingName("458836")

                Select Case CInt(GetSettingValue(settingName))

                    Case 0
                        Return IDGC2020ES.MetricPressureUnits.Bar

                    Case 1
                        Return IDGC2020ES.MetricPressureUnits.kPa

                End Select

                ' Reached for any integer other than 0 or 1, so unknown values fall back to kPa.
                Return IDGC2020ES.MetricPressureUnits.kPa

            End If

        End Get
    End Property

    Public Function FuelLevelFunction() As IDGC2020ES.FuelLevelFunctions Implements IDGC2020ES.FuelLevelFunction
        Dim settingName As String = GetSettingName("458788")

        ' The cast is unchecked, so an out-of-range integer yields an enum value with no named
        ' member.
        Return CType(CInt(GetSettingValue(settingName)), IDGC2020ES.FuelLevelFunctions)
    End Function

    Public Property SecretHandshakeConfirmed As Boolean Implements IDGC2020ES.SecretHandshakeConfirmed
        Get
            Return _secretHandshakeConfirmed
        End Get
        Set(value As Boolean)
            _secretHandshakeConfirmed = value
        End Set
    End Property


    Public Property SpecialCustomer As Boolean Implements IDGC2020ES.SpecialCustomer
        Get
            Return _specialCustomer
        End Get
        Set(value As Boolean)
            _specialCustomer = value
        End Set
    End Property

    Public ReadOnly Property SpecialCustomerList As List(Of String) Implements IDGC2020ES.SpecialCustomerList
        Get
            Return _specialCustomerList
        End Get
    End Property

    Public ReadOnly Property CemEnabled(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) As Boolean Implements ICEM.CemEnabled
        Get

            Dim CemModeString As String = String.Empty

            If dataType = SettingCollectionTypeEnum.RealTime Then

                ' "0" gives False and "1" gives True.
                CemModeString = GetRTSettingValueByKey("589854")

            Else

                CemModeString = GetSettingValueByKey("589854")

            End If

            Select Case CemModeString

                Case "0"
                    Return False

                Case "1"
                    Return True

            End Select


        End Get
    End Property

    Public ReadOnly Property RemoteInputLabels As String() Implements ICEM.RemoteInputLabels
        Get
            ' The label arrays come from the real-time collection by common key; the same applies
            ' to every label property below.
            Return GetRTSettingValuesByKey(AppCommonKeys.RemoteInputLabels)
        End Get
    End Property

    Public ReadOnly Property RemoteOutputLabels As String() Implements ICEM.RemoteOutputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.RemoteOutputLabels)
        End Get
    End Property


    Friend Function GetCemOutputStyle(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) As ICEM.CEMOutputStyles Implements ICEM.GetCemOutputStyle

        Dim valueStr As String = String.Empty

        If dataType = SettingCollectionTypeEnum.RealTime Then

            ' Reads by setting name rather than by key.
            valueStr = GetRTSettingValue("communicationConfigGroup.cem1OutputsData")

        Else

            valueStr = GetSettingValue("communicationConfigGroup.cem1OutputsData")

        End If
        Return CType(CInt(valueStr), ICEM.CEMOutputStyles)

    End Function

    Public Property RS485Mode As IRS485App.RS485Modes Implements IRS485App.RS485Mode
        Get
            ' The getter always reports Mode1, and the setter always throws, so callers must not
            ' assign this property.
            Return IRS485App.RS485Modes.Mode1
        End Get
        Set(ByVal Value As IRS485App.RS485Modes)
            Throw New NotImplementedException("The RS485 Mode is not included in the DGC-2020ES Style Number.")
        End Set
    End Property

    Public ReadOnly Property ConfigurableElementLabels As String() Implements IConfigElement.ConfigurableElementLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.ConfigurableElementLabels)
        End Get
    End Property

    Public ReadOnly Property ConfigurableProtectionLabels As String() Implements IConfigProtect.ConfigurableProtectionLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.ConfigProtectionLabels)
        End Get
    End Property

    Public ReadOnly Property NumInputs As Integer Implements IIoGenApp.NumInputs
        Get
            ' Fixed counts of 7 inputs and 4 outputs; InputLabels and OutputLabels come from the
            ' device and are not checked against these counts.
            Return 7
        End Get
    End Property

    Public ReadOnly Property NumOutputs As Integer Implements IIoGenApp.NumOutputs
        Get
            Return 4
        End Get
    End Property

    Public ReadOnly Property InputLabels As String() Implements IIoGenApp.InputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.InputLabels)
        End Get
    End Property

    Public ReadOnly Property OutputLabels As String() Implements IIoGenApp.OutputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.OutputLabels)
        End Get
    End Property

    Public ReadOnly Property IsFunctionDisabledbyStyle(ByVal [function] As FunctionListEnum, Optional elementName As String = "", _
        Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) As Boolean Implements IFunctionDisabledApp.IsFunctionDisabledbyStyle
        Get
            ' Only CheckEngineSensing is tested: it counts as disabled unless EngineSensing is B
            ' or C, which includes every string that EngineSensing maps to A. Every other function
            ' reaches the final Return False and is never reported as disabled.
            Select Case [function]

                Case FunctionListEnum.CheckEngineSensing

                    Select Case EngineSensing()

                        Case IDGC2020ES.EngineSensingModes.C, IDGC2020ES.EngineSensingModes.B
                            Return False
                        Case Else
                            Return True
                    End Select

            End Select

            Return False
        End Get
    End Property

    Public ReadOnly Property DeviceNameWithApplication(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) As String Implements IFunctionDisabledApp.DeviceNameWithApplication
        Get
            ' Always an empty string, whatever the collection type.
            Return ""
        End Get
    End Property

    Public Overrides ReadOnly Property NUM_SETTING_GROUPS As Integer
        Get
            ' Reports zero setting groups to the base class.
            Return 0
        End Get
    End Property

    Public Overrides ReadOnly Property MaxTxPacketSize As Integer
        Get
            Return MAX_TX_PACKET_SIZE
        End Get
    End Property

    Public Overrides ReadOnly Property DeviceIDSettingName As String
        Get
            Return "systemActionGroup.unitNameData"
        End Get
    End Property

    Public Overrides ReadOnly Property DatabaseStrings As IDatabaseStrings
        Get
            Return _databaseStrings
        End Get
    End Property

    Public Overrides ReadOnly Property SystemUnits(Optional ByVal settingType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.File) As IApplication.SystemUnitModes
        Get
            ' Delegates to the base implementation with this device's units key and the requested
            ' collection.
            Return MyBase.SystemUnits("458755", settingType)
        End Get
    End Property

    Public Overrides ReadOnly Property ProgramData As IProgramData
        Get
            Return _programData
        End Get
    End Property

    Public Overrides ReadOnly Property CustomAppRules As DeviceLibrary.ICustomAppRules
        Get
            Return _rules
        End Get
    End Property

    Protected Overrides ReadOnly Property MainMDIViewController As IMainMDIViewController
        Get
            Return _mainMDIViewController
        End Get
    End Property

    Public Overrides ReadOnly Property Security As ISecurity
        Get
            Return _security
        End Get
    End Property

    Public Overrides ReadOnly Property Version As BaslerVersion
        Get
            Return _version
        End Get
    End Property

    Public Overrides ReadOnly Property UseLanguageInfo(Optional ByVal forceRead As Boolean = False) As Boolean
        Get
            ' Language info is always used, whereas font info depends on the CC value below.
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property UseFontInfo(Optional ByVal forceRead As Boolean = False) As Boolean
        Get
            Dim ccValue As Integer

            ' forceRead fills the string through ReadCCField on Rules instead of using the cached
            ' active CC data; an empty or non-numeric result makes CInt throw.
            If forceRead Then
                Dim strCCField As String = String.Empty
                Rules.ReadCCField(strCCField)
                ccValue = CInt(strCCField)
            Else
                ccValue = ActiveCCData().CCValue
            End If

            ' For example, a CC value of 3 gives False and 4 gives True.
            If ccValue >= 4 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region

#Region " Private and Friend Methods "

    Protected Overrides Function CreateConnection(ByVal connMethod As IConnection.ConnectionMethod,
        ByVal deviceParams As DeviceDirectory) As Boolean

        ' Passes the shared metering timeout; the remaining arguments are fixed as False, Nothing
        ' and False.
        Return ServiceManager.CreateConnection(connMethod, deviceParams, False, Nothing, False, DEFAULT_METERING_RT_THREAD_TIMOUT)

    End Function

    Protected Overrides Sub DestroyObjects()

        ' After this runs, Security, Rules, Version and DatabaseStrings return Nothing, and
        ' members that call into _rules throw.
        _security = Nothing
        _rules = Nothing
        _mainMDIViewController = Nothing
        _version = Nothing
        _databaseStrings = Nothing

    End Sub

    Public Overrides Function GetRTThreadTimeoutMsec(ByVal connMethod As IConnection.ConnectionMethod) As Integer

        ' Every connection method gets the same value; connMethod is not consulted.
        Return DEFAULT_METERING_RT_THREAD_TIMOUT

    End Function

    ''' <summary>
    ''' Only USB gets an entry here, with a 750 ms delay; no other connection method is added.
    ''' </summary>
    Protected Overrides Sub InitSpecialRTThreadDelaysMs()

        'Slow down metering realtime thread for USB connections since device is slow
        _specialRTThreadDelaysMs.Add(IConnection.ConnectionMethod.USB, 750)

    End Sub

    Public Overrides Function AllowMultipleFirmwareFileSelection(ByRef fileFilter As String()) As Boolean

        ' The two filter labels are handed back through ByRef even though the function returns
        ' False, so callers always receive them.
        fileFilter = New String() {"DGC Rev. 1 Firmware", "DGC Rev. 2 Firmware"}

        Return False

    End Function

    Public Overrides Function GetDeviceLogicRules() As IDeviceLogicRules

        ' Each call builds a new rules object, so callers never share an instance.
        Dim dlr As New DeviceLogicRules

        'Initialize function base class
        dlr.Initialize(Me)

        Return dlr

    End Function

#End Region

    Public Overrides Function GetConfigurationMembership(settingName As String, attributeName As String) As String

        ' Depends on _attributesHelper, which InitRules creates.
        Return _attributesHelper.GetConfigurationMembership(settingName, attributeName)

    End Function

#Region " Friend Functions "

    Public Function GetEnumValue(ByVal styleString As String, stylePart As IDGC2020ES.StyleNumberPart, toType As Type) As String

        ' Takes exactly one character at the index equal to the part's integer value; for example,
        ' index 5 of "ABCDEFG" gives "F". A style string shorter than index + 1 makes Substring
        ' throw ArgumentOutOfRangeException.
        Return styleString.Substring(stylePart, 1)

    End Function

#End Region

#Region " Private Methods "

    Private Sub ShowSystemTable(ByVal sender As Object, ByVal e As ItemClickEventArgs)

        ' The same text is used for the tooltip, the window text and the tab text.
        Dim dockPanelText As String = "System Table"

        'Create the controller
        Dim controller As BaseMeterController = New ReportController
        ' The "STF" identifier and the view and controller names are passed as given to the report
        ' controller.
        controller.Initialize(Me, "STF", dockPanelText, "ReportView", "ReportController")

        'Get a reference to the view
        Dim view As BaseView = controller.View
        view.ToolTipText = dockPanelText
        view.Tag = String.Empty

        ' The controller is added to MeterControllers before its view is shown in the metering
        ' dock panel.
        MeterControllers.Add(controller)

        'Set the view to be a document in the metering dockpanel and display it
        view.Show(_mainMDIViewController.View.uiMeteringDockPanel, WeifenLuo.WinFormsUI.Docking.DockState.Document)
        ' Text and TabText are set after Show, so the tab gets its caption once it is docked.
        view.Text = dockPanelText

        view.TabText = dockPanelText


    End Sub

    ''' <summary>
    ''' Defaults to RealTime, the opposite of the File default used by most properties; a
    ''' non-numeric value makes CInt throw.
    ''' </summary>
    Private Function GetInputMode(ByVal key As String, Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RealTime) As IDGC2020ES.InputModes

        Dim valueStr As String = String.Empty

        If dataType = SettingCollectionTypeEnum.RealTime Then

            valueStr = GetRTSettingValueByKey(key)

        Else

            valueStr = GetSettingValueByKey(key)

        End If
        Return CType(CInt(valueStr), IDGC2020ES.InputModes)

    End Function

    ''' <summary>
    ''' Runs every time the base MainFormActivated event fires; the three event arguments are not
    ''' used.
    ''' </summary>
    Private Sub Domain_MainFormActivated(ByVal connectionState As Boolean, ByVal isLogicEnabled As Boolean, ByVal numSettingsGroups As Integer) Handles MyBase.MainFormActivated
        Dim customerCodeSetting As String
        Dim customerCode As String

        'Read Customer Code from device
        customerCodeSetting = GetSettingValue("StyleNumber.CustomerCode")
        ' Whitespace is trimmed so that padded codes still match entries such as "002".
        customerCode = customerCodeSetting.Trim()

        'Determine if this customer uses special attributes
        If _specialCustomerList.Contains(customerCode) Then
            SpecialCustomer = True
            ' The tree views are refreshed only in the matching branch; the other branch just
            ' clears the flag.
            UpdateTreeViews()
        Else
            SpecialCustomer = False
        End If
    End Sub
#End Region

End Class

''' <summary>
''' Responds to selection changes on child controls by name; PanelLangSelection is the only name it
''' handles, and every other name is ignored.
''' </summary>
Public Class FrontPanelSettingsController
    Inherits AppController

    Public Sub New()
        MyBase.New()

    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' DirectCast throws InvalidCastException if the sender is not a Control.
        Select Case DirectCast(sender, Control).Name

            Case "PanelLangSelection"
                LanguageChanged()

            Case Else

        End Select

    End Sub

    Private Sub LanguageChanged()

        ' A device info request is made only when communications are valid and the app is in live
        ' mode; in every other case both language module settings are overwritten with the
        ' not-applicable string from Dgc2020ES.
        If App.ServiceManager.IsValidComms() AndAlso App.IsLiveMode Then

            App.CustomAppRules.RequestExtraDeviceInfo(SettingCollectionTypeEnum.File)

        Else

            'Not connected so clear db info
            App.SaveSettingByKey(App.CommonKeys.LanguageModuleVersion, Dgc2020ES.NotApplicableString)
            App.SaveSettingByKey(App.CommonKeys.LanguageModulePartNum, Dgc2020ES.NotApplicableString)

        End If

    End Sub

End Class

''' <summary>
''' Each time the base ControlsUpdated event fires, both horn controls are enabled only when
''' NfpaLevel is 0, and any nonzero level disables them.
''' </summary>
Public Class HornConfigurationController
    Inherits AppController

    Sub New()
    End Sub

    Private Sub PrealarmSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckNFPALevl()
    End Sub

    Private Sub CheckNFPALevl()
        ' NfpaLevel is read once for each control, and each read converts the setting with CInt.
        SetEnabled("Horn", Dgc2020ES.NfpaLevel = 0)
        SetEnabled("NotInAutoHorn", Dgc2020ES.NfpaLevel = 0)
    End Sub

End Class
