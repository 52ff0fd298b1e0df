' Adapts the shared application domain in BaseDomain to one controller model. It answers the many
' capability interfaces it implements by reading values from two setting collections: the edited
' Settings collection and the live RealTimeSettings collection. Each value is read by key and then
' converted with CInt or compared with "1". UpdateStyleParts splits the style-number string into
' per-part settings, and it runs whenever the Settings style number is set, a file is opened or
' Main starts; the CT, frequency, relay and similar getters read those stored parts back. Many
' answers compare the active CC value against thresholds to choose keys, defaults and lists, and
' SaveSetting decodes raw bytes received from the device into one of the two collections.
Imports System.Reflection
Imports System.Windows.Forms
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.Utilities

''' <summary>
''' Every interface listed below is satisfied by this one class, so a caller holding any of those
''' interface types reaches the same two setting collections and the same _rules object.
''' </summary>
Public Class Domain
    Inherits BaseDomain

    Implements IDGC2020, IModem, IIoGenApp, ICEM, IAEM, IConfigElement, IConfigProtect, IFunctionDisabledApp, IRS485App, IEthernetApp
    ''' <summary>
    ''' Names of the settings that UpdateStyleParts writes and the style getters read back; each
    ''' holds, as a string, the integer value of one style-number character.
    ''' </summary>
    Public Const STYLE_CT_NAME As String = "StyleNumber.CT"
    Public Const STYLE_NUMER_GEN_FREQ_NAME As String = "StyleNumber.GenFrequency"
    Public Const STYLE_RELAY_OUTPUTS_NAME As String = "StyleNumber.RelayOutputs"
    Public Const STYLE_NUMER_RS485_NAME As String = "StyleNumber.RS485"
    Public Const STYLE_NUMER_BATTERY_NAME As String = "StyleNumber.BatteryBackup"
    Public Const STYLE_NUMER_MODEM_NAME As String = "StyleNumber.Modem"
    Public Const STYLE_NUMER_GEN_PROTECTION_NAME As String = "StyleNumber.GenProtection"
    Public Const STYLE_NUMER_AUTO_SYNC_NAME As String = "StyleNumber.AutoSync"
    Public Const STYLE_NUMER_LCD_HEATER_NAME As String = "StyleNumber.LcdHeater"
    ''' <summary>
    ''' Handed to the base class through MaxTxPacketSize.
    ''' </summary>
    Public Const MAX_TX_PACKET_SIZE As Integer = 350

    ''' <summary>
    ''' Milliseconds, so 20000 is 20 seconds; used both when creating a connection and as the answer
    ''' of GetRTThreadTimeoutMsec for every connection method.
    ''' </summary>
    Private Const DEFAULT_METERING_RT_THREAD_TIMOUT As Integer = 20000

    'IXSATRO 
    Private _mainMDIViewController As IMainMDIViewController = New MainMDIViewController
    ''' <summary>
    ''' _version and _security stay empty until the base class runs InitVersionInfo and
    ''' InitSecurity; the Version and Security properties return whatever those set.
    ''' </summary>
    Private _version As VersionUtils.BaslerVersion
    ''' <summary>
    ''' Created with the object but initialized only in InitRules; the Rules setter can replace it,
    ''' and CustomAppRules and IsRMEnabledAndActive always use the current field.
    ''' </summary>
    Private _rules As New AppRules
    Private _security As AppSecurity
    Private _programData As New ProgramData
    Private _databaseStrings As New DatabaseStrings
    ''' <summary>
    ''' Created in InitRules, so GetConfigurationMembership depends on that initializer having run
    ''' first.
    ''' </summary>
    Private _attributesHelper As ElementAttributesHelper
    ''' <summary>
    ''' Errors from the battery-charger getters and from non-real-time byte-array saves are written
    ''' to this logger.
    ''' </summary>
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DGC-2020.Domain")
    Protected Overrides Sub InitSecurity()
        _security = New AppSecurity(Me)
    End Sub

    ''' <summary>
    ''' Builds the version from the executing assembly's version together with the constant 27
    ''' passed to the version type, and keeps it for the Version property.
    ''' </summary>
    Protected Overrides Sub InitVersionInfo()
        ' Get the version of the application
        Dim thisAssemblyName As AssemblyName = Assembly.GetExecutingAssembly.GetName()
        Dim thisVersion As New VersionUtils.BaslerVersion(thisAssemblyName.Version, 27)
        _version = thisVersion
        thisAssemblyName = Nothing
        thisVersion = Nothing
    End Sub

    Protected Overrides Sub InitAppSpecificTests()
        ' ShowSystemTable is wired as the handler, so choosing this test opens the system table
        ' report view.
        MyBase.AddAppSpecificTest(New EventsController.AppSpecificTest("Show System Table", AddressOf ShowSystemTable, False, False))
    End Sub

    Protected Overrides Sub InitRules()
        ' Rules are initialized first, then the attributes helper is built; both receive this
        ' domain as their source of settings.
        _rules.Initialize(Me)
        _attributesHelper = New ElementAttributesHelper(Me)
    End Sub

    ''' <summary>
    ''' Reads the Settings-collection style number. For each of eight parts it takes the single
    ''' character at that part's position, turns it into the integer value of the matching enum and
    ''' stores that as a string setting. The CT, GenFrequency, RelayOutputs, RS485Mode,
    ''' BatteryBackup, Modem, GenProtection and AutoSync getters convert these stored strings back,
    ''' so they reflect the style number only as of the last call here.
    ''' </summary>
    Private Sub UpdateStyleParts() Implements IDGC2020.UpdateStyleParts

        ' StyleNumber with no argument reads the Settings collection, not the real-time one.
        Dim style = StyleNumber
        ' GetEnumValue throws if the style string is too short for a part's position or the
        ' character is neither a member name nor a number. Because all eight values are computed
        ' before any SaveSetting, such a failure leaves every stored part unchanged.
        Dim ctValue As String = GetEnumValue(style, IDGC2020.StyleNumberPart.CT, GetType(IDGC2020.CtModes))
        Dim frequency As String = GetEnumValue(style, IDGC2020.StyleNumberPart.GenFrequency, GetType(IDGC2020.GenFrequencyModes))
        Dim relayOutputsValue As String = GetEnumValue(style, IDGC2020.StyleNumberPart.RelayOutputs, GetType(IDGC2020.RelayOutputsModes))
        Dim rs485 As String = GetEnumValue(style, IDGC2020.StyleNumberPart.RS485Port, GetType(IRS485App.RS485Modes))
        Dim battery As String = GetEnumValue(style, IDGC2020.StyleNumberPart.BatteryBackup, GetType(IDGC2020.BatteryBackupModes))
        Dim modemValue As String = GetEnumValue(style, IDGC2020.StyleNumberPart.Modem, GetType(IModem.ModemModes))
        Dim genProtectionValue As String = GetEnumValue(style, IDGC2020.StyleNumberPart.GenProtection, GetType(IDGC2020.GenProtectionModes))
        Dim autoSyncValue As String = GetEnumValue(style, IDGC2020.StyleNumberPart.AutoSync, GetType(IDGC2020.AutoSyncModes))

        SaveSetting(STYLE_CT_NAME, ctValue)
        SaveSetting(STYLE_NUMER_GEN_FREQ_NAME, frequency)
        SaveSetting(STYLE_RELAY_OUTPUTS_NAME, relayOutputsValue)
        SaveSetting(STYLE_NUMER_RS485_NAME, rs485)
        SaveSetting(STYLE_NUMER_BATTERY_NAME, battery)
        SaveSetting(STYLE_NUMER_MODEM_NAME, modemValue)
        SaveSetting(STYLE_NUMER_GEN_PROTECTION_NAME, genProtectionValue)
        SaveSetting(STYLE_NUMER_AUTO_SYNC_NAME, autoSyncValue)

    End Sub

    ''' <summary>
    ''' When the chosen collection's CC value is at least 17, the answer is that collection's
    ''' HardwareVersionList setting converted with CInt; otherwise it is the fixed value 2. Example:
    ''' CC value 16 gives 2 without reading the setting, while CC value 17 with a stored "3" gives
    ''' 3.
    ''' </summary>
    Public ReadOnly Property HardwareVersion(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Integer Implements IDGC2020.HardwareVersion
        Get
            If ActiveCCData(dataType).CCValue >= 17 Then
                Dim hardwareVersionValue As String = String.Empty
                If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                    hardwareVersionValue = GetRTSettingValue("HardwareVersionList")
                Else
                    hardwareVersionValue = GetSettingValue("HardwareVersionList")
                End If
                ' CInt throws on a value that is not numeric, and no fallback is applied here.
                Return CInt(hardwareVersionValue)
            End If
            Return 2
        End Get
    End Property

    ''' <summary>
    ''' The main memory version is the hardware version held in the given collection.
    ''' </summary>
    Public ReadOnly Property MainMemoryVersion(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Integer Implements IDGC2020.MainMemoryVersion
        Get
            Return HardwareVersion(dataType)
        End Get
    End Property

    ''' <summary>
    ''' Always reads the Settings collection by key; there is no real-time variant.
    ''' </summary>
    Public ReadOnly Property NfpaLevel() As Integer Implements IDGC2020.NfpaLevel
        Get
            Return CInt(GetSettingValueByKey("458791"))
        End Get
    End Property

    ''' <summary>
    ''' The same key is read from whichever collection dataType names. The integer reaches the enum
    ''' through an implicit conversion, so no range check is made.
    ''' </summary>
    Public ReadOnly Property RatedFrequency(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As IDGC2020.RatedFrequencyModes Implements IDGC2020.RatedFrequency
        Get
            Dim ratedFrequencyValue As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                ratedFrequencyValue = GetRTSettingValueByKey("458783")
            Else
                ratedFrequencyValue = GetSettingValueByKey("458783")
            End If
            Return CInt(ratedFrequencyValue)
        End Get
    End Property
    ''' <summary>
    ''' Reads the part stored by UpdateStyleParts, not the style number itself.
    ''' </summary>
    Public ReadOnly Property CT() As IDGC2020.CtModes Implements IDGC2020.CT
        Get
            Return CInt(GetSettingValue(STYLE_CT_NAME))
        End Get
    End Property

    Public ReadOnly Property GenFrequency() As IDGC2020.GenFrequencyModes Implements IDGC2020.GenFrequency
        Get
            Return CInt(GetSettingValue(STYLE_NUMER_GEN_FREQ_NAME))
        End Get
    End Property

    Public ReadOnly Property RelayOutputs() As IDGC2020.RelayOutputsModes Implements IDGC2020.RelayOutputs
        Get
            Return CInt(GetSettingValue(STYLE_RELAY_OUTPUTS_NAME))
        End Get
    End Property

    Public ReadOnly Property BatteryBackup() As IDGC2020.BatteryBackupModes Implements IDGC2020.BatteryBackup
        Get
            ' The enum conversion is written out with CType here; the resulting number is the same
            ' as with the implicit conversions nearby.
            Return CType(CInt(GetSettingValue(STYLE_NUMER_BATTERY_NAME)), IDGC2020.BatteryBackupModes)
        End Get
    End Property

    Public ReadOnly Property GenProtection() As IDGC2020.GenProtectionModes Implements IDGC2020.GenProtection
        Get
            Return CInt(GetSettingValue(STYLE_NUMER_GEN_PROTECTION_NAME))
        End Get
    End Property

    Public ReadOnly Property AutoSync() As IDGC2020.AutoSyncModes Implements IDGC2020.AutoSync
        Get
            Return CInt(GetSettingValue(STYLE_NUMER_AUTO_SYNC_NAME))
        End Get
    End Property

    Public ReadOnly Property BatteryVoltage() As IDGC2020.BatteryVoltages Implements IDGC2020.BatteryVoltage
        Get
            Return CInt(GetSettingValueByKey("458756"))
        End Get
    End Property

    ''' <summary>
    ''' Any failure, such as CInt throwing on a non-numeric value, is logged and turned into None,
    ''' so callers get None rather than an exception from the lookup.
    ''' </summary>
    Public ReadOnly Property BatteryCharger1CanbusType(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As IDGC2020.BatteryChargerCanbusTypes Implements IDGC2020.BatteryCharger1CanbusType
        Get
            Try
                Dim batteryCharger1CanbusTypeString As String
                If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                    batteryCharger1CanbusTypeString = GetRTSettingValueByKey("917549")
                Else
                    batteryCharger1CanbusTypeString = GetSettingValueByKey("917549")
                End If
                Return CType(CInt(batteryCharger1CanbusTypeString), IDGC2020.BatteryChargerCanbusTypes)
            Catch ex As Exception
                log.Error(ex)
            End Try
            Return IDGC2020.BatteryChargerCanbusTypes.None
        End Get
    End Property

    ''' <summary>
    ''' Same pattern as charger 1 with its own key; any exception again ends in None.
    ''' </summary>
    Public ReadOnly Property BatteryCharger2CanbusType(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As IDGC2020.BatteryChargerCanbusTypes Implements IDGC2020.BatteryCharger2CanbusType
        Get
            Try
                Dim batteryCharger2CanbusTypeString As String
                If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                    batteryCharger2CanbusTypeString = GetRTSettingValueByKey("917550")
                Else
                    batteryCharger2CanbusTypeString = GetSettingValueByKey("917550")
                End If
                Return CType(CInt(batteryCharger2CanbusTypeString), IDGC2020.BatteryChargerCanbusTypes)
            Catch ex As Exception
                log.Error(ex)
            End Try
            Return IDGC2020.BatteryChargerCanbusTypes.None
        End Get
    End Property

    ''' <summary>
    ''' GetInputMode defaults to the real-time collection, so this getter and the other input
    ''' getters that pass only a key report the live value, not the edited one.
    ''' </summary>
    Public ReadOnly Property ATSInput() As IDGC2020.InputModes Implements IDGC2020.ATSInput
        Get
            Return GetInputMode("393297")
        End Get
    End Property
    Public ReadOnly Property BattleInput() As IDGC2020.InputModes Implements IDGC2020.BattleInput
        Get
            Return GetInputMode("393305")
        End Get
    End Property

    ''' <summary>
    ''' Unlike the input getters around it, this resolves the key to a setting name and reads the
    ''' Settings collection, so it reflects edited values rather than live ones.
    ''' </summary>
    Public ReadOnly Property GroundedDeltaInput() As IDGC2020.InputModes Implements IDGC2020.GroundedDeltaInput
        Get
            Dim keyName As String = GetSettingName("393307")
            Return CInt(GetSettingValue(keyName))
        End Get
    End Property

    Public ReadOnly Property SingleACInput() As IDGC2020.InputModes Implements IDGC2020.SingleACInput
        Get
            Return GetInputMode("393301")
        End Get
    End Property

    Public ReadOnly Property SinglePhaseInput() As IDGC2020.InputModes Implements IDGC2020.SinglePhaseInput
        Get
            Return GetInputMode("393299")
        End Get
    End Property
    Public ReadOnly Property BatteryChargerFailInput() As IDGC2020.InputModes Implements IDGC2020.BatteryChargerFailInput
        Get
            Return GetInputMode("393320")
        End Get
    End Property

    Public ReadOnly Property LowCoolantLevelInput() As IDGC2020.InputModes Implements IDGC2020.LowCoolantLevelInput
        Get
            Return GetInputMode("393317")
        End Get
    End Property

    Public ReadOnly Property FuelLeakDetectInput() As IDGC2020.InputModes Implements IDGC2020.FuelLeakDetectInput
        Get
            Return GetInputMode("393323")
        End Get
    End Property

    ''' <summary>
    ''' Only the exact string "1" counts as supported; "0" or any other text gives False.
    ''' </summary>
    Public ReadOnly Property EcuSupport(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020.EcuSupport
        Get
            Dim ecuSupportString As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                ecuSupportString = GetRTSettingValueByKey("589841")
            Else
                ecuSupportString = GetSettingValueByKey("589841")
            End If
            Return ecuSupportString = "1"
        End Get
    End Property

    ''' <summary>
    ''' Same "1" test as EcuSupport, with its own key.
    ''' </summary>
    Public ReadOnly Property DtcSupport(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020.DtcSupport
        Get
            Dim dtcSupportString As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                dtcSupportString = GetRTSettingValueByKey("589842")
            Else
                dtcSupportString = GetSettingValueByKey("589842")
            End If
            Return dtcSupportString = "1"
        End Get
    End Property

    'Comms Monitoring ONLY exists on TAG Units
    Public ReadOnly Property EcuComsFailPreAlm() As Boolean Implements IDGC2020.EcuComsFailPreAlm
        Get
            ' Read only from the real-time collection, with the same "1" test.
            Return GetRTSettingValueByKey("720934") = "1"
        End Get
    End Property

    ''' <summary>
    ''' The breaker flags follow one pattern: one key read from the chosen collection, and True only
    ''' for "1".
    ''' </summary>
    Public ReadOnly Property GenBreakerConfigured(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020.GenBreakerConfigured
        Get
            Dim genBreakerConfiguredValue As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                genBreakerConfiguredValue = GetRTSettingValueByKey("65537")
            Else
                genBreakerConfiguredValue = GetSettingValueByKey("65537")
            End If
            Return genBreakerConfiguredValue = "1"
        End Get
    End Property

    Public ReadOnly Property MainsBreakerConfigured(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020.MainsBreakerConfigured
        Get
            Dim mainsBreakerConfiguredValue As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                mainsBreakerConfiguredValue = GetRTSettingValueByKey("65543")
            Else
                mainsBreakerConfiguredValue = GetSettingValueByKey("65543")
            End If
            Return mainsBreakerConfiguredValue = "1"
        End Get

    End Property

    ''' <summary>
    ''' Takes the character at index 15 of the real-time style number directly. The stored style
    ''' parts come only from the Settings style number, so they cannot answer for live data.
    ''' Enum.Parse throws if the character is neither a member name nor a number.
    ''' </summary>
    Public ReadOnly Property MeterGenProtection() As IDGC2020.GenProtectionModes Implements IDGC2020.MeterGenProtection
        Get
            Dim protection As String = StyleNumber(SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings)(15)
            Return CType([Enum].Parse(GetType(IDGC2020.GenProtectionModes), protection), IDGC2020.GenProtectionModes)
        End Get
    End Property

    ''' <summary>
    ''' Same direct approach, using index 11 of the real-time style number for the relay outputs.
    ''' </summary>
    Public ReadOnly Property MeterRelayOutputs() As IDGC2020.RelayOutputsModes Implements IDGC2020.MeterRelayOutputs
        Get
            Dim relay As String = StyleNumber(SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings)(11)
            Return CType([Enum].Parse(GetType(IDGC2020.RelayOutputsModes), relay), IDGC2020.RelayOutputsModes)
        End Get
    End Property

    Public ReadOnly Property SpeedSignalSource(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As IDGC2020.SpeedSignalSourceModes Implements IDGC2020.SpeedSignalSource
        Get
            Dim speedSignalSourceValue As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                speedSignalSourceValue = GetRTSettingValueByKey("458790")
            Else
                speedSignalSourceValue = GetSettingValueByKey("458790")
            End If
            Return CInt(speedSignalSourceValue)
        End Get
    End Property

    ''' <summary>
    ''' For the real-time collection the key depends on that collection's CC value: 983123 at 17 or
    ''' more, otherwise 458782. The Settings collection always uses 458782, whatever its CC value.
    ''' </summary>
    Public ReadOnly Property GeneratorConnection(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As IDGC2020.GeneratorConnectionModes Implements IDGC2020.GeneratorConnection
        Get
            Dim generatorConnectionValue As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                If ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings).CCValue >= 17 Then
                    generatorConnectionValue = GetRTSettingValueByKey("983123")
                Else
                    generatorConnectionValue = GetRTSettingValueByKey("458782")
                End If
            Else
                generatorConnectionValue = GetSettingValueByKey("458782")
            End If
            Return CInt(generatorConnectionValue)
        End Get
    End Property
    ''' <summary>
    ''' Any hardware version other than 3 returns _1PhaseAB at once. Example: a Settings collection
    ''' with CC value 16 has hardware version 2, so the answer is _1PhaseAB without any key lookup.
    ''' </summary>
    Public ReadOnly Property BusConnection(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As IDGC2020.BusConnectionModes Implements IDGC2020.BusConnection
        Get
            If HardwareVersion(dataType) <> 3 Then
                Return IDGC2020.BusConnectionModes._1PhaseAB
            End If
            Dim busConnectionValue As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                ' The two collections use different keys for this value: 983124 in real time and
                ' 458844 in Settings.
                busConnectionValue = GetRTSettingValueByKey("983124")
            Else
                busConnectionValue = GetSettingValueByKey("458844")
            End If
            Return CInt(busConnectionValue)
        End Get
    End Property

    Public ReadOnly Property NotApplicableString As String Implements IDGC2020.NotApplicableString
        Get
            Return MLString.ml_string(2062, "NA")
        End Get
    End Property

    ''' <summary>
    ''' Only "0" and "1" are matched. Any other string leaves the Select without a Return, and the
    ''' VB property then yields the Boolean default, False.
    ''' </summary>
    Public ReadOnly Property LoadSharingEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020.LoadSharingEnabled
        Get
            Dim loadSharingEnabledValue As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                loadSharingEnabledValue = GetRTSettingValueByKey("589849")
            Else
                loadSharingEnabledValue = GetSettingValueByKey("589849")
            End If
            Select Case loadSharingEnabledValue
                Case "0"
                    Return False
                Case "1"
                    Return True
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Same "0"/"1" mapping as LoadSharingEnabled, with its own key.
    ''' </summary>
    Public ReadOnly Property IdMissingEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020.IdMissingEnabled
        Get
            Dim idMissingEnabledValue As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                idMissingEnabledValue = GetRTSettingValueByKey("720966")
            Else
                idMissingEnabledValue = GetSettingValueByKey("720966")
            End If
            Select Case idMissingEnabledValue
                Case "0"
                    Return False
                Case "1"
                    Return True
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Same mapping again for the repeat flag; unmatched text also ends as False.
    ''' </summary>
    Public ReadOnly Property IdRepeatEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020.IdRepeatEnabled
        Get
            Dim idRepeatEnabledValue As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                idRepeatEnabledValue = GetRTSettingValueByKey("720967")
            Else
                idRepeatEnabledValue = GetSettingValueByKey("720967")
            End If
            Select Case idRepeatEnabledValue
                Case "0"
                    Return False
                Case "1"
                    Return True
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Overloads hides a base member of the same name with one typed as AppRules. Replacing the
    ''' value also changes what CustomAppRules and IsRMEnabledAndActive use, since all three read
    ''' _rules.
    ''' </summary>
    Public Overloads Property Rules() As AppRules Implements IDGC2020.Rules
        Get
            Return _rules
        End Get
        Set(ByVal Value As AppRules)
            _rules = Value
        End Set
    End Property

    ''' <summary>
    ''' Below CC value 7 only the low-line input mode decides. From 7 on, a load-shedding setting of
    ''' "1" also makes this True. Example: input mode None with load shedding "1" gives False at CC
    ''' value 6 but True at CC value 7.
    ''' </summary>
    Public ReadOnly Property IsLowLineEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020.IsLowLineEnabled
        Get
            If ActiveCCData.CCValue < 7 Then
                ' dataType is passed on explicitly, so unlike ATSInput this reads the Settings
                ' collection unless real-time data is requested.
                Return GetInputMode("393303", dataType) <> IDGC2020.InputModes.None
            Else
                Dim lowLineInputMode As IDGC2020.InputModes = GetInputMode("393303", dataType)
                Dim loadSheddingEnabled As String = String.Empty
                If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                    loadSheddingEnabled = GetRTSettingValueByKey("458822")
                Else
                    loadSheddingEnabled = GetSettingValueByKey("458822")
                End If

                If lowLineInputMode <> IDGC2020.InputModes.None OrElse loadSheddingEnabled = "1" Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property IsDraleriaSpeedCommandSwitchEnabled() As Boolean Implements IDGC2020.IsDraleriaSpeedCommandSwitchEnabled
        Get
            ' Reads the named setting directly from the Settings collection; CInt throws if it is
            ' not numeric.
            Dim j1939StartStopConfig2 = CInt(GetSettingValue("ecuConfigGroup.J1939startStopConfig2"))
            ' Or evaluates all four comparisons, so the result is True for 2, 3, 4 or 7 and False
            ' for any other value, such as 5.
            Return j1939StartStopConfig2 = 2 Or j1939StartStopConfig2 = 3 Or j1939StartStopConfig2 = 4 Or j1939StartStopConfig2 = 7
        End Get
    End Property

    ''' <summary>
    ''' Delegates to whatever AppRules instance the Rules property currently holds.
    ''' </summary>
    Friend Function IsRMEnabledAndActive(ByVal rm As AppRules.RemoteModules) As Boolean Implements IDGC2020.IsRMEnabledAndActive
        Return _rules.IsRMEnabledAndActive(rm)
    End Function

    ''' <summary>
    ''' English system units always give PSI. Otherwise, from CC value 9 on, the pressure setting
    ''' gives Bar for 0 and kPa for 1 or any other number, and below 9 metric units always give kPa.
    ''' Example: CC value 10 with metric units and setting 0 gives Bar, while the same setting at CC
    ''' value 8 gives kPa.
    ''' </summary>
    Public ReadOnly Property PressureUnits As IDGC2020.MetricPressureUnits Implements IDGC2020.PressureUnits
        Get
            If ActiveCCData.CCValue >= 9 Then
                ' If the system units are set to English, the metric versions of Pressure are PSI, kPa and Bar return PSI
                If SystemUnits() = IApplication.SystemUnitModes.English Then
                    Return IDGC2020.MetricPressureUnits.PSI
                End If

                Dim pressureSettingName As String = GetSettingName("458836")
                ' CInt throws on non-numeric text before the Case Else fallback can apply.
                Select Case CInt(Me.GetSettingValue(pressureSettingName))
                    Case 0
                        Return IDGC2020.MetricPressureUnits.Bar
                    Case 1
                        Return IDGC2020.MetricPressureUnits.kPa
                    Case Else
                        Return IDGC2020.MetricPressureUnits.kPa
                End Select
            Else
                ' If the system units are set to English, the metric versions of Pressure are PSI return PSI
                If SystemUnits() = IApplication.SystemUnitModes.English Then
                    Return IDGC2020.MetricPressureUnits.PSI
                Else
                    Return IDGC2020.MetricPressureUnits.kPa
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property LsmInput() As IDGC2020.LsmInputType Implements IDGC2020.LsmInput
        Get
            Return CInt(GetSettingValueByKey("8716288"))
        End Get
    End Property

    ''' <summary>
    ''' Resolves the key to a setting name first, then reads the Settings collection by that name.
    ''' </summary>
    Public Function FuelLevelFunction() As IDGC2020.FuelLevelFunctions Implements IDGC2020.FuelLevelFunction
        Dim keyName As String = GetSettingName("458788")
        Return CInt(GetSettingValue(keyName))
    End Function

    ''' <summary>
    ''' Same "0"/"1" mapping as the other enable flags; any other value gives False.
    ''' </summary>
    Public ReadOnly Property AemEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IAEM.AemEnabled
        Get
            Dim aemEnabledValue As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                aemEnabledValue = GetRTSettingValueByKey("589856")
            Else
                aemEnabledValue = GetSettingValueByKey("589856")
            End If
            Select Case aemEnabledValue
                Case "0"
                    Return False
                Case "1"
                    Return True
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Each key in the AppCommonKeys label list is read from the real-time collection.
    ''' </summary>
    Public ReadOnly Property RemoteAnalogInputLabels() As String() Implements IAEM.RemoteAnalogInputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.AEMInputLabels)
        End Get
    End Property

    ''' <summary>
    ''' Builds one entry per key in AppCommonKeys.AEMInputTypes, reading each from the real-time
    ''' collection. An empty key list gives an empty array because the upper bound is -1, and a
    ''' non-numeric value makes CInt throw.
    ''' </summary>
    Public ReadOnly Property RemoteAnalogInputTypes() As IAEM.AEMInputType() Implements IAEM.RemoteAnalogInputTypes
        Get
            'Input types for the remote analog inputs
            Dim analogInputTypes(AppCommonKeys.AEMInputTypes.Length - 1) As IAEM.AEMInputType
            For i As Integer = 0 To analogInputTypes.Length - 1
                Dim typeValue As String = GetRTSettingValueByKey(AppCommonKeys.AEMInputTypes(i))
                analogInputTypes(i) = CInt(typeValue)
            Next
            Return analogInputTypes
        End Get
    End Property

    Public ReadOnly Property RemoteRTDInputLabels() As String() Implements IAEM.RemoteRTDInputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.AEMRTDLabels)
        End Get
    End Property

    ''' <summary>
    ''' Returns the AppCommonKeys key array itself, not values read from a collection; the meter
    ''' input and thermocouple properties below do the same.
    ''' </summary>
    Public ReadOnly Property RemoteRTDMeterCalibrations() As String() Implements IAEM.RemoteRTDMeterCalibrations
        Get
            Return AppCommonKeys.AEMRTDMeterCalibrations
        End Get
    End Property

    Public ReadOnly Property RemoteRTDMeterInputs() As String() Implements IAEM.RemoteRTDMeterInputs
        Get
            Return AppCommonKeys.AEMRTDMeterInputs
        End Get
    End Property

    ''' <summary>
    ''' A fixed scale factor of 0.01 exposed through IAEM; it is not read from any setting.
    ''' </summary>
    Public ReadOnly Property RemoteRTDThermoMultiplier() As Double Implements IAEM.RemoteRTDThermoMultiplier
        Get
            Return 0.01
        End Get
    End Property
    Public ReadOnly Property RemoteThermoInputLabels() As String() Implements IAEM.RemoteThermoInputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.AEMThermoLabels)
        End Get
    End Property
    Public ReadOnly Property RemoteThermoMeterCalibrations() As String() Implements IAEM.RemoteThermoMeterCalibrations
        Get
            Return AppCommonKeys.AEMThermoMeterCalibrations
        End Get
    End Property
    Public ReadOnly Property RemoteThermoMeterInputs() As String() Implements IAEM.RemoteThermoMeterInputs
        Get
            Return AppCommonKeys.AEMThermoMeterInputs
        End Get
    End Property
    ''' <summary>
    ''' Each label is the combo text for one output parameter, fetched with GetComboProgramString
    ''' with True as its second argument; the array has exactly one entry per parameter.
    ''' </summary>
    Public ReadOnly Property RemoteAnalogOutputLabels() As String() Implements IAEM.RemoteAnalogOutputLabels
        Get
            Dim outputLabels(AppCommonKeys.AEMOutputParameters.Length - 1) As String
            For i As Integer = 0 To outputLabels.Length - 1
                Dim outputParameter = AppCommonKeys.AEMOutputParameters(i)
                outputLabels(i) = GetComboProgramString(outputParameter, True)
            Next
            Return outputLabels
        End Get
    End Property

    ''' <summary>
    ''' Same "0"/"1" mapping as AemEnabled, with its own key.
    ''' </summary>
    Public ReadOnly Property CemEnabled(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements ICEM.CemEnabled
        Get
            Dim cemEnabledValue As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                cemEnabledValue = GetRTSettingValueByKey("589854")
            Else
                cemEnabledValue = GetSettingValueByKey("589854")
            End If
            Select Case cemEnabledValue
                Case "0"
                    Return False
                Case "1"
                    Return True
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Remote input and output labels are read key by key from the real-time collection.
    ''' </summary>
    Public ReadOnly Property RemoteInputLabels() As String() Implements ICEM.RemoteInputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.RemoteInputLabels)
        End Get
    End Property

    Public ReadOnly Property RemoteOutputLabels() As String() Implements ICEM.RemoteOutputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.RemoteOutputLabels)
        End Get
    End Property

    ''' <summary>
    ''' The CC-value gate always checks the Settings collection, even when dataType asks for
    ''' real-time data. Below CC value 8 the answer is None and nothing is read; from 8 on, the
    ''' chosen collection's output data is converted with CInt and returned as the style.
    ''' </summary>
    Friend Function GetCemOutputStyle(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As ICEM.CEMOutputStyles Implements ICEM.GetCemOutputStyle
        Dim cemStyle As ICEM.CEMOutputStyles = ICEM.CEMOutputStyles.None

        If ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings).CCValue >= 8 Then
            Dim cemStyleData As String = String.Empty
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
                cemStyleData = GetRTSettingValue("communicationConfigGroup.cem1OutputsData")
            Else
                cemStyleData = GetSettingValue("communicationConfigGroup.cem1OutputsData")
            End If

            cemStyle = CInt(cemStyleData)
        End If

        Return cemStyle
    End Function

    ''' <summary>
    ''' Reads the RS-485 part stored by UpdateStyleParts.
    ''' </summary>
    Public Property RS485Mode() As IRS485App.RS485Modes Implements IRS485App.RS485Mode
        Get
            Return CInt(GetSettingValue(STYLE_NUMER_RS485_NAME))
        End Get
        Set(ByVal Value As IRS485App.RS485Modes)
        End Set
    End Property

    ''' <summary>
    ''' Configurable element and protection labels both come from the real-time collection, one
    ''' value per key in their AppCommonKeys list.
    ''' </summary>
    Public ReadOnly Property ConfigurableElementLabels() As String() Implements IConfigElement.ConfigurableElementLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.ConfigurableElementLabels)
        End Get
    End Property

    Public ReadOnly Property ConfigurableProtectionLabels() As String() Implements IConfigProtect.ConfigurableProtectionLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.ConfigProtectionLabels)
        End Get
    End Property

    ''' <summary>
    ''' Fixed counts of 16 inputs and 12 outputs, independent of style or CC value.
    ''' </summary>
    Public ReadOnly Property NumInputs() As Integer Implements IIoGenApp.NumInputs
        Get
            Return 16
        End Get
    End Property

    Public ReadOnly Property NumOutputs() As Integer Implements IIoGenApp.NumOutputs
        Get
            Return 12
        End Get
    End Property

    ''' <summary>
    ''' Input and output labels are read from the real-time collection, one per key in
    ''' AppCommonKeys.
    ''' </summary>
    Public ReadOnly Property InputLabels() As String() Implements IIoGenApp.InputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.InputLabels)
        End Get
    End Property

    Public ReadOnly Property OutputLabels() As String() Implements IIoGenApp.OutputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.OutputLabels)
        End Get
    End Property

    ''' <summary>
    ''' Reads the modem part stored by UpdateStyleParts.
    ''' </summary>
    Public Property Modem() As IModem.ModemModes Implements IModem.Modem
        Get
            Return CInt(GetSettingValue(STYLE_NUMER_MODEM_NAME))
        End Get
        Set(ByVal value As IModem.ModemModes)
        End Set
    End Property

    ''' <summary>
    ''' The setter writes straight into AppCommonKeys.ModemDialoutConditions, so any later reader of
    ''' that member sees the replaced array.
    ''' </summary>
    Public Property ModemDialOutConditionKeys() As String() Implements IModem.ModemDialOutConditionKeys
        Get
            Return AppCommonKeys.ModemDialoutConditions
        End Get
        Set(ByVal value As String())
            AppCommonKeys.ModemDialoutConditions = value
        End Set
    End Property

    ''' <summary>
    ''' The number of dial-out condition screen ids grows with the CC value: two below 4, three from
    ''' 4 to 8, and four from 9 on. Example: CC value 5 gives the first three ids. These are the
    ''' same ids that GetCustomSettingExportData handles as bit masks.
    ''' </summary>
    Public ReadOnly Property ModemDialOutConditionIds As String() Implements IModem.ModemDialOutConditionIds
        Get
            Dim ids As String()
            Dim ccValue As Integer = ActiveCCData.CCValue
            If ccValue >= 9 Then
                ids = {"ModemSettingsVi:modemDialoutConditions1", "ModemSettingsVi:modemDialoutConditions2", "ModemSettingsVi:modemDialoutConditions3", "ModemSettingsVi:modemDialoutConditions4"}
            ElseIf ccValue >= 4 Then
                ids = {"ModemSettingsVi:modemDialoutConditions1", "ModemSettingsVi:modemDialoutConditions2", "ModemSettingsVi:modemDialoutConditions3"}
            Else
                ids = {"ModemSettingsVi:modemDialoutConditions1", "ModemSettingsVi:modemDialoutConditions2"}
            End If
            Return ids
        End Get
    End Property

    ''' <summary>
    ''' Fixed key strings returned through IEthernetApp; none depends on the CC value or the style.
    ''' </summary>
    Public ReadOnly Property IPAddrKey() As String Implements IEthernetApp.IPAddrKey
        Get
            Return "2147549200"
        End Get
    End Property

    Public ReadOnly Property GatewayKey() As String Implements IEthernetApp.GatewayKey
        Get
            Return "2147549201"
        End Get
    End Property

    Public ReadOnly Property SubnetKey() As String Implements IEthernetApp.SubnetKey
        Get
            Return "2147549202"
        End Get
    End Property

    Public ReadOnly Property UseDhcpKey() As String Implements IEthernetApp.UseDhcpKey
        Get
            Return "2147549203"
        End Get
    End Property

    ''' <summary>
    ''' No DNS keys are supplied; the property returns Nothing.
    ''' </summary>
    Public ReadOnly Property GetDNSkeys() As String() Implements IEthernetApp.GetDNSkeys
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property SaveKey() As String Implements IEthernetApp.SaveKey
        Get
            Return "2147483648"
        End Get
    End Property

    Public ReadOnly Property Activate_RebootKey() As String Implements IEthernetApp.Activate_RebootKey
        Get
            Return "2147549187"
        End Get
    End Property

    ''' <summary>
    ''' Reports no function as disabled by style: the one case handled sets False, and every other
    ''' function keeps the initial False.
    ''' </summary>
    Public ReadOnly Property IsFunctionDisabledbyStyle(ByVal [function] As FunctionListEnum, Optional ByVal elementName As String = "", Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IFunctionDisabledApp.IsFunctionDisabledbyStyle
        Get
            Dim isFunctionDisabled As Boolean = False
            Select Case [function]
                Case FunctionListEnum.AppliedSettingsSummary
                    'This function should return False always.
                    isFunctionDisabled = False

            End Select

            Return isFunctionDisabled
        End Get
    End Property

    ''' <summary>
    ''' Returns an empty string for any dataType.
    ''' </summary>
    Public ReadOnly Property DeviceNameWithApplication(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As String Implements IFunctionDisabledApp.DeviceNameWithApplication
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Setting the Settings-collection style number also rewrites the stored style parts, so CT,
    ''' Modem and the other part getters stay in step. Setting the real-time style number leaves
    ''' them untouched.
    ''' </summary>
    <Obsolete("Use StyleValue() on the ProgramData object", False)>
    Public Overloads Overrides Property StyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As String
        Get
            Return MyBase.StyleNumber(dataType)
        End Get
        Set(ByVal value As String)
            ' The base value is stored first because UpdateStyleParts reads it back through the
            ' getter.
            MyBase.StyleNumber(dataType) = value

            If dataType = SettingsCollection.SettingCollectionTypeEnum.Settings Then
                UpdateStyleParts()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reports zero setting groups to the base class.
    ''' </summary>
    Public Overrides ReadOnly Property NUM_SETTING_GROUPS As Integer
        Get
            Return 0
        End Get
    End Property

    Public Overrides ReadOnly Property MaxTxPacketSize() As Integer
        Get
            Return MAX_TX_PACKET_SIZE
        End Get
    End Property

    Public Overrides ReadOnly Property DeviceIDSettingName As String
        Get
            Return "systemActionGroup.unitNameData"
        End Get
    End Property

    Public Overrides ReadOnly Property DatabaseStrings() As IDatabaseStrings
        Get
            Return _databaseStrings
        End Get
    End Property

    ''' <summary>
    ''' Hands the base implementation this device's units key together with the requested
    ''' collection.
    ''' </summary>
    Public Overrides Overloads ReadOnly Property SystemUnits(Optional ByVal settingType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As IApplication.SystemUnitModes
        Get
            Return MyBase.SystemUnits("458755", settingType)
        End Get
    End Property

    Public Overrides ReadOnly Property ProgramData As IProgramData
        Get
            Return _programData
        End Get
    End Property

    Public Overrides ReadOnly Property CustomAppRules As ICustomAppRules
        Get
            Return _rules
        End Get
    End Property

    Protected Overrides ReadOnly Property MainMDIViewController() As IMainMDIViewController
        Get
            Return _mainMDIViewController
        End Get
    End Property

    Public Overrides ReadOnly Property Security As ISecurity
        Get
            Return _security
        End Get
    End Property

    ''' <summary>
    ''' The answer depends on the Settings-collection hardware version: "O" below 3 and "I"
    ''' otherwise. Example: CC value 16 gives hardware version 2, and so "O".
    ''' </summary>
    Public Overrides ReadOnly Property ApplicationOption(styleNumber As String) As String
        Get
            If Me.HardwareVersion < 3 Then
                Return "O"
            End If
            Return "I"
        End Get
    End Property

    Public Overrides ReadOnly Property Version As VersionUtils.BaslerVersion
        Get
            Return _version
        End Get
    End Property


    ''' <summary>
    ''' With forceRead, the CC value comes from Rules.ReadCCField, which fills a string that CInt
    ''' converts, instead of from the cached active CC data. Any CC value above 1 gives True, so 1
    ''' gives False and 2 gives True.
    ''' </summary>
    Public Overrides ReadOnly Property UseLanguageInfo(Optional forceRead As Boolean = False) As Boolean
        Get
            Dim ccValue As Integer
            If forceRead Then
                Dim tempCC As String = String.Empty
                Rules.ReadCCField(tempCC)

                ' CInt throws if the field text read back is not numeric.
                ccValue = CInt(tempCC)
            Else
                ccValue = ActiveCCData.CCValue
            End If
            If ccValue > 1 Then
                Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Same choice of CC source as UseLanguageInfo, but the threshold is 25: CC value 24 gives
    ''' False and 25 gives True.
    ''' </summary>
    Public Overrides ReadOnly Property UseFontInfo(Optional forceRead As Boolean = False) As Boolean
        Get
            Dim ccValue As Integer
            If forceRead Then
                Dim tempCC As String = String.Empty
                Rules.ReadCCField(tempCC)

                ccValue = CInt(tempCC)
            Else
                ccValue = ActiveCCData.CCValue
            End If
            If ccValue >= 25 Then
                Return True
            End If
            Return False
        End Get
    End Property
#Region "Add Controls on demand"
    ''' <summary>
    ''' Every connection method gets the same 20000 ms real-time thread timeout; the remaining
    ''' Boolean and Nothing arguments are fixed.
    ''' </summary>
    Protected Overrides Function CreateConnection(ByVal connMethod As IConnection.ConnectionMethod, ByVal deviceParams As DeviceDirectory) As Boolean
        Return ServiceManager.CreateConnection(connMethod, deviceParams, False, Nothing, False, DEFAULT_METERING_RT_THREAD_TIMOUT)
    End Function
#End Region

#Region "Destroy Objects"
    ''' <summary>
    ''' After this runs, Security, Rules, CustomAppRules, Version, DatabaseStrings and
    ''' MainMDIViewController return Nothing.
    ''' </summary>
    Protected Overrides Sub DestroyObjects()
        _security = Nothing
        _rules = Nothing
        _mainMDIViewController = Nothing
        _version = Nothing
        _databaseStrings = Nothing
    End Sub
#End Region

#Region "Custom Settings Export"
    ''' <summary>
    ''' For the four modem dial-out condition controls, the setting is a bit mask. It is exported as
    ''' a comma-separated list of the matching combo texts, or "None" when no bit is set. Every
    ''' other control uses the base export.
    ''' </summary>
    Protected Overrides Function GetCustomSettingExportData(ByVal setting As SettingsCollection.SettingItem, ByVal screenObj As ScreenObjectCollection.ScreenObjectItem) As String
        Dim settingValues As String = Nothing
        'test for single control
        If screenObj.ObjectID = "ModemSettingsVi:modemDialoutConditions1" OrElse screenObj.ObjectID = "ModemSettingsVi:modemDialoutConditions2" OrElse screenObj.ObjectID = "ModemSettingsVi:modemDialoutConditions3" OrElse screenObj.ObjectID = "ModemSettingsVi:modemDialoutConditions4" Then
            Dim controlCount = screenObj.ComboProgramData.Length
            ' UInt32.Parse throws on text that is not an unsigned decimal number. The binary text
            ' is padded on the left to one digit per combo entry, so character position i pairs
            ' with ComboProgramData(i); for example, Data "5" with four entries gives "0101".
            Dim strValue As String = Convert.ToString(UInt32.Parse(setting.Data), 2).PadLeft(controlCount, "0"c)
            settingValues = String.Empty

            Dim isFirstValue As Boolean = True
            ' loop right to left, check for "1"
            For i = strValue.Length - 1 To 0 Step -1
                If strValue(i) = "1" Then
                    If isFirstValue Then
                        isFirstValue = False
                        settingValues = screenObj.ComboProgramData(i)
                    Else
                        settingValues = String.Format("{0}, {1}", settingValues, screenObj.ComboProgramData(i))
                    End If
                End If
            Next
            ' An all-zero mask sets no entry, so "None" is written instead.
            If String.IsNullOrWhiteSpace(settingValues) Then
                settingValues = "None"
            End If
        Else
            settingValues = MyBase.GetCustomSettingExportData(setting, screenObj)
        End If
        Return settingValues
    End Function
#End Region

    ''' <summary>
    ''' The same 20000 ms is returned whatever the connection method.
    ''' </summary>
    Public Overrides Function GetRTThreadTimeoutMsec(ByVal connMethod As IConnection.ConnectionMethod) As Integer
        Return DEFAULT_METERING_RT_THREAD_TIMOUT
    End Function

    ''' <summary>
    ''' Only TCP/IP gets an entry in the inherited per-method delay table, 750 ms.
    ''' </summary>
    Protected Overrides Sub InitSpecialRTThreadDelaysMs()
        ' To avoid EthernetGroup.cpp fault
        _specialRTThreadDelaysMs.Add(IConnection.ConnectionMethod.cmTcpip, 750)
    End Sub

    ''' <summary>
    ''' Fills fileFilter with two firmware labels but returns False, so the caller receives the
    ''' filter while multiple selection is not allowed.
    ''' </summary>
    Public Overrides Function AllowMultipleFirmwareFileSelection(ByRef fileFilter() As String) As Boolean
        fileFilter = {"DGC Rev. 1 Firmware", "DGC Rev. 2 Firmware"}
        Return False
    End Function

    ''' <summary>
    ''' A new DeviceLogicRules is built and initialized with this domain on every call; nothing is
    ''' cached.
    ''' </summary>
    Public Overrides Function GetDeviceLogicRules() As IDeviceLogicRules
        Dim deviceLogicRules As New DeviceLogicRules
        deviceLogicRules.Initialize(Me)
        Return deviceLogicRules
    End Function
    ''' <summary>
    ''' Relies on _attributesHelper, which is created in InitRules.
    ''' </summary>
    Public Overrides Function GetConfigurationMembership(settingName As String, attributeName As String) As String
        Return _attributesHelper.GetConfigurationMembership(settingName, attributeName)
    End Function
    ''' <summary>
    ''' Decodes one setting received from the device as raw bytes and stores it in the real-time or
    ''' the Settings collection. The address must be a known setting key whose screen object, looked
    ''' up for the active CC data, points back to the same key; otherwise the value is dropped.
    ''' Problems are logged only for non-real-time saves, so real-time failures pass without a log
    ''' entry.
    ''' </summary>
    Protected Overrides Sub SaveSetting(ByVal address As String, ByVal value As Byte(), ByVal isRealTimeSetting As Boolean)
        Try
            Dim key As String
            'Check to see if the address is a standard one outside of the data and program file
            ' these do not have an object id as they are not displayed on a screen.
            key = address

            ' An unknown address ends the save; the message is skipped for real-time data.
            If (Not Dac.SettingKeys.ContainsKey(key)) Then
                ' Raise an event notifying users that we are ignoring the received setting.
                Dim msg As String = String.Format("Error Saving Setting, Invalid Key:  {0}", key)
                If Not isRealTimeSetting Then
                    log.Info(msg)
                End If
                Return
            End If

            Dim objectId As String = Dac.SettingKeys(key).ObjectId
            Dim screenObj As ScreenObjectCollection.ScreenObjectItem = Dac.ScreenObjects(objectId, ActiveCCData)

            ' The screen object must exist for the active CC data and carry the same setting key,
            ' or the value is ignored.
            If screenObj Is Nothing OrElse screenObj.SettingKey <> address Then
                ' Raise an event notifying users that we are ignoring the received setting.
                Dim msg As String = String.Format("Error Saving Setting, Invalid Object ID: {0}", objectId)
                If Not isRealTimeSetting Then
                    log.Info(msg)
                End If
                Return
            End If

            Dim keyName As String = screenObj.SettingName
            Dim dataType As DeviceDataType = screenObj.SettingDataType

            ' The bytes are turned into hex and then into the setting's text form according to the
            ' screen object's data type.
            Dim keyValue As String = BinaryUtils.ConvertHexToAscii(BinaryUtils.ByteArrayToHex(value, False), dataType, True)

            If isRealTimeSetting Then
                Dim deviceIDChanged As Boolean = False
                ' The change test runs before saving, because afterwards the stored data would
                ' already equal keyValue and the caption would never be refreshed.
                If keyName = DeviceIDSettingName AndAlso Dac.RTSettings(keyName).Data <> keyValue Then
                    deviceIDChanged = True
                End If

                ' PreSaveRTSettingCheck can replace the value, and its result is what gets stored.
                keyValue = PreSaveRTSettingCheck(keyName, keyValue)
                SaveRTSetting(keyName, keyValue)

                If deviceIDChanged Then
                    SetMainFormCaption()
                End If
            Else
                ' Calls the three-argument SaveSetting overload for the Settings collection, not
                ' this byte-array override.
                SaveSetting(keyName, keyValue, SettingsCollection.SettingCollectionTypeEnum.Settings)
            End If

        Catch ex As Exception
            ' Real-time exceptions are swallowed without logging. Others log the address, the hex
            ' payload and the message, then the full exception.
            If (Not isRealTimeSetting) Then
                log.ErrorFormat("Key: {0}, Value: {1}; {2}", address, BinaryUtils.ByteArrayToHex(value, False), ex.Message)
                log.Error(ex)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Once the base open has loaded data, the style parts are rebuilt from the Settings style
    ''' number so the part getters match the opened file.
    ''' </summary>
    Protected Overrides Sub FileOpenCommand()
        MyBase.FileOpenCommand()
        FixStyleParts()
    End Sub

    ''' <summary>
    ''' Main likewise rebuilds the style parts after base startup, whether or not a data file was
    ''' passed in.
    ''' </summary>
    Public Overloads Overrides Sub Main(ByVal owner As Form, Optional ByVal dataFileToUse As DataFile = Nothing)
        MyBase.Main(owner, dataFileToUse)
        FixStyleParts()
    End Sub
    ''' <summary>
    ''' Opens a report view for "STF" as a tabbed document in the metering dock panel. The
    ''' controller is added to MeterControllers so it is tracked with the other meter views, and the
    ''' caption, tab text and tooltip all read "System Table".
    ''' </summary>
    Private Sub ShowSystemTable(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim caption As String = "System Table"
        Dim controller As BaseMeterController = New ReportController
        controller.Initialize(Me, "STF", caption, "ReportView", "ReportController")
        Dim view = CType(controller.View, BaseView)
        view.ToolTipText = caption
        view.Tag = String.Empty

        MeterControllers.Add(controller)
        view.Show(_mainMDIViewController.View.uiMeteringDockPanel, WeifenLuo.WinFormsUI.Docking.DockState.Document)
        view.Text = caption
        view.TabText = caption
    End Sub
    ''' <summary>
    ''' Takes the single character at the part's index, lets Enum.Parse read it as a member name or
    ''' number of toType, and returns the resulting integer as text. Example: a character naming a
    ''' member whose value is 1 gives "1". A string too short for the index, or a character that is
    ''' neither a name nor a number, throws.
    ''' </summary>
    Public Function GetEnumValue(styleString As String, stylePart As IDGC2020.StyleNumberPart, toType As Type) As String
        Dim entry As String = styleString.Substring(CInt(stylePart), 1)

        Return CInt([Enum].Parse(toType, entry)).ToString

    End Function
    ''' <summary>
    ''' Defaults to the real-time collection, unlike most getters here, whose default is Settings;
    ''' CInt throws if the value is not numeric.
    ''' </summary>
    Private Function GetInputMode(key As String, Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) As IDGC2020.InputModes
        Dim inputMode As String = String.Empty
        If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings) Then
            inputMode = GetRTSettingValueByKey(key)
        Else
            inputMode = GetSettingValueByKey(key)
        End If
        Return CInt(inputMode)
    End Function
    ''' <summary>
    ''' Called after file open and Main to re-run UpdateStyleParts.
    ''' </summary>
    Private Sub FixStyleParts()
        UpdateStyleParts()
    End Sub

End Class
