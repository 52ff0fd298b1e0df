' Exposes this device's configuration as typed values, read from stored settings and from single
' characters of the style-number string. It keeps the multi-slot VRM style string in step with its
' per-slot settings, and it overrides the base-class initialisation steps for security, version,
' tests and rules. Most members take a data type that chooses between Set values and Active
' values; Active reads go through the RT lookups and all other reads go through the plain lookups.
' When a value fails to convert, some members log the error and return a fallback, while others
' let the conversion exception reach the caller.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.TracerX
Imports Basler.Utilities
Imports System.Reflection

Partial Public Class Domain
    Inherits BaseDomain
    Implements IDGC2020HD
    Implements IEthernetApp
    Implements IFunctionDisabledApp
    Implements IIoGenApp
    Implements IConfigElement
    Implements IConfigProtect
    Implements IRS485App
    Implements ICEMex
    Implements IAEMex
    Implements IVRMex
    Implements IRTM
    Implements IRegisteredMetering
    Implements ICustomCurveApp
    Implements I87TapApp
    Implements IUFLimiter
    Implements IRegulation
    Implements IAutoTune
#Region "Members"
    Public Const CC_SPLASH_SCREEN_ADDED As Integer = 5
    Private Const STYLE_CT_NAME As String = "StyleNumber.CT"
    Private Const MAX_TX_PACKET_SIZE As Integer = 4096
    Private Const RT_THREAD_TIMEOUT_FOR_MODEM As Integer = 25000
    ''' <summary>
    ''' Created together with the other initialised fields when the object is built, so it exists
    ''' before any init override runs.
    ''' </summary>
    Private _mainMDIViewController As IMainMDIViewController = New MainMDIViewController()
    Private _version As VersionUtils.BaslerVersion
    ''' <summary>
    ''' Created empty here and filled in only by InitRules, which passes this domain to it.
    ''' </summary>
    Private _rules As New AppRules
    ''' <summary>
    ''' Stays Nothing until InitSecurity runs, so no code may use it before that override has been
    ''' called.
    ''' </summary>
    Private _security As AppSecurity
    Private ReadOnly _programData As New ProgramData
    Private _databaseStrings As New DatabaseStrings
    Private _customComboDataFactory As CustomComboDataFactory
    ''' <summary>
    ''' Set in InitRules after the rules and binary points are initialised; it is Nothing before
    ''' that call.
    ''' </summary>
    Private _attributesHelper As ElementAttributesHelper
    Private _tieBreakerConfigured_savedRtValue As Boolean
    Private _isRedundantEthernet As Boolean
    ''' <summary>
    ''' Receives the exceptions caught by the members that return a fallback on bad values, such as
    ''' NfpaLevel, BatteryVoltage and BatteryCharger1CanbusType.
    ''' </summary>
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.Domain")
    Private _enableRegisteredMetering As Boolean = True
#End Region

#Region "Testing"
    ''' <summary>
    ''' Does nothing beyond base construction; in VB the field initialisers above run right after
    ''' MyBase.New returns, so every initialised field is ready once this constructor finishes.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region
#Region "Vrm Mex"
    ''' <summary>
    ''' Shadows the base member of the same name, so only code that reaches the list through this
    ''' class sees these nine setting names. The first entry is the CT style setting that the CT
    ''' property reads when the data type is not Active.
    ''' </summary>
    Public Shared Shadows STYLE_NUMBER_NAMES As String() = New String() {STYLE_CT_NAME, "StyleNumber.LCD", _
                                                                  "StyleNumber.GenProtection", _
                                                                  "StyleNumber.AutoSync", _
                                                                  "StyleNumber.EthernetType", _
                                                                  "StyleNumber.LoadAnticipation", _
                                                                  "StyleNumber.TerminalType", _
                                                                  "StyleNumber.BusInputs", _
                                                                  "StyleNumber.Senders"}
    Public Const VRM_DeviceName As String = "VRM"
    Private Const VRM_STYLE_NUMBER_SETTING_NAME As String = "VRM1_DeviceInfo.StyleNumber"
    ''' <summary>
    ''' Order matters: entry i names the setting for character 4 + i of the VRM style string. For
    ''' example, index 4 maps to Phase and index 8 maps to Crowbar, so a valid string must be
    ''' exactly 9 characters long.
    ''' </summary>
    Private ReadOnly vrmStyles As String() = New String() {"VRMStyleNumber.Phase", "VRMStyleNumber.Current", "VRMStyleNumber.RTD", "VRMStyleNumber.EDM", "VRMStyleNumber.Crowbar"}

#Region "VRM Style Number"
    ''' <summary>
    ''' Gets or sets the vrm style number.
    ''' </summary>
    ''' <remarks>
    ''' This is here rather than the ED because the VRM style number needs to be saved as complete string and split
    ''' into its parts rather than removing the first four characters.
    ''' </remarks>
    Public Property VRM_StyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As String Implements IVRMex.VRM_StyleNumber
        Get
            ' When disconnected there is no live Active value, so an Active request is answered
            ' from the Set value instead. Callers that ask for Active while offline therefore get
            ' the configured string.
            If dataType = SettingsCollection.SettingCollectionTypeEnum.Active And Not IsConnected Then
                ' In file operations mode, we read the stylenumber from the Set values to update the display, but never update a CT value.
                Return GetSettingValue(VRM_STYLE_NUMBER_SETTING_NAME, SettingsCollection.SettingCollectionTypeEnum.Set)
            Else
                Return GetSettingValue(VRM_STYLE_NUMBER_SETTING_NAME, dataType)
            End If
        End Get

        Set(ByVal value As String)
            ' If they're the same, don't bother
            If value <> GetSettingValue(VRM_STYLE_NUMBER_SETTING_NAME, dataType) Then

                ' Writes only when the new value differs from the stored one for the same data
                ' type, so assigning an unchanged value causes no save.
                SaveSetting(VRM_STYLE_NUMBER_SETTING_NAME, value, dataType)
            End If
        End Set
    End Property

#End Region

#Region "Vrm Enable Settings"

    'Internal indexer to determine whether a vrm is enabled
    Friend ReadOnly Property VrmEnabled(ByVal vrm As IVRMex.VrmModules, Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As Boolean Implements IVRMex.VrmEnabled
        Get
            'Check if Expansion I/O Module is present in the active applciation
            If ActiveCCData(dataType).CCValue < 6 Then
                ' Returns False below the threshold without looking up the enable setting, so the
                ' module never reports as enabled on such hardware, whatever that setting holds.
                Return False
            End If

            ' Only VRM1 has an enable key assigned in the Select below; no other module value sets
            ' one.
            Dim enableValue As String = String.Empty
            Dim enableKey As String = String.Empty

            Select Case vrm
                Case IVRMex.VrmModules.VRM1
                    enableKey = "604740000"
            End Select

            ' Active reads the RT value and every other data type reads the stored setting, so a
            ' Set query ignores the live state.
            If dataType = SettingsCollection.SettingCollectionTypeEnum.Active Then
                enableValue = GetRTSettingValueByKey(enableKey)
            Else
                enableValue = GetSettingValueByKey(enableKey)
            End If

            ' Only the exact string "1" means enabled. Both "0" and any other text, including a
            ' blank reply, give False.
            Select Case enableValue
                Case "0"
                    ' Response is Disabled
                    Return False
                Case "1"
                    ' Response is Enabled
                    Return True
                Case Else
                    Return False
            End Select

        End Get
    End Property

#End Region

#Region "Vrm Rtd ON/OFF Label Settings"

    'Return the RTD ON/OFF Label Value
    Friend ReadOnly Property Vrm1RTDInputLabels(ByVal vrm As IVRMex.VrmModules, Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Active) As String() Implements IVRMex.Vrm1RTDInputLabels
        Get
            ' Sized to the number of label keys, so if there are no keys the caller gets an empty
            ' array rather than Nothing.
            Dim labelValues As String() = New String(AppCommonKeys.Vrm1RTDLabels.Length - 1) {}
            Dim labelKeys As String() = New String() {}

            labelKeys = AppCommonKeys.Vrm1RTDLabels

            'Get the RTD Label Values
            If labelKeys.Length > 0 Then
                ' The default data type here is Active, unlike most members in this class, so a
                ' call without the argument returns the RT labels.
                If dataType = SettingsCollection.SettingCollectionTypeEnum.Active Then
                    labelValues = GetRTSettingValuesByKey(labelKeys)
                Else
                    labelValues = GetSettingValuesByKey(labelKeys)
                End If
            End If

            Return labelValues

        End Get
    End Property
#End Region

#Region "Helper methods"
    ''' <summary>
    ''' Checks that a VRM style string has the device-name prefix, exactly one character per entry
    ''' in vrmStyles after the first four characters, and that each of those characters is a listed
    ''' value for its slot. The result is True only when every check passes.
    ''' </summary>
    Friend Function IsVrmStyleValid(ByVal styleNum As String, ByVal mappings As IEnumerable(Of ListMapping)) As Boolean
        ' StartsWith compares only the three characters of the device name; the fourth character
        ' is not examined here or in the slot loop.
        Dim styleNumValid As Boolean = styleNum.StartsWith(VRM_DeviceName)

        ' If the vrm is not in the style number, we don't need to check anything else.
        styleNumValid = styleNumValid AndAlso styleNum.Length = 4 + vrmStyles.Length

        ' Because of the length check above, the loop below runs exactly vrmStyles.Length times
        ' and the index into vrmStyles can never go out of range.
        If styleNumValid Then
            ' Check that every slot is filled with a valid value.
            For slotIndex As Integer = 0 To styleNum.Length - 4 - 1
                ' Slot i is the single character at 4 + i. For a 9-character string, slotIndex 0
                ' reads position 4 and slotIndex 4 reads position 8.
                Dim curValue = styleNum.Substring(4 + slotIndex, 1)
                ' A slot passes only if some mapping has this slot's list group and this exact
                ' character as its ED value. An empty mappings collection therefore makes every
                ' checked string invalid.
                styleNumValid = (From mapping In mappings _
                                Where mapping.ListGroup = vrmStyles(slotIndex) AndAlso mapping.EDValue = curValue _
                                Select mapping).Any()
                If Not styleNumValid Then
                    ' one invalid slot is enough to decide the whole style number is invalid, so stop checking.
                    Exit For
                End If
            Next
        End If

        Return styleNumValid
    End Function

    ''' <summary>
    ''' Copies values from Active into Set, and does so only when the data type is Active; any other
    ''' data type leaves all settings unchanged.
    ''' </summary>
    Private Sub UpdateVrmDeviceInfo(ByVal settingName As String, Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set)
        ' The VRM style string gets special handling because it is stored whole but also has to be
        ' split into one setting per slot.
        If dataType = SettingsCollection.SettingCollectionTypeEnum.Active Then
            If settingName = VRM_STYLE_NUMBER_SETTING_NAME Then
                ' Save individual style number values to the CT from the single style number string.
                Dim styleNum = GetSettingValue(settingName, dataType)
                ' An invalid string is dropped entirely: neither the whole string nor any slot
                ' value is saved.
                If IsVrmStyleValid(styleNum, Dac.ScreenObjects.ListMappings) Then
                    SaveSetting(settingName, styleNum, SettingsCollection.SettingCollectionTypeEnum.Set)
                    ' Each slot character goes to both Set and Active under its vrmStyles name, so
                    ' both collections agree on the split parts. For example, the character at
                    ' position 6 is saved as the RTD slot.
                    For i As Integer = 0 To styleNum.Length - 4 - 1
                        SaveSetting(vrmStyles(i), styleNum.Substring(4 + i, 1), SettingsCollection.SettingCollectionTypeEnum.Set)
                        SaveSetting(vrmStyles(i), styleNum.Substring(4 + i, 1), SettingsCollection.SettingCollectionTypeEnum.Active)
                    Next
                End If
            Else
                ' Every other setting is copied straight from its Active value to its Set value,
                ' with no validation.
                SaveSetting(settingName, GetSettingValue(settingName, SettingsCollection.SettingCollectionTypeEnum.Active), SettingsCollection.SettingCollectionTypeEnum.Set)
            End If
        End If

    End Sub

#End Region

#End Region

#Region "Methods"

#Region "Initialize Events"

    ''' <summary>
    ''' Passes this domain to the security object; the _security field is only usable after this
    ''' runs.
    ''' </summary>
    Protected Overrides Sub InitSecurity()
        _security = New AppSecurity(Me)
    End Sub

    ''' <summary>
    ''' Builds the stored version from the executing assembly's version, so the reported version
    ''' follows whichever assembly contains this class.
    ''' </summary>
    Protected Overrides Sub InitVersionInfo()
        Dim execName As System.Reflection.AssemblyName = Assembly.GetExecutingAssembly.GetName
        Dim appVersion As New VersionUtils.BaslerVersion(execName.Version, 8)

        _version = appVersion

        ''dispose
        execName = Nothing
        appVersion = Nothing
    End Sub

    ''' <summary>
    ''' Registers two extra tests, each paired with the method it calls; the two trailing False
    ''' flags are passed to EventsController unchanged.
    ''' </summary>
    Protected Overrides Sub InitAppSpecificTests()
        AddAppSpecificTest(New EventsController.AppSpecificTest("Registered Metering Test", AddressOf ShowRegisteredMetering, False, False))
        AddAppSpecificTest(New EventsController.AppSpecificTest("Device Firmware Loader", AddressOf ShowDeviceLoader, False, False))
    End Sub

    ''' <summary>
    ''' Runs the three setups in a fixed order: binary points, then rules, then the attributes
    ''' helper, each built around this domain.
    ''' </summary>
    Protected Overrides Sub InitRules()
        AppCommonBinaryPoints.Initialize(Me)
        _rules.Initialize(Me)
        _attributesHelper = New ElementAttributesHelper(Me)
    End Sub
#End Region

#Region "Settings"

    ''' <summary>
    ''' Converts the stored setting to a number and then to the enum. A non-numeric value makes CInt
    ''' throw, and that exception is not caught here.
    ''' </summary>
    Friend ReadOnly Property ActiveSettingGroup(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As IDGC2020HD.SettingGroups Implements IDGC2020HD.ActiveSettingGroup
        Get
            If dataType = SettingsCollection.SettingCollectionTypeEnum.Active Then
                ' The Active path uses the RT lookup and the Set path uses the stored settings, as
                ' the other Active/Set properties in this class do.
                Return CType(CInt(GetRTSettingValueByKey("500000016")), IDGC2020HD.SettingGroups)
            Else
                Return CType(CInt(GetSettingValueByKey("500000016")), IDGC2020HD.SettingGroups)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns True for entries named as temperatures and for every Rtd and Tc entry. It returns
    ''' False for pressure, fuel-rate and In entries, and for any value not listed.
    ''' </summary>
    Public Function IsTemperatureParameter(ByVal param As IDGC2020HD.ConfigProtectionParams) As Boolean Implements IDGC2020HD.IsTemperatureParameter
        Select Case param
            Case IDGC2020HD.ConfigProtectionParams.CoolantTemp
                Return True
            Case IDGC2020HD.ConfigProtectionParams.FuelTemperature
                Return True
            Case IDGC2020HD.ConfigProtectionParams.EngineOilTemperature
                Return True
            Case IDGC2020HD.ConfigProtectionParams.EngineIntercoolerTemperature
                Return True
            Case IDGC2020HD.ConfigProtectionParams.CoolantPressure
                Return False
            Case IDGC2020HD.ConfigProtectionParams.FuelRate
                Return False
            Case IDGC2020HD.ConfigProtectionParams.BoostPressure
                Return False
            Case IDGC2020HD.ConfigProtectionParams.IntakeManifoldTemperature
                Return True
            Case IDGC2020HD.ConfigProtectionParams.ChargeAirTemperature
                Return True
            Case IDGC2020HD.ConfigProtectionParams.DPFOutletGasTemperature
                Return True
            ' Each expansion module group follows the same pattern: its In entries return False,
            ' while its Rtd and Tc entries return True.
            Case IDGC2020HD.ConfigProtectionParams.Aem1Rtd1
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem1Rtd2
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem1Rtd3
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem1Rtd4
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem1Rtd5
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem1Rtd6
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem1Rtd7
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem1Rtd8
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem1Tc1
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem1Tc2
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem2In1
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem2In2
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem2In3
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem2In4
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem2In5
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem2In6
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem2In7
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem2In8
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem2Rtd1
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem2Rtd2
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem2Rtd3
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem2Rtd4
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem2Rtd5
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem2Rtd6
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem2Rtd7
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem2Rtd8
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem2Tc1
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem2Tc2
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem3In1
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem3In2
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem3In3
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem3In4
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem3In5
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem3In6
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem3In7
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem3In8
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem3Rtd1
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem3Rtd2
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem3Rtd3
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem3Rtd4
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem3Rtd5
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem3Rtd6
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem3Rtd7
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem3Rtd8
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem3Tc1
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem3Tc2
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem4In1
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem4In2
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem4In3
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem4In4
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem4In5
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem4In6
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem4In7
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem4In8
                Return False
            Case IDGC2020HD.ConfigProtectionParams.Aem4Rtd1
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem4Rtd2
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem4Rtd3
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem4Rtd4
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem4Rtd5
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem4Rtd6
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem4Rtd7
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem4Rtd8
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem4Tc1
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Aem4Tc2
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Vrm1Rtd1
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Vrm1Rtd2
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Vrm1Rtd3
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Vrm1Rtd4
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Vrm1Rtd5
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Vrm1Rtd6
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Vrm1Rtd7
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Vrm1Rtd8
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Battery1Temperature
                Return True
            Case IDGC2020HD.ConfigProtectionParams.Battery2Temperature
                Return True
            ' Any parameter not listed here, including values added to the enum later, counts as
            ' not a temperature.
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Gets analog input labels.
    ''' </summary>
    ''' <returns></returns>
    Friend ReadOnly Property AnalogInputLabels(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Active) As String() Implements IDGC2020HD.AnalogInputLabels
        Get
            ' Active returns the RT label values; every other data type falls through to the
            ' stored label values.
            If dataType = SettingsCollection.SettingCollectionTypeEnum.Active Then
                Return GetRTSettingValuesByKey(AppCommonKeys.AnalogInputLabels)
            End If
            Return GetSettingValuesByKey(AppCommonKeys.AnalogInputLabels)
        End Get
    End Property

    ''' <summary>
    ''' Gets the CanBus Baud Rate
    ''' </summary>
    ''' <param name="dataType"></param>
    ''' <returns></returns>
    Public Overloads ReadOnly Property CANBusBaudRate(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As IDGC2020HD.CanBusBaudRates Implements IDGC2020HD.CANBusBaudRate
        Get
            ' Starts at 125 kbps, so any stored value other than "1" leaves the rate at 125 kbps.
            Dim baudRate As IDGC2020HD.CanBusBaudRates = IDGC2020HD.CanBusBaudRates._125kbps
            Dim settingValue As String = String.Empty
            ' Passes the data type to the base lookup instead of choosing between the RT and
            ' non-RT calls the way the other properties here do.
            settingValue = MyBase.GetSettingValueByKey("600130001", dataType)

            Select Case settingValue
                Case "0"
                    baudRate = IDGC2020HD.CanBusBaudRates._125kbps
                Case "1"
                    baudRate = IDGC2020HD.CanBusBaudRates._250kbps
            End Select
            Return baudRate
        End Get
    End Property

    ''' <summary>
    ''' Always reads the stored setting and takes no data type; a value that cannot be converted is
    ''' logged and reported as 0.
    ''' </summary>
    Public ReadOnly Property NfpaLevel As Integer Implements IDGC2020HD.NfpaLevel
        Get
            Try
                Return CInt(GetSettingValueByKey("600810030"))
            Catch ex As Exception
                log.Error(ex)
            End Try
            Return 0
        End Get

    End Property

    ''' <summary>
    ''' A non-numeric value makes CInt throw, and unlike NfpaLevel this property does not catch the
    ''' exception.
    ''' </summary>
    Public Overloads ReadOnly Property RatedFrequency(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As IDGC2020HD.RatedFrequencyModes Implements IDGC2020HD.RatedFrequency
        Get
            Dim settingValue As String = String.Empty
            If dataType = SettingsCollection.SettingCollectionTypeEnum.Active Then
                settingValue = GetRTSettingValueByKey("500000000")
            Else
                settingValue = GetSettingValueByKey("500000000")
            End If
            Return CType(CInt(settingValue), IDGC2020HD.RatedFrequencyModes)
        End Get
    End Property

    ''' <summary>
    ''' The two data types read from different places: Active takes character 11 of the style
    ''' string, while every other data type reads the separate CT style setting.
    ''' </summary>
    Public Overloads ReadOnly Property CT(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As IDGC2020HD.CtModes Implements IDGC2020HD.CT
        Get
            Dim settingValue As String = String.Empty
            If dataType = SettingsCollection.SettingCollectionTypeEnum.Active Then
                ' Needs a style string of at least 12 characters; a shorter one makes Chars throw.
                settingValue = CStr(StyleNumber(dataType).Chars(11))
            Else
                settingValue = GetSettingValue(STYLE_CT_NAME)
            End If

            Return CType(CInt(settingValue), IDGC2020HD.CtModes)

        End Get
    End Property

    ''' <summary>
    ''' Maps character 13 of the style string to a protection mode: E gives Enhanced, S gives
    ''' Standard, D gives Differential, and any other character gives Unknown.
    ''' </summary>
    Public Overloads ReadOnly Property GenProtection(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As IDGC2020HD.GenProtectionModes Implements IDGC2020HD.GenProtection
        Get
            'D17 - Generator Protection
            Dim protectionMode As String = CStr(StyleNumber(dataType).Chars(13))
            Select Case protectionMode
                Case "E"
                    Return IDGC2020HD.GenProtectionModes.Enhanced
                Case "S"
                    Return IDGC2020HD.GenProtectionModes.Standard
                Case "D"
                    Return IDGC2020HD.GenProtectionModes.Differential
                Case Else
                    Return IDGC2020HD.GenProtectionModes.Unknown
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Reads character 14 of the style string; the string must be at least 15 characters long.
    ''' </summary>
    Public Overloads ReadOnly Property AutoSync(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As IDGC2020HD.AutoSyncModes Implements IDGC2020HD.AutoSync
        Get
            'D18 - Auto Sync option
            Dim syncMode As String = CStr(StyleNumber(dataType).Chars(14))
            ' Both "2" and "A" count as auto sync, and every other character gives NoAutoSync.
            If syncMode.Equals("2") OrElse syncMode.Equals("A") Then
                Return IDGC2020HD.AutoSyncModes.AutoSync
            Else
                Return IDGC2020HD.AutoSyncModes.NoAutoSync
            End If
        End Get
    End Property

    ''' <summary>
    ''' Uses the last position read by this class; the style string must have at least 20 characters
    ''' or Chars throws.
    ''' </summary>
    Public Overloads ReadOnly Property SenderType(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As IDGC2020HD.Senders Implements IDGC2020HD.SenderType
        Get
            ' Only A and R are recognised; any other character gives Unknown instead of an
            ' exception.
            Dim senderMode As String = CStr(StyleNumber(dataType).Chars(19))
            Select Case senderMode
                Case "A"
                    Return IDGC2020HD.Senders.Analog
                Case "R"
                    Return IDGC2020HD.Senders.Resistive
                Case Else
                    Return IDGC2020HD.Senders.Unknown
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Reads character 18 of the style string; the string must be at least 19 characters long.
    ''' </summary>
    Public Overloads ReadOnly Property BusInputStyle(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As IDGC2020HD.BusInputs Implements IDGC2020HD.BusInputStyle
        '15 - Bus Inputs (Basic/Enhanced)
        Get
            ' Both "E" and "2" count as Enhanced, and any other character gives Basic.
            Dim inputsMode As String = CStr(StyleNumber(dataType).Chars(18))
            If inputsMode.Equals("E") OrElse inputsMode.Equals("2") Then
                Return IDGC2020HD.BusInputs.Enhanced
            Else
                Return IDGC2020HD.BusInputs.Basic
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gets ethernet options.
    ''' </summary>
    Public Overloads ReadOnly Property EthernetOption(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As IDGC2020HD.EthernetOptions Implements IDGC2020HD.EthernetOption
        Get
            ' Character 15 of the style string decides the option; the string must be at least 16
            ' characters long.
            Dim ethernetChar As String = CStr(StyleNumber(dataType).Chars(15)) ' E11 Ethernet

            ' Only "D" gives Dual; any other character, including unexpected ones, gives Fiber.
            If ethernetChar.Equals("D") Then

                Return IDGC2020HD.EthernetOptions.Dual
            Else
                Return IDGC2020HD.EthernetOptions.Fiber

            End If
        End Get
    End Property

#Region "Generator Menu"

    ''' <summary>
    ''' Always reads the stored setting and takes no data type; any failure, including a value that
    ''' will not convert, is logged and reported as Unknown.
    ''' </summary>
    Public ReadOnly Property BatteryVoltage As IDGC2020HD.BatteryVoltages Implements IDGC2020HD.BatteryVoltage
        Get
            Try
                ' CType to the enum does not check that the number is a defined member, so an
                ' unlisted number passes through as is.
                Return CType(CInt(GetSettingValueByKey("500000013")), IDGC2020HD.BatteryVoltages)
            Catch ex As Exception
                log.Error(ex)
            End Try
            Return IDGC2020HD.BatteryVoltages.Unknown
        End Get
    End Property

#End Region

#End Region

#End Region

#Region "Battery Charger"
    ''' <summary>
    ''' Get battery charger 1 canbus type.
    ''' <param name="dataType"></param>
    ''' </summary>
    Public ReadOnly Property BatteryCharger1CanbusType(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Set) As IDGC2020HD.BatteryChargerCanbusTypes Implements IDGC2020HD.BatteryCharger1CanbusType
        Get
            ' Both the lookup and the conversion are inside the Try, so any failure from either is
            ' logged instead of reaching the caller.
            Try
                Dim settingValue As String
                If dataType = SettingsCollection.SettingCollectionTypeEnum.Active Then
                    settingValue = GetRTSettingValueByKey("600942000")
                Else
                    settingValue = GetSettingValueByKey("600942000")
                End If
                ' Any number converts, whether or not it matches a named enum member; only
                ' non-numeric text throws.
                Return CType(CInt(settingValue), IDGC2020HD.BatteryChargerCanbusTypes)
            Catch ex As Exception
                log.Error(ex)
            End Try
            ' None is reached only after an exception has been logged; a successful read always
            ' returns from inside the Try.
            Return IDGC2020HD.BatteryChargerCanbusTypes.None
        End Get
    End Property

#End Region

End Class
