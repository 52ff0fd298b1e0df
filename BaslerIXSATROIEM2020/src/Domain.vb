Imports Basler.IXSATRO
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainLibrary.EventsController
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.DeviceLibrary
Imports Basler.Utilities.VersionUtils
Imports WeifenLuo.WinFormsUI

''' <summary>
''' This is the base class for the end device (the actual physical hardware).
''' </summary>
Public Class Domain
    Inherits BaseDomain
    Implements IIEM2020
    Implements Screenlibrary.IAEM
    Implements Screenlibrary.ICEM
    Implements MainLibrary.IEthernetApp
    Implements MainLibrary.IFunctionDisabledApp
    Implements ScreenLibrary.IIoGenApp
    Implements ScreenLibrary.IConfigElement
    Implements ScreenLibrary.IConfigProtect
    Implements ScreenLibrary.IModem
    Implements ScreenLibrary.IRS485App

#Region " Member Variables "
    ''' <summary>
    ''' The settings name for the analog inputs setting. This value can't be defined in the settings file data like probably should because that
    ''' value gets pulled from settings when the device is still null.
    ''' </summary>
    Public Const STYLE_ANALOG_INPUTS_NAME As String = "StyleNumber.AnalogInputs"

    ''' <summary>
    ''' The settings name for the analog relay outputs setting.
    ''' </summary>
    Public Const STYLE_RELAY_OUTPUTS_NAME As String = "StyleNumber.RelayOutputs"

    ''' <summary>
    ''' Hard-coded for IEM_CEM_kwMT_MT_161125.stg
    ''' </summary>
    ''' <remarks></remarks>
    Public Const STYLE_NUMER_RS485_NAME As String = "StyleNumber.RS485"

    ''' <summary>
    ''' Hard-coded for IEM_CEM_kwMT_MT_161125.stg
    ''' </summary>
    ''' <remarks></remarks>
    Public Const STYLE_NUMER_BATTERY_NAME As String = "StyleNumber.BatteryBackup"
    Public Const STYLE_NUMER_MODEM_NAME As String = "StyleNumber.Modem"

    ''' <summary>
    ''' Maximum packet size.
    ''' </summary>
    Public Const MAX_TX_PACKET_SIZE As Integer = 350

    'Metering real time thread timout. Increased to 7.5 seconds because GPS locking could take up to 7 seconds
    Private Const DEFAULT_METERING_RT_THREAD_TIMOUT As Integer = 7500

    ''' <summary>
    ''' MainMDIViewController, initialized at instantiation.
    ''' </summary>
    ''' <remarks></remarks>
    Private _mainMDIViewController As MainLibrary.IMainMDIViewController = _
        New MainMDIViewController()

    ''' <summary>
    ''' Application version number
    ''' </summary>
    ''' <remarks></remarks>
    Private _version As BaslerVersion

    ''' <summary>
    ''' Custom application rule set (instantiated on start up).
    ''' </summary>
    ''' <remarks></remarks>
    Private _rules As New AppRules

    ''' <summary>
    ''' Custom application security.
    ''' </summary>
    Private _security As AppSecurity

    ''' <summary>
    ''' provides program-wide access to direct information.
    ''' </summary>
    Private _programData As New ProgramData

    ''' <summary>
    ''' Provides access to database strings
    ''' </summary>
    Private _databaseStrings As New DatabaseStrings

    'contains logic to get/set configuration membership source for each setting
    Private _attributesHelper As ElementAttributesHelper

#End Region

#Region " Initialization Methods "
    ''' <summary>
    ''' initialize device security.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitSecurity()
        _security = New AppSecurity(Me)
    End Sub

    ''' <summary>
    ''' initialize version infomation.  This will need to be changed in each device
    ''' to reflect the current version of the Application DLL.
    ''' </summary>
    Protected Overrides Sub InitVersionInfo()
        Dim entryAssembly As System.Reflection.AssemblyName = _
            System.Reflection.Assembly.GetExecutingAssembly().GetName()

        Dim assemblyVersion As Version = entryAssembly.Version()

        ' GetExecutingAssembly returns the assembly that contains this class, so the reported
        ' version is this module's, not the host executable's.
        Dim IxsatroVersion As New BaslerVersion(assemblyVersion, 4)

        _version = IxsatroVersion

        ' Clearing these locals does not affect _version, because the field still holds its
        ' own reference to the version object.
        entryAssembly = Nothing
        IxsatroVersion = Nothing
    End Sub

    Protected Overrides Sub InitAppSpecificTests()
        ' This registers a "Show System Table" entry, with a localised caption from string
        ' 2304, that runs ShowSystemTable when clicked.
        MyBase.AddAppSpecificTest(New AppSpecificTest(MLString.ml_string(2304, "Show System Table"),
                                                      AddressOf ShowSystemTable, False, False))
    End Sub

    ''' <summary>
    ''' initialize purpose-made rules for the device, these rules define allowing or
    ''' disallowing activites based on certain conditions.
    ''' </summary>
    ''' <remarks>Custom rules go here.</remarks>
    Protected Overrides Sub InitRules()
        ' _rules is initialised before the attributes helper is created.
        ' GetConfigurationMembership uses _attributesHelper, which stays Nothing until this
        ' method has run.
        _rules.Initialize(Me)
        _attributesHelper = New ElementAttributesHelper(Me)
    End Sub
#End Region

#Region " Setting Related Properties "

    Public Property AnalogInputs() As IIEM2020.AnalogInputsModes Implements IIEM2020.AnalogInputs
        Get
            ' The stored value is converted implicitly to the enum. The setter stores the
            ' enum's numeric value, so mode 2 is saved as "2", and reading it back relies on
            ' that numeric form.
            Return GetSettingValue(STYLE_ANALOG_INPUTS_NAME)
        End Get
        Set(ByVal value As IIEM2020.AnalogInputsModes)
            SaveSetting(STYLE_ANALOG_INPUTS_NAME, CType(value, Integer).ToString)
        End Set
    End Property

    Public Property RelayOutputs() As IIEM2020.RelayOutputsModes Implements IIEM2020.RelayOutputs
        Get
            Return GetSettingValue(STYLE_RELAY_OUTPUTS_NAME)
        End Get
        Set(ByVal value As IIEM2020.RelayOutputsModes)
            SaveSetting(STYLE_RELAY_OUTPUTS_NAME, CType(value, Integer).ToString)
        End Set
    End Property

    Public ReadOnly Property BatteryVoltage() As IIEM2020.BatteryVoltages Implements IIEM2020.BatteryVoltage
        Get
            ' The battery voltage is read from the saved settings. The input modes below come
            ' from real-time data through GetInputMode.
            Return GetSettingValueByKey("458755")
        End Get
    End Property

    ''' <summary>
    ''' Accessor for the 'Battery' input
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BattleInput() As IIEM2020.InputModes Implements IIEM2020.BattleInput
        Get
            Return GetInputMode("393305")
        End Get
    End Property

    ''' <summary>
    ''' Accessor for the 'BatteryChargerFail' input
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BatteryChargerFailInput() As IIEM2020.InputModes Implements IIEM2020.BatteryChargerFailInput
        Get
            Return GetInputMode("393320")
        End Get
    End Property

    ''' <summary>
    ''' Accessor for the 'LowCoolantLevel' input
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LowCoolantLevelInput() As IIEM2020.InputModes Implements IIEM2020.LowCoolantLevelInput
        Get
            Return GetInputMode("393317")
        End Get
    End Property

    ''' <summary>
    ''' Accessor for the 'FuelLeakDetect' input
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property FuelLeakDetectInput() As IIEM2020.InputModes Implements IIEM2020.FuelLeakDetectInput
        Get
            Return GetInputMode("393323")
        End Get
    End Property

    Public ReadOnly Property EcuSupport(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As Boolean Implements IIEM2020.EcuSupport, IIEM2020.ECU_SUPPORT
        Get
            Dim value As String = String.Empty

            ' Omitting dataType passes the enum's zero value. The real-time collection is read
            ' only when dataType equals Real_Time, and every other value reads the saved
            ' settings.
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.Real_Time) Then
                value = GetRTSettingValueByKey("589841")
            Else
                value = GetSettingValueByKey("589841")
            End If

            ' Only the exact string "1" means supported. An empty, "0" or unexpected value
            ' gives False.
            Return value = "1"
        End Get
    End Property

    Public ReadOnly Property DtcSupport(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As Boolean Implements IIEM2020.DtcSupport
        Get
            Dim value As String = String.Empty

            If (dataType = SettingsCollection.SettingCollectionTypeEnum.Real_Time) Then
                value = GetRTSettingValueByKey("589842")
            Else
                value = GetSettingValueByKey("589842")
            End If

            Return value = "1"
        End Get
    End Property

    Public ReadOnly Property EcuComsFailPreAlm() As Boolean Implements IIEM2020.EcuComsFailPreAlm
        Get
            ' Unlike EcuSupport, this flag is always taken from the real-time collection.
            Dim value As String = GetRTSettingValueByKey("720932")
            Return value = "1"
        End Get
    End Property
    Public Property BatteryOvervoltageThreshold() As Double Implements IIEM2020.BatteryOvervoltageThreshold
        Get
            ' CDbl parses with the current culture, and the setter below writes with
            ' Double.ToString in the current culture, so a value round-trips only within the
            ' same culture. An empty stored value makes CDbl throw.
            Return CDbl(GetSettingValueByKey("720941"))
        End Get
        Set(ByVal value As Double)
            SaveSettingByKey("720941", value.ToString())
        End Set
    End Property
    Public Property WeakBatteryThreshold() As Double Implements IIEM2020.WeakBatteryThreshold
        Get
            Return CDbl(GetSettingValueByKey("720926"))
        End Get
        Set(ByVal value As Double)
            SaveSettingByKey("720926", value.ToString())
        End Set
    End Property
    Public Property LowBatteryThreshold() As Double Implements IIEM2020.LowBatteryThreshold
        Get
            Return CDbl(GetSettingValueByKey("720923"))
        End Get
        Set(ByVal value As Double)
            SaveSettingByKey("720923", value.ToString())
        End Set
    End Property

    Public ReadOnly Property NotApplicableString() As String Implements IIEM2020.NotApplicableString
        Get
            Return MLString.ml_string(2062, "NA")
        End Get
    End Property
#End Region

#Region " Real-time data "
    Public ReadOnly Property LoadSharingEnabled(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As Boolean Implements IIEM2020.LoadSharingEnabled
        Get
            Dim loadshare As Boolean
            Dim value As String = String.Empty

            If (dataType = SettingsCollection.SettingCollectionTypeEnum.Real_Time) Then
                value = GetRTSettingValueByKey("589849")
            Else
                value = GetSettingValueByKey("589849")
            End If

            ' Only "1" enables load sharing. The Case Else makes empty or unexpected values
            ' read as disabled rather than throwing.
            Select Case value
                Case "0" : loadshare = False
                Case "1" : loadshare = True
                Case Else : loadshare = False
            End Select
            Return loadshare
        End Get
    End Property

#End Region

#Region "Rules "

    Public Property Rules As AppRules
        Get
            Return _rules
        End Get
        Set(ByVal value As AppRules)
            ' Replacing the rules object also changes what CustomAppRules and
            ' IsRMEnabledAndActive use, because both read _rules.
            _rules = value
        End Set
    End Property

    Friend Function IsRMEnabledAndActive(rm As AppRules.RemoteModules) As Boolean Implements IIEM2020.IsRMEnabledAndActive
        ' This delegates to whatever object _rules holds at the time of the call, and fails if
        ' DestroyObjects has cleared it.
        Return _rules.IsRMEnabledAndActive(rm)
    End Function

#End Region

#Region "IIEM2020 Members"

#Region "Setting Related"

    ''' <summary>
    ''' Get the real-time metric pressure units.
    ''' </summary>
    ''' <value>Real-time metric pressure units.</value>
    ''' <remarks>If we are using a CC-2 the units are determined by a setting.
    '''  Otherwise, the real-time system units or kPa is used.</remarks>
    Public ReadOnly Property PressureUnits() As IIEM2020.MetricPressureUnits Implements IIEM2020.PressureUnits
        Get
            ' Imperial system units always win and give PSI, whatever the hardware. Only CC-2
            ' and later read setting 458815: 0 gives Bar, and 1 or any other value falls back
            ' to kPa. CC-1 has no such setting and uses kPa for metric.
            If (ActiveCCData.CCValue >= 2) Then                       ' CC-2 or CC-3
                If (Me.SystemUnits = MainLibrary.IApplication.SystemUnitModes.Imperial) Then
                    Return IIEM2020.MetricPressureUnits.PSI
                End If
                Dim appName As String = GetSettingName("458815")
                Dim pressUnit As Integer = GetSettingValue(appName)
                Select Case pressUnit
                    Case 0
                        Return IIEM2020.MetricPressureUnits.Bar
                    Case 1
                        Return IIEM2020.MetricPressureUnits.kPa
                    Case Else
                        Return IIEM2020.MetricPressureUnits.kPa
                End Select
            Else                                                    ' CC-1 (no metric pressure selection option)
                If (Me.SystemUnits = MainLibrary.IApplication.SystemUnitModes.Imperial) Then
                    Return IIEM2020.MetricPressureUnits.PSI
                End If
                Return IIEM2020.MetricPressureUnits.kPa
            End If

        End Get
    End Property
    Public ReadOnly Property LsmInput() As IIEM2020.LsmInputType Implements IIEM2020.LsmInput
        Get
            ' The real-time string is converted implicitly to LsmInputType.
            Return GetRTSettingValueByKey("8716288")
        End Get
    End Property

    '-----------------------------------------------------------------------------
    ' Function: FuelLevelFunction
    ' Description: Get the fuel level function
    '-----------------------------------------------------------------------------
    Public Function FuelLevelFunction() As IIEM2020.FuelLevelFunctions Implements IIEM2020.FuelLevelFunction
        ' The key is resolved to a setting name first, and the value is then read by that name
        ' from the saved settings.
        Dim settingName As String = GetSettingName("458778")
        Return GetSettingValue(settingName)
    End Function

    Public ReadOnly Property MeterRelayOutputs As IIEM2020.RelayOutputsModes Implements IIEM2020.MeterRelayOutputs
        Get
            ' This takes the element at index 11 of the real-time style number and resolves it
            ' by name or number through Enum.Parse. A character that matches no
            ' RelayOutputsModes member makes Enum.Parse throw.
            Dim value As String = CStr(StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Real_Time)(11))
            Return CInt([Enum].Parse(GetType(IIEM2020.RelayOutputsModes), value))
        End Get
    End Property

    Public ReadOnly Property LocalAnalogInputLabels As String() Implements IIEM2020.LocalAnalogInputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.LocalAnalogInputLabels)
        End Get
    End Property
#End Region  'Setting Related

#Region "AEM Members "

    Public ReadOnly Property AemEnabled(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As Boolean Implements ScreenLibrary.IAEM.AemEnabled
        Get
            Dim isEnabled As Boolean
            Dim value As String = String.Empty

            If (dataType = SettingsCollection.SettingCollectionTypeEnum.Real_Time) Then
                value = GetRTSettingValueByKey("589856")
            Else
                value = GetSettingValueByKey("589856")
            End If

            ' Values other than "1", including an empty string from a missing setting, count
            ' as disabled.
            Select Case value
                Case "0" : isEnabled = False
                Case "1" : isEnabled = True
                Case Else : isEnabled = False
            End Select
            Return isEnabled
        End Get
    End Property

    Public ReadOnly Property RemoteAnalogInputLabels As String() Implements ScreenLibrary.IAEM.RemoteAnalogInputLabels

        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.AEMInputLabels)
        End Get
    End Property

    Public ReadOnly Property RemoteAnalogInputTypes As IAEM.AEMInputType() Implements IAEM.RemoteAnalogInputTypes
        Get
            ' The array has one slot per key in AppCommonKeys.AEMInputTypes. Each real-time
            ' value must be an integer string, or CInt throws.
            Dim results(AppCommonKeys.AEMInputTypes.Length - 1) As IAEM.AEMInputType

            For index As Integer = 0 To results.Length - 1
                Dim value As String
                value = GetRTSettingValueByKey(AppCommonKeys.AEMInputTypes(index))
                results(index) = CInt(value)
            Next

            Return results
        End Get
    End Property

    Public ReadOnly Property RemoteRTDInputLabels As String() Implements ScreenLibrary.IAEM.RemoteRTDInputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.AEMRTDLabels)
        End Get
    End Property

    Public ReadOnly Property RemoteRTDMeterCalibrations As String() Implements ScreenLibrary.IAEM.RemoteRTDMeterCalibrations
        Get
            Return AppCommonKeys.AEMRTDMeterCalibrations
        End Get
    End Property

    Public ReadOnly Property RemoteRTDMeterInputs As String() Implements ScreenLibrary.IAEM.RemoteRTDMeterInputs
        Get
            Return AppCommonKeys.AEMRTDMeterInputs
        End Get
    End Property

    Public ReadOnly Property RemoteRTDThermoMultiplier As Double Implements IAEM.RemoteRTDThermoMultiplier
        Get
            ' Raw RTD and thermocouple readings are multiplied by this factor, so a raw value
            ' of 2534 becomes 25.34.
            Return 0.01
        End Get
    End Property

    Public ReadOnly Property RemoteThermoInputLabels As String() Implements ScreenLibrary.IAEM.RemoteThermoInputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.AEMThermoLabels)
        End Get
    End Property

    Public ReadOnly Property RemoteThermoMeterCalibrations As String() Implements ScreenLibrary.IAEM.RemoteThermoMeterCalibrations
        Get
            Return AppCommonKeys.AEMThermoMeterCalibrations
        End Get
    End Property

    Public ReadOnly Property RemoteThermoMeterInputs As String() Implements ScreenLibrary.IAEM.RemoteThermoMeterInputs
        Get
            Return AppCommonKeys.AEMThermoMeterInputs
        End Get
    End Property

    Public ReadOnly Property RemoteAnalogOutputLabels As String() Implements ScreenLibrary.IAEM.RemoteAnalogOutputLabels
        Get
            ' One label is produced per AEM output parameter key, in the same order as the key
            ' array.
            Dim results(AppCommonKeys.AEMOutputParameters.Length - 1) As String

            For index As Integer = 0 To results.Length - 1
                Dim value As String = AppCommonKeys.AEMOutputParameters(index)
                results(index) = GetComboProgramString(value, True)
            Next

            Return results
        End Get
    End Property

#End Region 'Aem Members

#Region "Cem Members"

    Public ReadOnly Property CemEnabled(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As Boolean Implements ScreenLibrary.ICEM.CemEnabled
        Get
            Dim isEnabled As Boolean
            Dim value As String = String.Empty

            If (dataType = SettingsCollection.SettingCollectionTypeEnum.Real_Time) Then
                value = GetRTSettingValueByKey("589854")
            Else
                value = GetSettingValueByKey("589854")
            End If

            ' As with the AEM flag, anything but "1" is treated as disabled.
            Select Case value
                Case "0"
                    isEnabled = False
                Case "1"
                    isEnabled = True
                Case Else
                    isEnabled = False
            End Select

            Return isEnabled
        End Get
    End Property

    Public ReadOnly Property RemoteInputLabels As String() Implements ScreenLibrary.ICEM.RemoteInputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.RemoteInputLabels)
        End Get
    End Property

    Public ReadOnly Property RemoteOutputLabels As String() Implements ScreenLibrary.ICEM.RemoteOutputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.RemoteOutputLabels)
        End Get
    End Property

    Friend Function GetCemOutputStyle(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As ICEM.CEMOutputStyles
        Dim value As String = String.Empty

        If (dataType = SettingsCollection.SettingCollectionTypeEnum.Real_Time) Then
            ' The CEM output style is looked up by setting name rather than by key. The string
            ' returned is converted implicitly to CEMOutputStyles.
            value = GetRTSettingValue("communicationConfigGroup.cem1OutputsData")
        Else
            value = GetSettingValue("communicationConfigGroup.cem1OutputsData")
        End If

        Return value
    End Function

    ''' <summary>
    ''' The interface member is routed through this private wrapper. GetCemOutputStyle can then
    ''' keep its Optional parameter and Friend access.
    ''' </summary>
    Private Function GetCemOutputStyleICEM(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Configuration) As ICEM.CEMOutputStyles Implements ICEM.GetCemOutputStyle
        Return GetCemOutputStyle(dataType)
    End Function


#End Region 'CEM members
#End Region
#Region "IRS485App Members"
    Public Property RS485Mode As IRS485App.RS485Modes Implements IRS485App.RS485Mode
        Get
            Return GetSettingValue(STYLE_NUMER_RS485_NAME)
        End Get
        Set(ByVal value As IRS485App.RS485Modes)
            SaveSetting(STYLE_NUMER_RS485_NAME, CType(value, Integer).ToString)
        End Set
    End Property
#End Region

#Region "IConfigProtect Members"
    Public ReadOnly Property ConfigurableProtectionLabels() As String() Implements ScreenLibrary.IConfigProtect.ConfigurableProtectionLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.ConfigProtectionLabels)
        End Get
    End Property
#End Region

#Region "IConfigInputOutputElement Members"
    Public ReadOnly Property NumInputs() As Integer Implements ScreenLibrary.IConfigInputOutputElement.NumInputs
        Get
            ' These input and output counts are fixed. They are not derived from the label
            ' arrays read from settings below.
            Return 16
        End Get
    End Property

    Public ReadOnly Property NumOutputs() As Integer Implements ScreenLibrary.IConfigInputOutputElement.NumOutputs
        Get
            Return 12
        End Get
    End Property
    Public ReadOnly Property InputLabels() As String() Implements ScreenLibrary.IConfigInputOutputElement.InputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.InputLabels)
        End Get
    End Property

    Public ReadOnly Property OutputLabels() As String() Implements ScreenLibrary.IConfigInputOutputElement.OutputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.OutputLabels)
        End Get
    End Property
#End Region

#Region "IModem Members"
    Public Property Modem As IModem.ModemModes Implements IModem.Modem
        Get
            ' The stored string is converted to Integer first and then to ModemModes. A
            ' non-numeric value throws here.
            Return CType(GetSettingValue(STYLE_NUMER_MODEM_NAME), Integer)
        End Get
        Set(ByVal value As IModem.ModemModes)
            SaveSetting(STYLE_NUMER_MODEM_NAME, CType(value, Integer).ToString)
        End Set
    End Property

    Public Property ModemDialOutConditionKeys() As String() Implements IModem.ModemDialOutConditionKeys
        Get
            Return AppCommonKeys.ModemDialoutConditions
        End Get
        Set(ByVal value As String())
            ' AppCommonKeys is reached through the type, so this replaces the shared key array
            ' for every reader in the process, not just this domain instance.
            AppCommonKeys.ModemDialoutConditions = value
        End Set
    End Property

    Public ReadOnly Property ModemDialOutConditionIds() As String() Implements IModem.ModemDialOutConditionIds
        Get
            'The extra digital and analog show up in the first tab of the module settings screen for CC-2 hw
            If ActiveCCData.CCValue >= 2 Then
                Return New String() {"ModemSettingsVi:modemDialoutConditions1",
                                 "ModemSettingsVi:modemDialoutConditions2",
                                 "ModemSettingsVi:modemDialoutConditions3",
                                 "ModemSettingsVi:modemDialoutConditions4"}
            Else
                'CC-1
                Return New String() {"ModemSettingsVi:modemDialoutConditions1",
                                 "ModemSettingsVi:modemDialoutConditions2",
                                 "ModemSettingsVi:modemDialoutConditions3"}
            End If

        End Get
    End Property

#Region "IModemApp Tcp/IP propertries: these values are supported by the Moxa module."

    ''' <summary>
    ''' Get the IP address setting key.
    ''' </summary>
    Public ReadOnly Property IPAddrKey As String Implements MainLibrary.IEthernetApp.IPAddrKey
        Get
            Return "2147549200"
        End Get
    End Property

    ''' <summary>
    ''' Get the DNS gateway setting key.
    ''' </summary>
    Public ReadOnly Property GatewayKey As String Implements MainLibrary.IEthernetApp.GatewayKey
        Get
            Return "2147549201"
        End Get
    End Property

    ''' <summary>
    ''' Get the subnet mask setting key.
    ''' </summary>
    Public ReadOnly Property SubnetKey As String Implements MainLibrary.IEthernetApp.SubnetKey
        Get
            Return "2147549202"
        End Get
    End Property

    ''' <summary>
    ''' Get the use DHCP setting key.
    ''' </summary>
    Public ReadOnly Property UseDhcpKey As String Implements MainLibrary.IEthernetApp.UseDhcpKey
        Get
            Return "2147549203"
        End Get
    End Property

    ''' <summary>
    ''' Get the array of DNS gateway setting keys.
    ''' </summary>
    Public ReadOnly Property GetDNSkeys As String() Implements MainLibrary.IEthernetApp.GetDNSkeys
        Get
            ' Callers receive Nothing here, not an empty array.
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Get the SN of the 'Save' setting.
    ''' </summary>
    ''' <returns>SN of the 'Save' setting as a String</returns>
    ''' <remarks>This setting will be in the EN settings file.</remarks>
    Public ReadOnly Property SaveKey As String Implements MainLibrary.IEthernetApp.SaveKey
        Get
            Return "2147483648"
        End Get
    End Property

    ''' <summary>
    ''' Get the 'Activate/Reboot' setting value
    ''' </summary>
    Public ReadOnly Property Activate_RebootKey As String Implements MainLibrary.IEthernetApp.Activate_RebootKey
        Get
            Return "2147549187"
        End Get
    End Property

#End Region 'IModemApp interface members


#End Region

#Region " ReadOnly functions / properties "

    ''' <summary>
    ''' Indicates of this function is disabled based on the app's style
    ''' </summary>
    ''' <param name="function">a Function enumeration</param>
    ''' <param name="elementName">a bstrElementName, only used by Regulation and AVR functions</param>
    ''' <returns>True if the function is disabled, False otherwise</returns>
    Public ReadOnly Property IsFunctionDisabledbyStyle(ByVal [function] As MainLibrary.FunctionListEnum,
                                                       Optional ByVal elementName As String = "",
                       Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As Boolean _
        Implements MainLibrary.IFunctionDisabledApp.IsFunctionDisabledbyStyle
        Get
            ' Every function, BatteryBackup included, reports not disabled. elementName and
            ' dataType do not change the result.
            Dim returnValue As Boolean = False

            Select Case [function]

                Case MainLibrary.FunctionListEnum.BatteryBackup
                    returnValue = False
            End Select

            Return returnValue
        End Get
    End Property


    ''' <summary>
    ''' Get the device name appended with any application ID information that does not already exist in the device name itself.
    ''' </summary>
    Public ReadOnly Property DeviceNameWithApplication(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As String Implements MainLibrary.IFunctionDisabledApp.DeviceNameWithApplication
        Get
            'This is defined to do nothing
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Get the configurable element labels from the current item list.
    ''' </summary>
    Public ReadOnly Property ConfigurableElementLabels As String() Implements ScreenLibrary.IConfigElement.ConfigurableElementLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.ConfigurableElementLabels)
        End Get
    End Property

#End Region

#Region " Overridden Properties "

    ''' <summary>
    ''' SettingGroups have been removed from Ixsatro.
    ''' </summary>
    Public Overrides ReadOnly Property NUM_SETTING_GROUPS() As Integer
        Get
            ' This domain reports no setting groups at all.
            Return 0
        End Get
    End Property

#Region "Various common constants"

    Public Overrides ReadOnly Property MaxTxPacketSize() As Integer
        Get
            ' This caps the transmit packet size at 350.
            Return MAX_TX_PACKET_SIZE
        End Get
    End Property

    Public Overrides ReadOnly Property DeviceIDSettingName() As String
        Get
            Return "systemActionGroup.unitNameData"
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Providing access to database strings
    ''' </summary>
    Public Overrides ReadOnly Property DatabaseStrings As IDatabaseStrings
        Get
            Return _databaseStrings
        End Get
    End Property

    ''' <summary>
    ''' This setting name has conflicting settings that have to be framed with a different ID so that there is no
    ''' conflict and Framer doesn't produce an unusable FRM.
    ''' </summary>
    Public Overrides ReadOnly Property SystemUnits(Optional settingType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As MainLibrary.IApplication.SystemUnitModes Implements MainLibrary.IApplication.SystemUnits
        Get
            ' The base implementation is handed key 458754 to look up the unit mode, instead
            ' of a setting name.
            Dim tempSetting As String = "458754"
            Return MyBase.SystemUnits(tempSetting, settingType)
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

    Protected Overrides ReadOnly Property MainMDIViewController() As IMainMDIViewController
        Get
            Return _mainMDIViewController
        End Get
    End Property

    Public Overrides ReadOnly Property Security() As ISecurity
        Get
            Return _security
        End Get
    End Property

    ''' <summary>
    ''' Overridden by the app
    ''' </summary>
    Public Overrides ReadOnly Property Version() As BaslerVersion
        Get
            Return _version
        End Get
    End Property

    Public Overrides ReadOnly Property UseLanguageInfo(Optional ByVal forceRead As Boolean = False) As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Shows if the module should read the font information from the database.
    ''' </summary>
    ''' <returns>Whether to use the dll-defined font</returns>
    Public Overrides ReadOnly Property UseFontInfo(Optional ByVal forceRead As Boolean = False) As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Every connection method gets the same 7500 ms real-time thread timeout. This is the
    ''' value that GetRTThreadTimeoutMsec reports.
    ''' </summary>
    Protected Overrides Function CreateConnection(connMethod As IConnection.ConnectionMethod,
                                                  deviceParams As DeviceDirectory) As Boolean

        'In metering disconnect, a value of 1000L if given for RT Thread timeout in the parameters.
        'It is best to get the value from the ApplicationDomain for any connection method.
        Return ServiceManager.CreateConnection(connMethod, deviceParams, False, Nothing, False,
                                DEFAULT_METERING_RT_THREAD_TIMOUT)
    End Function

    ''' <summary>
    ''' Destroy classwide variables that may cause memory-leaks (windows, other classes)
    ''' </summary>
    Protected Overrides Sub DestroyObjects()
        ' After this runs, Security, CustomAppRules, Rules, Version and DatabaseStrings return
        ' Nothing. ShowSystemTable can no longer reach the main view controller.
        _security = Nothing
        _rules = Nothing
        _mainMDIViewController = Nothing
        _version = Nothing
        _databaseStrings = Nothing
    End Sub

    ''' <summary>
    ''' Get the custom setting export data for the specified setting and screen object. Used to override display values of specific
    ''' settings in the exports.
    ''' </summary>
    ''' <param name="setting">The setting to get the display value for.</param>
    ''' <param name="screenObj">The setting's screen object.</param>
    ''' <returns>The custom setting export data.</returns>
    ''' <remarks>Override for specific settings that require special handling.</remarks>
    Protected Overrides Function GetCustomSettingExportData(setting As SettingsCollection.SettingItem,
                                                            screenObj As ScreenObjectCollection.ScreenObjectItem) _
        As String

        Select Case screenObj.ObjectID
            ' These four object IDs must stay in step with the list returned by
            ' ModemDialOutConditionIds. Any ID added there and not here falls through to the
            ' base export and shows the raw number.
            Case "ModemSettingsVi:modemDialoutConditions1",
                 "ModemSettingsVi:modemDialoutConditions2",
                 "ModemSettingsVi:modemDialoutConditions3",
                 "ModemSettingsVi:modemDialoutConditions4"
                ' The stored value is written out in base 2 and left-padded with zeros to the
                ' number of option labels, so character i of the string pairs with
                ' ComboProgramData(i). The rightmost character (bit 0) therefore pairs with
                ' the last label. For example, Data "5" with four labels gives "0101", which
                ' selects labels 3 and 1. A non-numeric or negative Data makes UInteger.Parse
                ' throw.
                Dim binaryStr As String = Convert.ToString(UInteger.Parse(setting.Data), 2).PadLeft(
                                            screenObj.ComboProgramData.Length, "0"c)
                Dim selectedConditions As String = String.Empty
                Dim isFirstEntry As Boolean = True

                ' The walk runs from the rightmost character leftward, so the joined text
                ' lists labels from the highest index down. With "0101" the result is label 3
                ' followed by ", " and label 1.
                For i As Integer = binaryStr.Length - 1 To 0 Step -1
                    If binaryStr(i) = "1" Then
                        If isFirstEntry Then
                            isFirstEntry = False
                            selectedConditions = screenObj.ComboProgramData(i)
                        Else
                            selectedConditions = String.Format("{0}, {1}", selectedConditions,
                                                               screenObj.ComboProgramData(i))
                        End If
                    End If
                Next i

                ' A stored value of zero sets no bit and leaves the text empty. The export
                ' then shows "None" rather than a blank cell.
                If String.IsNullOrWhiteSpace(selectedConditions) Then
                    selectedConditions = "None"
                End If
                Return selectedConditions
            Case Else
                Return MyBase.GetCustomSettingExportData(setting, screenObj)
        End Select
    End Function

    ''' <summary>
    ''' Get the real-time thread timeout value, in milliseconds.
    ''' </summary>
    ''' <param name="connMethod">The connection method.</param>
    ''' <returns></returns>
    Public Overrides Function GetRTThreadTimeoutMsec(connMethod As IConnection.ConnectionMethod) As Integer
        ' The result does not depend on connMethod.
        Return DEFAULT_METERING_RT_THREAD_TIMOUT
    End Function

    Protected Overrides Sub InitSpecialRTThreadDelaysMs()
        ' Only serial connections get a special real-time thread delay, of 750 ms. Other
        ' methods have no entry added here.
        _specialRTThreadDelaysMs.Add(IConnection.ConnectionMethod.Serial, 750)
    End Sub

    Public Overrides Function GetDeviceLogicRules() As IDeviceLogicRules
        ' Each call builds and initialises a new rules object. Callers do not share a cached
        ' instance.
        Dim deviceLogicRules As New DeviceLogicRules()
        deviceLogicRules.Initialize(Me)
        Return deviceLogicRules
    End Function

    ''' <summary>
    ''' Get setting's configuration membership source
    ''' </summary>
    Public Overrides Function GetConfigurationMembership(settingName As String, attributeName As String) As String
        ' This fails if called before InitRules has created _attributesHelper.
        Return _attributesHelper.GetConfigurationMembership(settingName, attributeName)
    End Function

    Private Sub ShowSystemTable(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim newViewTitle As String = "System Table"

        ' Create the new View
        Dim newTabController As BaseMeterController = New ReportController()

        ' Initialize must run before View is read, because the view is taken from the
        ' controller afterwards.
        newTabController.Initialize(Me, "STF", newViewTitle, "ReportView", "ReportController")

        Dim newTab As BaseView = newTabController.View
        CType(newTab, Docking.DockContent).ToolTipText = newViewTitle

        ' The controller is registered in MeterControllers before its view is shown.
        MeterControllers.Add(newTabController)

        ' The view opens as a document tab inside the metering dock panel of the main MDI
        ' view.
        CType(newTab, Docking.DockContent).Show(_mainMDIViewController.View.uiMeteringDockPanel, WeifenLuo.WinFormsUI.Docking.DockState.Document)

        ' The caption, tab text and tooltip all use the same title.
        CType(newTab, System.Windows.Forms.Form).Text = newViewTitle
        CType(newTab, Docking.DockContent).TabText = newViewTitle
        CType(newTab, System.Windows.Forms.Control).Tag = String.Empty
    End Sub

    Private Function GetInputMode(key As String) As IIEM2020.InputModes
        ' All input-mode accessors read the real-time collection. The returned string is
        ' converted implicitly to InputModes.
        Return GetRTSettingValueByKey(key)
    End Function
#End Region

End Class
