' Partial Domain class for the DGC-2020HD that turns numeric device setting codes into display
' text, supplies setting keys and label arrays to the shell interfaces it implements, decides from
' style-number and module settings which functions to disable, and overrides BaseDomain hooks for
' connection, export and shell commands. Most label and style members take a collection type:
' RTCollection reads through the real-time lookup helpers, any other value goes through the
' ordinary lookup, and the parameterless overloads fix DACollection. IsFunctionDisabledbyStyle is
' the main decision point and calls the style helpers, the module checks and itself. Modem
' connections get RT_THREAD_TIMEOUT_FOR_MODEM both when the connection is created and when the RT
' thread timeout is queried, so those two overrides should be changed together.
Imports Basler.IXSATRO.CustomControls.TLK_n
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.ConfigSettings
Imports Basler.Utilities.VersionUtils
Imports Basler.Utilities
Imports System.ComponentModel
Imports Basler.TracerX
Imports System.Xml.Serialization
Imports AutoSyncModes = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.AutoSyncModes
Imports GenProtectionModes = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.GenProtectionModes
Imports BusInputs = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.BusInputs
Imports EthernetOptions = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.EthernetOptions
Imports AemModules = Basler.IXSATRO.DGC_2020HD.IAEMex.AemModules


Partial Public Class Domain
    Inherits BaseDomain
    Implements IDGC2020HD
    Implements IEthernetApp
    Implements IFunctionDisabledApp
    Implements IIoGenApp 'provides values for Publicly-named Input and Output labels  
    Implements IConfigElement
    Implements IConfigProtect
    Implements IRS485App
    Implements ICEMex, IAEMex, IVRMex
    Implements IRTM
    Implements IRegisteredMetering
    Implements ICustomCurveApp
    Implements I87TapApp
    Implements IUFLimiter
    Implements IRegulation
    Implements IAutoTune

#Region "Constants"

#End Region

#Region "Member Variables"

#End Region

#Region "DGC-2020 Style Number key parsing"
    ''' <summary>
    ''' Maps a network sequencing code to localized text. Gives "---" when not connected, when value
    ''' is not numeric, or when the code matches no case (for example "49"). Codes are -1 and 50 to
    ''' 57; the order of 56 and 57 in the Select does not matter because the case constants are
    ''' distinct. Example: "53" gives "Largest Size First".
    ''' </summary>
    Public Function GetNetworkSequencingMode(value As String) As String Implements IDGC2020HD.GetNetworkSequencingMode

        Dim result As String = "---"

        ' AndAlso means CInt runs only after IsNumeric has passed, so text such as "abc" returns
        ' "---" and is never converted. CInt rounds a numeric string like "52.6" to 53.
        If IsConnected AndAlso IsNumeric(value) Then
            Select Case CInt(value)
                Case -1
                    result = MLString.ml_string(11700, "Disabled – No master")
                Case 50
                    result = MLString.ml_string(2553, "Disabled")
                Case 51
                    result = MLString.ml_string(2725, "Staggered Service Time")
                Case 52
                    result = MLString.ml_string(2726, "Balanced Service Time")
                Case 53
                    result = MLString.ml_string(2727, "Largest Size First")
                Case 54
                    result = MLString.ml_string(2728, "Smallest Size First")
                Case 55
                    result = MLString.ml_string(2729, "Smallest Unit ID First")
                Case 57
                    result = MLString.ml_string(18232, "Balanced Engine Hours")
                Case 56
                    result = MLString.ml_string(2730, "Adopt System Mode")
            End Select
        End If

        Return result
    End Function

    ''' <summary>
    ''' Same pattern as the sequencing method, but gated on ServiceManager.IsValidComms() instead of
    ''' IsConnected. Only codes 0, 1 and 2 are mapped; anything else stays "---".
    ''' </summary>
    Public Function GetNetworkStatusMode(value As String) As String Implements IDGC2020HD.GetNetworkStatusMode

        Dim result As String = "---"

        If ServiceManager.IsValidComms() AndAlso IsNumeric(value) Then
            Select Case CInt(value)
                Case 0
                    result = MLString.ml_string(2553, "Disabled")
                Case 1
                    result = MLString.ml_string(5258, "Per Unit Load")
                Case 2
                    result = MLString.ml_string(5259, "Spinning Reserve")
            End Select
        End If

        Return result
    End Function

    ''' <summary>
    ''' Maps a speed source code to text. Code 3 and any other unlisted code give "---", as do a
    ''' disconnected device and non-numeric input.
    ''' </summary>
    Public Function GetSpeedSourceText(ByVal value As String) As String Implements IDGC2020HD.GetSpeedSourceText

        Dim res As String = "---"

        Dim val As Integer

        ' The two nested Ifs act as one AndAlso test, so CInt runs only on a connected device with
        ' numeric input.
        If IsConnected Then
            If IsNumeric(value) Then

                val = CInt(value)

                Select Case val
                    Case 0
                        'No source active = 0
                        res = MLString.ml_string(9680, "No source active")
                    Case 1
                        'Magnetic pickup  = 1
                        res = MLString.ml_string(9681, "Magnetic pickup")
                    Case 2
                        'Generator frequency = 2
                        res = MLString.ml_string(9682, "Generator frequency")
                    ' This literal is returned as is, without going through MLString like the
                    ' other cases.
                    Case 4
                        'CAN Bus = 4
                        res = "CAN Bus"
                End Select
            End If
        End If

        Return res
    End Function


    ''' <summary>
    ''' Reads the date format code (key 600060028) from the chosen collection and converts it to a
    ''' .NET date pattern for formatting device dates.
    ''' </summary>
    Public Overloads ReadOnly Property DeviceDateFormat(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As String Implements IDGC2020HD.DeviceDateFormat
        Get
            Dim format As String = "MM/dd/yyyy"

            ' The -1 is always overwritten by one of the two branches below, so the Select works
            ' on the value read from the device settings.
            Dim value As String = CStr(-1)
            If dataType = SettingsCollection.SettingCollectionTypeEnum.RTCollection Then
                value = GetRTSettingValueByKey("600060028") 'DateFormat
            Else
                value = GetSettingValueByKey("600060028") 'DateFormat
            End If

            ' CInt needs a numeric string from the lookup. Codes other than 0, 1 and 2 keep the
            ' "MM/dd/yyyy" default, so for example code 5 still gives month-first order.
            Select Case CInt(value)
                Case 0
                    format = "yyyy-MM-dd"
                Case 1
                    format = "MM-dd-yyyy"
                Case 2
                    format = "dd-MM-yyyy"
            End Select

            Return format
        End Get
    End Property

    ''' <summary>
    ''' Resolves the setting name for key 1908804, reads its value and casts it to
    ''' FuelLevelFunctions. There is no dataType parameter, and none is passed to GetSettingValue.
    ''' </summary>
    Public Overloads Function FuelLevelFunction() As IDGC2020HD.FuelLevelFunctions Implements IDGC2020HD.FuelLevelFunction
        ' Returns setting as type FuelLevelFunction

        Dim settingName As String = GetSettingName("1908804")

        ' The enum cast does no range check: an integer that matches no declared member still
        ' comes back as that numeric enum value.
        Return CType(CInt(GetSettingValue(settingName)), IDGC2020HD.FuelLevelFunctions)
    End Function

#End Region

#Region "Distributed Logic Labels"

    ''' <summary>
    ''' Parameterless form for the interface; always reads the DACollection labels.
    ''' </summary>
    Public Overloads ReadOnly Property DistributedLogicPointsLabels() As String() Implements IDGC2020HD.DistributedLogicPointsLabels
        Get
            Return DistributedLogicPointsLabels(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection)
        End Get
    End Property

    ''' <summary>
    ''' RTCollection uses the real-time lookup; every other collection type goes through
    ''' GetSettingValuesByKey. The same branch shape is used by the configurable element,
    ''' protection, input and output label properties below.
    ''' </summary>
    Public Overloads ReadOnly Property DistributedLogicPointsLabels(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As String() Implements IDGC2020HD.DistributedLogicPointsLabels
        Get
            If dataType = SettingsCollection.SettingCollectionTypeEnum.RTCollection Then
                Return GetRTSettingValuesByKey(AppCommonKeys.DistributedLogicPointsLabels)
            Else
                Return GetSettingValuesByKey(AppCommonKeys.DistributedLogicPointsLabels)
            End If
        End Get
    End Property

#End Region

#Region "TouchScreen Style Number"

    ''' <summary>
    ''' Looks at one character of the style number, at the HMI position. The style number for that
    ''' collection must be long enough to have that position, or Chars throws.
    ''' </summary>
    Public Function IsTouchscreenEnabled(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean Implements IDGC2020HD.IsTouchscreenEnabled
        Return StyleNumber(dataType).Chars(StyleNumberPositions.HMI) = HMITouchScreenValues.EthernetTouchScreen
    End Function

    Public Function IsHMIPresent(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean Implements IDGC2020HD.IsHMIPresent
        Dim position As Char = StyleNumber(dataType).Chars(StyleNumberPositions.HMI)
        ' Any HMI character other than NoHMI and RemoteHMI counts as present, so the Ethernet
        ' touchscreen value does too. And evaluates both comparisons, which for Booleans gives the
        ' same result as AndAlso.
        Return position <> HMITouchScreenValues.NoHMI And position <> HMITouchScreenValues.RemoteHMI
    End Function

#End Region

#Region "IRs485App"
    ''' <summary>
    ''' The getter always reports SerialPort, whatever the settings. The setter always throws, so
    ''' callers must never assign this property for this device.
    ''' </summary>
    Public Property RS485Mode() As IRS485App.RS485Modes Implements IRS485App.RS485Mode
        Get
            Return IRS485App.RS485Modes.SerialPort
        End Get
        Set(ByVal Value As IRS485App.RS485Modes)
            Throw New NotImplementedException("The RS485 Mode is not included in the DGC-2020HD Style Number.")
        End Set
    End Property
#End Region

#Region "IConfig Elements"

    ''' <summary>
    ''' Interface form that fixes DACollection and delegates to the typed overload below.
    ''' </summary>
    Public ReadOnly Property ConfigurableElementLabels As String() Implements IConfigElement.ConfigurableElementLabels
        Get
            Return ConfigurableElementLabels(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection)
        End Get
    End Property

    ''' <summary>
    ''' The collection choice works as in the other label properties, using the
    ''' ConfigurableElementLabels key.
    ''' </summary>
    Public ReadOnly Property ConfigurableElementLabels(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As String() Implements IDGC2020HD.ConfigurableElementLabels
        Get
            If dataType = SettingsCollection.SettingCollectionTypeEnum.RTCollection Then
                Return GetRTSettingValuesByKey(AppCommonKeys.ConfigurableElementLabels)
            Else
                Return GetSettingValuesByKey(AppCommonKeys.ConfigurableElementLabels)
            End If
        End Get
    End Property
#End Region

#Region "IConfig Protection"
    ''' <summary>
    ''' Interface form that fixes DACollection for the protection labels.
    ''' </summary>
    Public ReadOnly Property ConfigurableProtectionLabels As String() Implements IConfigProtect.ConfigurableProtectionLabels
        Get
            Return ConfigurableProtectionLabels(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection)
        End Get
    End Property

    ''' <summary>
    ''' Chooses the real-time or ordinary lookup for the ConfigProtectionLabels key.
    ''' </summary>
    Public ReadOnly Property ConfigurableProtectionLabels(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As String() Implements IDGC2020HD.ConfigurableProtectionLabels
        Get
            If dataType = SettingsCollection.SettingCollectionTypeEnum.RTCollection Then
                Return GetRTSettingValuesByKey(AppCommonKeys.ConfigProtectionLabels)
            Else
                Return GetSettingValuesByKey(AppCommonKeys.ConfigProtectionLabels)
            End If
        End Get
    End Property
#End Region


#Region "IIo Gen 10+"

    ' Define Input and Output counts in each application
    Public ReadOnly Property NumInputs As Integer Implements IIoGenApp.NumInputs
        Get
            ' Input and output counts are fixed constants here (16 and 12). They are not derived
            ' from the length of the label arrays read below.
            Return 16
        End Get
    End Property

    Public ReadOnly Property NumOutputs As Integer Implements IIoGenApp.NumOutputs
        Get
            Return 12
        End Get
    End Property

    ''' <summary>
    ''' Interface form that always reads the DACollection input labels.
    ''' </summary>
    Public ReadOnly Property InputLabels As String() Implements IIoGenApp.InputLabels
        Get
            Return InputLabels(SettingsCollection.SettingCollectionTypeEnum.DACollection)
        End Get
    End Property

    Public ReadOnly Property InputLabels(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As String() Implements IDGC2020HD.InputLabels
        Get
            If dataType = SettingsCollection.SettingCollectionTypeEnum.RTCollection Then
                Return GetRTSettingValuesByKey(AppCommonKeys.InputLabels)
            Else
                Return GetSettingValuesByKey(AppCommonKeys.InputLabels)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Interface form that always reads the DACollection output labels.
    ''' </summary>
    Public ReadOnly Property OutputLabels As String() Implements IIoGenApp.OutputLabels
        Get
            Return OutputLabels(SettingsCollection.SettingCollectionTypeEnum.DACollection)
        End Get
    End Property

    Public ReadOnly Property OutputLabels(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As String() Implements IDGC2020HD.OutputLabels
        Get
            If dataType = SettingsCollection.SettingCollectionTypeEnum.RTCollection Then
                Return GetRTSettingValuesByKey(AppCommonKeys.OutputLabels)
            Else
                Return GetSettingValuesByKey(AppCommonKeys.OutputLabels)
            End If
        End Get
    End Property

#End Region

#Region "IEthernetApp"

    ''' <summary>
    ''' Ethernet setting keys used by the Ethernet configuration code. In numeric order they are IP
    ''' 600110000, subnet 600110001, gateway 600110002 and DHCP 600110003, which differs from the
    ''' order of the properties.
    ''' </summary>
    Public ReadOnly Property IPAddrKey As String Implements IEthernetApp.IPAddrKey
        Get
            Return "600110000"
        End Get
    End Property

    Public ReadOnly Property GatewayKey As String Implements IEthernetApp.GatewayKey
        Get
            Return "600110002"
        End Get
    End Property

    Public ReadOnly Property SubnetKey As String Implements IEthernetApp.SubnetKey
        Get
            Return "600110001"
        End Get
    End Property

    Public ReadOnly Property UseDhcpKey As String Implements IEthernetApp.UseDhcpKey
        Get
            Return "600110003"
        End Get
    End Property

    ''' <summary>
    ''' No DNS keys are supplied: the property returns Nothing rather than an empty array, so
    ''' callers must test for Nothing before they enumerate it.
    ''' </summary>
    Public ReadOnly Property GetDNSkeys As String() Implements IEthernetApp.GetDNSkeys
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Save and activate/reboot use the shared CommonKeys values rather than device-specific keys.
    ''' </summary>
    Public ReadOnly Property SaveKey As String Implements IEthernetApp.SaveKey
        Get
            Return CommonKeys.Save
        End Get
    End Property

    Public ReadOnly Property Activate_RebootKey As String Implements IEthernetApp.Activate_RebootKey
        Get
            Return CommonKeys.Activate
        End Get
    End Property

#End Region

#Region "IFunctionDisabledApp"

    ''' <summary>
    ''' Returns True when the style number or module configuration means the given function must be
    ''' disabled. Any function not listed in the Select keeps False, meaning it stays enabled.
    ''' elementName is not read here. The AEM and CEM cases always query DACollection whatever
    ''' dataType is passed.
    ''' </summary>
    Public ReadOnly Property IsFunctionDisabledbyStyle(ByVal [function] As MainLibrary.FunctionListEnum, Optional ByVal elementName As String = "", Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.DACollection) As Boolean Implements IFunctionDisabledApp.IsFunctionDisabledbyStyle
        Get

            Dim result As Boolean = False

            Dim element As MainLibrary.FunctionListEnum = [function]

            Select Case element
                Case MainLibrary.FunctionListEnum.AutoSync
                    ' Auto sync is disabled only when the style reports NoAutoSync.
                    result = (AutoSync(dataType) = AutoSyncModes.NoAutoSync)
                Case MainLibrary.FunctionListEnum.ProtectionElements
                    ' Protection elements, AE set points and BF key points share one rule: all
                    ' three are disabled together when generator protection is Standard.
                    result = (GenProtection(dataType) = GenProtectionModes.Standard)
                Case MainLibrary.FunctionListEnum.AesetPoints
                    result = (GenProtection(dataType) = GenProtectionModes.Standard)
                Case MainLibrary.FunctionListEnum.BfkeyPoints
                    result = (GenProtection(dataType) = GenProtectionModes.Standard)
                Case MainLibrary.FunctionListEnum.IEEE2030
                    Dim genProt As DGC_2020HD.IDGC2020HD.GenProtectionModes = GenProtection(dataType)
                    Dim busInput As DGC_2020HD.IDGC2020HD.BusInputs = BusInputStyle(dataType)

                    ' Disabled when generator protection is 0 or Enhanced, or when the bus input
                    ' is Basic. For example, Enhanced protection disables it whatever the bus
                    ' input is.
                    result = (genProt = 0) OrElse (genProt = GenProtectionModes.Enhanced) OrElse (busInput = BusInputs.Basic)
                Case MainLibrary.FunctionListEnum.TieBreaker
                    ' The tie breaker function is disabled whenever TieBreakerConfigured returns
                    ' True for this collection.
                    result = TieBreakerConfigured(dataType)
                Case MainLibrary.FunctionListEnum.HMI
                    result = Not IsTouchscreenEnabled(dataType)
                Case MainLibrary.FunctionListEnum.NoHMI
                    result = Not IsHMIPresent(dataType)
                Case MainLibrary.FunctionListEnum.CommunicationOptions
                    ' Only the Dual Ethernet option counts as redundant. For a connected device,
                    ' the runtime flag _isRedundantEthernet must also be True; when offline the
                    ' style alone decides.
                    Dim redundant As Boolean = EthernetOption(dataType) = EthernetOptions.Dual

                    'disable if not true
                    Dim hmi As Boolean = True
                    If redundant AndAlso IsConnected Then hmi = _isRedundantEthernet

                    ' Returns directly instead of through result. Traces: not Dual gives True
                    ' (disabled); Dual and offline gives False; Dual, connected and the flag False
                    ' gives Not (True And False), which is True.
                    Return Not (redundant And hmi)
                Case MainLibrary.FunctionListEnum.VRMX1
                    ' VRM 1 is disabled if the module is not enabled, and also whenever a tie
                    ' breaker is configured, even with VRM 1 enabled.
                    result = Not VrmEnabled(IVRMex.VrmModules.Vrm1, dataType) OrElse TieBreakerConfigured(dataType)
                Case MainLibrary.FunctionListEnum.VRMX1Crowbar
                    ' The Crowbar, EDM and RTD options first reuse the VRMX1 rule through a
                    ' recursive call with the same dataType, so they are disabled whenever VRM 1
                    ' is.
                    Dim vrmFunction As Boolean = Not IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.VRMX1, , dataType)
                    Dim style As String = Me.GetSettingValue("VRMStyleNumber.Crowbar", dataType)

                    ' Crowbar also needs the VRMStyleNumber.Crowbar character to be exactly "1".
                    ' The setting is read by its name, not by a numeric key.
                    result = Not vrmFunction OrElse Not style.Equals("1")
                Case MainLibrary.FunctionListEnum.VRMX1EDM
                    Dim vrmFunction As Boolean = Not IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.VRMX1, , dataType)
                    Dim style As String = Me.GetSettingValue("VRMStyleNumber.EDM", dataType)

                    ' The EDM option needs the letter "E" in its style position, not "1" like
                    ' Crowbar and RTD.
                    result = Not vrmFunction OrElse Not style.Equals("E")
                Case MainLibrary.FunctionListEnum.VRMX1RTD
                    Dim vrmFunction As Boolean = Not IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.VRMX1, , dataType)
                    Dim style As String = Me.GetSettingValue("VRMStyleNumber.RTD", dataType)

                    result = Not vrmFunction OrElse Not style.Equals("1")
                Case MainLibrary.FunctionListEnum.AEMX1
                    ' Disabled unless the module can be enabled and is enabled. OrElse skips
                    ' AemEnabled once CanEnableAem fails.
                    result = Not CanEnableAem(AemModules.Aem1, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection) OrElse Not AemEnabled(AemModules.Aem1, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection)

                Case MainLibrary.FunctionListEnum.AEMX2
                    result = Not CanEnableAem(AemModules.Aem2, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection) OrElse Not AemEnabled(AemModules.Aem2, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection)

                Case MainLibrary.FunctionListEnum.AEMX3
                    result = Not CanEnableAem(AemModules.Aem3, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection) OrElse Not AemEnabled(AemModules.Aem3, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection)

                Case MainLibrary.FunctionListEnum.AEMX4
                    result = Not CanEnableAem(AemModules.Aem4, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection) OrElse Not AemEnabled(AemModules.Aem4, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection)
                Case MainLibrary.FunctionListEnum.CemX1
                    ' CEM modules use only the enabled check, with no CanEnable step, and always
                    ' on DACollection.
                    result = Not CemEnabled(ICEMex.CemModules.Cem1, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection)
                Case MainLibrary.FunctionListEnum.CemX2
                    result = Not CemEnabled(ICEMex.CemModules.Cem2, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection)
                Case MainLibrary.FunctionListEnum.CemX3
                    result = Not CemEnabled(ICEMex.CemModules.Cem3, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection)
                Case MainLibrary.FunctionListEnum.CemX4
                    result = Not CemEnabled(ICEMex.CemModules.Cem4, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DACollection)
                Case MainLibrary.FunctionListEnum.LoadAnticipation
                    ' Load anticipation, unlike the module cases, honours the dataType passed in.
                    result = Not IsLoadAnticipationEnabled(dataType)
            End Select

            Return result

        End Get
    End Property

#End Region

    ''' <summary>
    ''' Returns an empty string for any collection type.
    ''' </summary>
    Public ReadOnly Property DeviceNameWithApplication(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.DACollection) As String Implements IFunctionDisabledApp.DeviceNameWithApplication
        Get
            Return ""
        End Get
    End Property

#Region "BaseDomain Overrides"

    ''' <summary>
    ''' The base class is told the device has four setting groups.
    ''' </summary>
    Public Overrides ReadOnly Property NUM_SETTING_GROUPS As Integer
        Get
            Return 4
        End Get
    End Property

    ''' <summary>
    ''' Maximum transmit packet size, taken from the MAX_TX_PACKET_SIZE constant.
    ''' </summary>
    Public Overrides ReadOnly Property MaxTxPacketSize As Integer
        Get
            Return MAX_TX_PACKET_SIZE
        End Get
    End Property

    Public Overrides ReadOnly Property DeviceIDSettingName As String
        Get
            ' The setting named "DeviceName" is what identifies the device.
            Return "DeviceName"
        End Get
    End Property

    Public Overrides ReadOnly Property DatabaseStrings As DataLibrary.IDatabaseStrings
        Get
            ' The database path is written into the shared strings object on every read, so each
            ' caller sees the current DatabaseFileNamenPath. This would throw once DestroyObjects
            ' has cleared _databaseStrings.
            _databaseStrings.DatabaseNamenPath = DatabaseFileNamenPath
            Return _databaseStrings
        End Get
    End Property

    Public Overrides ReadOnly Property SystemUnits(Optional ByVal settingType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.DACollection) As IApplication.SystemUnitModes
        Get
            ' Passes unit key 500000001 to the base implementation, which resolves the unit mode
            ' from that setting.
            Return MyBase.SystemUnits("500000001", settingType)
        End Get
    End Property

    Public Overrides ReadOnly Property ProgramData As IProgramData
        Get
            Return _programData
        End Get
    End Property

    ''' <summary>
    ''' The _rules, _security, _mainMDIViewController and _version fields returned by these
    ''' accessors are set to Nothing by DestroyObjects, so these properties return Nothing after
    ''' teardown.
    ''' </summary>
    Public Overrides ReadOnly Property CustomAppRules As Basler.DeviceLibrary.ICustomAppRules
        Get
            Return _rules
        End Get
    End Property

    Protected Overrides ReadOnly Property MainMDIViewController As IMainMDIViewController
        Get
            Return _mainMDIViewController
        End Get
    End Property

    Public Overrides ReadOnly Property PrintInLandscape As Boolean
        Get
            ' Printed output for this device is always laid out in landscape.
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property Security As Basler.DeviceLibrary.ISecurity
        Get
            Return _security
        End Get
    End Property

    Public Overrides ReadOnly Property Version As Basler.Utilities.VersionUtils.BaslerVersion
        Get
            Return _version
        End Get
    End Property

    Public Overrides ReadOnly Property UseLanguageInfo(Optional ByVal forceRead As Boolean = False) As Boolean
        Get
            ' Language info and font info are reported as unused, whatever forceRead is.
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property UseFontInfo(Optional ByVal forceRead As Boolean = False) As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Modem connections bypass the base implementation and go straight to ServiceManager with the
    ''' modem-specific RT thread timeout. All other methods use the base CreateConnection.
    ''' </summary>
    Protected Overrides Function CreateConnection(ByVal connMethod As IConnection.ConnectionMethod, ByVal deviceParams As DeviceDirectory) As Boolean
        If connMethod = IConnection.ConnectionMethod.Modem Then
            Return ServiceManager.CreateConnection(connMethod, deviceParams, False, Nothing, False, RT_THREAD_TIMEOUT_FOR_MODEM)
        Else
            Return MyBase.CreateConnection(connMethod, deviceParams)
        End If
    End Function

    ''' <summary>
    ''' Drops references to the helper objects created for this domain. Accessors that return these
    ''' fields give Nothing afterwards.
    ''' </summary>
    Protected Overrides Sub DestroyObjects()
        _security = Nothing
        _rules = Nothing
        _mainMDIViewController = Nothing
        _version = Nothing
        _databaseStrings = Nothing
        _customComboDataFactory = Nothing
    End Sub

    ''' <summary>
    ''' For the listed dialout, SOE and email screen objects, the setting data is a bitmask over
    ''' binary points. It is exported as a comma-separated list of their descriptions instead of raw
    ''' data. Every other screen object uses the base export.
    ''' </summary>
    Protected Overrides Function GetCustomSettingExportData(ByVal setting As SettingsCollection.SettingItem, ByVal screenObj As ScreenObjectCollection.ScreenObjectItem) As String
        Select Case screenObj.ObjectID
            Case "ModemSettingsVi:DialoutConditions", "SOEConfigView__:uiSOEPoints;1-2", "SOEConfigView__:uiSOEPoints;3+", "EmailView______:DialoutConditions"
                Dim data As String = setting.Data
                Dim description As String = String.Empty
                Dim isFirst As Boolean = True

                ' Set bits are listed LSB first, and each bit index is used directly as an index
                ' into Dac.BinaryPoints. That list needs an entry for the highest set bit.
                ' Example: bits 0 and 3 set give "desc0, desc3".
                For Each bitIndex As Integer In BinaryUtils.GetSetBitsFromByteArray(data, BinaryUtils.BitOrderingEnum.LsbFirst)
                    If isFirst Then
                        isFirst = False
                        ' The first description is taken without a separator. Each later one is
                        ' appended after ", ".
                        description = GetDescFromSettingNameRef(Dac.BinaryPoints(bitIndex).Description, SettingsCollection.SettingCollectionTypeEnum.DACollection)
                    Else
                        description = String.Format("{0}, {1}", description, GetDescFromSettingNameRef(Dac.BinaryPoints(bitIndex).Description, SettingsCollection.SettingCollectionTypeEnum.DACollection))
                    End If
                Next

                ' No set bits, or descriptions that all resolve to blank, export as "None" rather
                ' than an empty cell.
                If String.IsNullOrWhiteSpace(description) Then
                    description = "None"
                End If

                Return description
            Case Else
                Return MyBase.GetCustomSettingExportData(setting, screenObj)
        End Select
    End Function

    Protected Overrides Sub UpdateCustomWorkObject(ByRef workObject As ScreenObjectCollection.ScreenObjectItem)
        ' Passes the work object to the combo data factory through the CustomComboDataFactory
        ' property, not the field; the method name UpdataCustomComboData is as the factory defines
        ' it.
        Me.CustomComboDataFactory.UpdataCustomComboData(workObject)
    End Sub

    Public Overrides Function GetDeviceLogicRules() As IDeviceLogicRules
        ' Each call builds a new rules object and initializes it with this domain before returning
        ' it, so callers never share an instance.
        Dim rules As New DeviceLogicRules()
        rules.Initialize(Me)
        Return rules
    End Function

    Public Overrides Function GetConfigurationMembership(ByVal settingName As String, ByVal attributeName As String) As String
        ' Configuration membership lookups are passed on to the attributes helper.
        Return _attributesHelper.GetConfigurationMembership(settingName, attributeName)
    End Function

    ''' <summary>
    ''' Uses the same modem timeout constant that CreateConnection passes for modem connections, so
    ''' the two stay consistent.
    ''' </summary>
    Public Overrides Function GetRTThreadTimeoutMsec(ByVal connMethod As IConnection.ConnectionMethod) As Integer
        If connMethod = IConnection.ConnectionMethod.Modem Then
            Return RT_THREAD_TIMEOUT_FOR_MODEM
        Else
            Return MyBase.GetRTThreadTimeoutMsec(connMethod)
        End If
    End Function

    ''' <summary>
    ''' ConfigureEthernet is handled here and returns early, so the base ProcessShellCommand never
    ''' sees it. Every other command goes to the base.
    ''' </summary>
    Public Overrides Sub ProcessShellCommand(ByVal command As ShellCommands.Command, Optional ByVal e As CancelEventArgs = Nothing)
        Select Case command
            Case ShellCommands.Command.ConfigureEthernet
                ' An Ethernet option of 0 in the DACollection opens the local Ethernet
                ' configuration dialog. Any other option goes to the base CommConfigureEthernet.
                If EthernetOption(SettingsCollection.SettingCollectionTypeEnum.DACollection) = 0 Then
                    If TypeOf Me Is IEthernetApp Then
                        ' This class implements IEthernetApp, so the type check passes. Call lets
                        ' Initialize run on a new controller without storing it in a variable.
                        Call New EthernetConfigurationController().Initialize(Me, Me.MainMDIViewController.View)
                        Return
                    End If
                    log.Verbose("This plugin does not implement the IEthernet interface")
                    Return
                End If
                MyBase.CommConfigureEthernet()
                Return
        End Select
        MyBase.ProcessShellCommand(command, e)
    End Sub

#End Region

End Class
