' Exposes the device's stored configuration as typed properties. Most getters pick a numeric
' setting key and read its string value from either the real-time collection or the settings
' collection, depending on dataType. They then convert that string to an enum or a Boolean. The
' breaker properties all derive from SystemBreakerConfiguration, and their overloads that take a
' mode let callers judge a candidate mode without reading any setting. Conversion failures from
' CInt or CBool reach the caller, except in BatteryCharger2CanbusType, which catches them.
#Region " Imports "

Imports System.ComponentModel
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.Utilities

#End Region

Partial Public Class Domain
    Inherits BaseDomain
    Implements IDGC2020HD, IEthernetApp, IFunctionDisabledApp, IIoGenApp, IConfigElement, IConfigProtect, IRS485App, ICEMex, IAEMex, IVRMex, IRTM, IRegisteredMetering, ICustomCurveApp, I87TapApp, IUFLimiter, IRegulation, IAutoTune

#Region " Private Fields "

#End Region

#Region " Properties "

#Region "SUPPLIERS SPECIFIC"
    ''' <summary>
    ''' Reads key 600942100 from the collection chosen by dataType and casts it to the charger enum.
    ''' Every failure in the Try, such as a non-numeric or empty value, is logged and yields None
    ''' instead of an exception. The enum cast does not check range, so a numeric value with no
    ''' matching member passes through unchanged.
    ''' </summary>
    Public ReadOnly Property BatteryCharger2CanbusType(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As IDGC2020HD.BatteryChargerCanbusTypes Implements IDGC2020HD.BatteryCharger2CanbusType
        Get
            Try
                Dim value As String
                If dataType = SettingCollectionTypeEnum.RealTime Then
                    value = GetRTSettingValueByKey("600942100")
                Else
                    value = GetSettingValueByKey("600942100")
                End If
                ' CInt throws on an empty or non-numeric string, which lands in the Catch; CType
                ' to an enum never throws.
                Return CType(CInt(value), IDGC2020HD.BatteryChargerCanbusTypes)
            Catch ex As Exception
                log.Error(ex)
            End Try
            Return IDGC2020HD.BatteryChargerCanbusTypes.None
        End Get
    End Property

#End Region

#Region "INPUT SPECIFIC"
    ''' <summary>
    ''' These input-mode getters take no dataType and always ask GetInputMode for the RealTime
    ''' collection, so they reflect the live device rather than edited settings. Only the key
    ''' differs between them.
    ''' </summary>
    Public ReadOnly Property ATSInput() As IDGC2020HD.InputModes Implements IDGC2020HD.ATSInput
        Get
            Return GetInputMode("1900900", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property BattleInput() As IDGC2020HD.InputModes Implements IDGC2020HD.BattleInput
        Get
            Return GetInputMode("1901100", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property GroundedDeltaInput() As IDGC2020HD.InputModes Implements IDGC2020HD.GroundedDeltaInput
        Get
            Return GetInputMode("1901000", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property SingleACInput() As IDGC2020HD.InputModes Implements IDGC2020HD.SingleACInput
        Get
            Return GetInputMode("1901400", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property SinglePhaseInput() As IDGC2020HD.InputModes Implements IDGC2020HD.SinglePhaseInput
        Get
            Return GetInputMode("1901300", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property BatteryChargerFailInput() As IDGC2020HD.InputModes Implements IDGC2020HD.BatteryChargerFailInput
        Get
            Return GetInputMode("1901500", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property LowCoolantLevelInput() As IDGC2020HD.InputModes Implements IDGC2020HD.LowCoolantLevelInput
        Get
            Return GetInputMode("1901600", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property

    Public ReadOnly Property FuelLeakDetectInput() As IDGC2020HD.InputModes Implements IDGC2020HD.FuelLeakDetectInput
        Get
            Return GetInputMode("1901700", SettingCollectionTypeEnum.RealTime)
        End Get
    End Property
#End Region

#Region "J1939 SPECIFIC"

    'ECU SUPPORT
    Public ReadOnly Property EcuSupport(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020HD.EcuSupport
        Get
            ' Both support flags count only the exact string "1" as True. "0", an empty string,
            ' "True" or any other text all give False, so a missing value reads as disabled rather
            ' than throwing.
            Dim enabled As String = String.Empty
            If dataType = SettingCollectionTypeEnum.RealTime Then
                enabled = GetRTSettingValueByKey("600940000")
            Else
                enabled = GetSettingValueByKey("600940000")
            End If
            ' This is a string comparison, not a numeric conversion, so " 1" or "01" would read as
            ' False.
            Return (enabled = "1")
        End Get
    End Property

    'DTC SUPPORT
    Public ReadOnly Property DtcSupport(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020HD.DtcSupport
        Get
            Dim enabled As String = String.Empty
            If dataType = SettingCollectionTypeEnum.RealTime Then
                enabled = GetRTSettingValueByKey("600940001")
            Else
                enabled = GetSettingValueByKey("600940001")
            End If
            Return (enabled = "1")
        End Get
    End Property

    'ECU COMS FAIL PRE ALARM
    Public ReadOnly Property EcuComsFailPreAlm() As Boolean Implements IDGC2020HD.EcuComsFailPreAlm
        Get
            ' Read from the real-time collection only; there is no dataType overload for this
            ' alarm flag.
            Dim enabled As String
            enabled = GetRTSettingValueByKey("600940047")
            Return (enabled = "1")
        End Get
    End Property

#End Region

#Region "SYSTEM BREAKER SPECIFIC"

    ''' <summary>
    ''' Treats a generator breaker as present for every mode except None, TieBreakerControl and
    ''' TieAndTieBreakerControl. GenAndTieBreakerControl therefore counts as having one, and so does
    ''' any numeric value outside the enum, because it falls to Case Else.
    ''' </summary>
    Public ReadOnly Property GenBreakerConfigured(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020HD.GenBreakerConfigured
        Get
            Dim breakerConfig As IDGC2020HD.SystemBreakerConfigurationModes = SystemBreakerConfiguration(dataType)
            Select Case breakerConfig
                Case IDGC2020HD.SystemBreakerConfigurationModes.None, IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl, IDGC2020HD.SystemBreakerConfigurationModes.TieAndTieBreakerControl
                    Return False
                Case Else
                    Return True
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Resolves the mode through the overridable SystemBreakerConfiguration and delegates to the
    ''' mode-based overload, so both overloads share one rule.
    ''' </summary>
    Public ReadOnly Property GroupBreakerConfigured(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020HD.GroupBreakerConfigured
        Get
            Dim breakerConfig As IDGC2020HD.SystemBreakerConfigurationModes = SystemBreakerConfiguration(dataType)
            Return GroupBreakerConfigured(breakerConfig)
        End Get
    End Property

    ''' <summary>
    ''' True only for the four group-breaker modes. GenGroupAndMainsBreakerControl also satisfies
    ''' MainsBreakerConfigured, so a caller can find both group and mains true at once.
    ''' </summary>
    Public ReadOnly Property GroupBreakerConfigured(ByVal bkrConfig As IDGC2020HD.SystemBreakerConfigurationModes) As Boolean Implements IDGC2020HD.GroupBreakerConfigured
        Get
            Select Case bkrConfig
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndGroupBreakerControl, IDGC2020HD.SystemBreakerConfigurationModes.GenAndGroupBreakerControlWithLoadBus, _
                     IDGC2020HD.SystemBreakerConfigurationModes.GenGroupAndMainsBreakerControl, IDGC2020HD.SystemBreakerConfigurationModes.GenAndGroupBreakerToSegmentedSystem
                    Return True

                Case Else
                    Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Same delegation pattern as GroupBreakerConfigured: read the mode once, then classify it with
    ''' the overload below.
    ''' </summary>
    Public ReadOnly Property MainsBreakerConfigured(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020HD.MainsBreakerConfigured
        Get
            Dim breakerConfig As IDGC2020HD.SystemBreakerConfigurationModes = SystemBreakerConfiguration(dataType)
            Return MainsBreakerConfigured(breakerConfig)
        End Get
    End Property

    ''' <summary>
    ''' True for the three modes with a mains breaker. The segmented-system and tie modes are all
    ''' False here.
    ''' </summary>
    Public ReadOnly Property MainsBreakerConfigured(ByVal bkrConfig As IDGC2020HD.SystemBreakerConfigurationModes) As Boolean Implements IDGC2020HD.MainsBreakerConfigured
        Get
            Select Case bkrConfig
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndMainsBreakerControl, IDGC2020HD.SystemBreakerConfigurationModes.GenAndMainsBreakerControlWithLoadBus, _
                     IDGC2020HD.SystemBreakerConfigurationModes.GenGroupAndMainsBreakerControl
                    Return True

                Case Else
                    Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' True for TieBreakerControl or TieAndTieBreakerControl. GenAndTieBreakerControl is
    ''' deliberately excluded here but is counted by TieBreaker2Configured.
    ''' </summary>
    Public ReadOnly Property TieBreakerConfigured(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020HD.TieBreakerConfigured
        Get
            Dim breakerConfig As IDGC2020HD.SystemBreakerConfigurationModes = SystemBreakerConfiguration(dataType)
            Return (breakerConfig = IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl OrElse breakerConfig = IDGC2020HD.SystemBreakerConfigurationModes.TieAndTieBreakerControl)
        End Get
    End Property

    ''' <summary>
    ''' The second tie breaker is reported only when ActiveCCData's CCValue is at least 5. With
    ''' CCValue 4 this returns False even for TieAndTieBreakerControl, and the breaker mode is not
    ''' read at all. With CCValue 5, GenAndTieBreakerControl or TieAndTieBreakerControl gives True.
    ''' </summary>
    Public ReadOnly Property TieBreaker2Configured(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020HD.TieBreaker2Configured
        Get
            Dim ccdata = ActiveCCData(dataType)
            If ccdata.CCValue < 5 Then
                Return False
            End If

            Dim breakerConfig As IDGC2020HD.SystemBreakerConfigurationModes = SystemBreakerConfiguration(dataType)
            Return (breakerConfig = IDGC2020HD.SystemBreakerConfigurationModes.GenAndTieBreakerControl OrElse
                    breakerConfig = IDGC2020HD.SystemBreakerConfigurationModes.TieAndTieBreakerControl)
        End Get
    End Property

    ''' <summary>
    ''' Reads key 600870314, a different setting from the one SystemBreakerConfiguration uses
    ''' (600870309). None of the Configured, Description or Diagram properties here consult this
    ''' value. The key is first resolved to a setting name, and the value is then fetched by name
    ''' from the collection selected by dataType.
    ''' </summary>
    Public ReadOnly Property ActiveSystemBreakerConfiguration(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As IDGC2020HD.SystemBreakerConfigurationModes Implements IDGC2020HD.ActiveSystemBreakerConfiguration
        Get
            Dim settingName As String = String.Empty
            Dim settingKey As String = "600870314"
            settingName = GetSettingName(settingKey)
            ' CInt throws InvalidCastException if the setting is empty or non-numeric, and this
            ' getter has no Catch.
            Dim mode As IDGC2020HD.SystemBreakerConfigurationModes = CType(CInt(GetSettingValue(settingName, dataType)), IDGC2020HD.SystemBreakerConfigurationModes)
            Return mode
        End Get
    End Property

    ''' <summary>
    ''' The single source of the breaker mode for every derived breaker property in this class.
    ''' Because it is Overridable, a subclass that overrides it changes GenBreakerConfigured, the
    ''' Description and the Diagram along with it. It uses the same key-to-name-to-value lookup as
    ''' ActiveSystemBreakerConfiguration.
    ''' </summary>
    Public Overridable ReadOnly Property SystemBreakerConfiguration(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As IDGC2020HD.SystemBreakerConfigurationModes Implements IDGC2020HD.SystemBreakerConfiguration
        Get
            Dim settingName As String = String.Empty
            Dim settingKey As String = "600870309"
            settingName = GetSettingName(settingKey)
            Dim mode As IDGC2020HD.SystemBreakerConfigurationModes = CType(CInt(GetSettingValue(settingName, dataType)), IDGC2020HD.SystemBreakerConfigurationModes)
            Return mode
        End Get
    End Property


    ''' <summary>
    ''' Reads key 600870310 from the chosen collection. CBool on a string accepts "True" or "False"
    ''' as well as numeric text, where "0" is False and any other number is True. An empty string
    ''' makes CBool throw.
    ''' </summary>
    Public ReadOnly Property SystemBreakerSwapBus1Bus2(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As Boolean Implements IDGC2020HD.SystemBreakerSwapBus1Bus2
        Get
            Dim setting As String = String.Empty

            If dataType = SettingCollectionTypeEnum.RealTime Then
                setting = GetRTSettingValueByKey("600870310")
            Else
                setting = GetSettingValueByKey("600870310")
            End If
            Return CBool(setting)
        End Get
    End Property

    ''' <summary>
    ''' Localizes the currently configured mode by reading it and passing it to the mode-based
    ''' overload.
    ''' </summary>
    Public ReadOnly Property SystemBreakerConfigurationDescription(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As String Implements IDGC2020HD.SystemBreakerConfigurationDescription
        Get
            Dim mode As IDGC2020HD.SystemBreakerConfigurationModes = SystemBreakerConfiguration(dataType)
            Return SystemBreakerConfigurationDescription(mode)
        End Get
    End Property

    ''' <summary>
    ''' Maps each mode to a localized string through MLString.ml_string, passing a string id and an
    ''' English fallback. A value with no matching Case leaves description as String.Empty, so an
    ''' unknown mode yields an empty string rather than an exception.
    ''' </summary>
    Public ReadOnly Property SystemBreakerConfigurationDescription(ByVal bkrConfig As IDGC2020HD.SystemBreakerConfigurationModes) As String Implements IDGC2020HD.SystemBreakerConfigurationDescription
        Get
            Dim description As String = String.Empty
            Select Case bkrConfig
                Case IDGC2020HD.SystemBreakerConfigurationModes.None
                    description = MLString.ml_string(11526, "No Breaker Control")
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenBreakerControl
                    description = MLString.ml_string(11527, "Generator Breaker Control")
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndMainsBreakerControl
                    description = MLString.ml_string(11528, "Generator and Mains Breaker Control")
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndMainsBreakerControlWithLoadBus
                    description = MLString.ml_string(11529, "Generator and Mains Breaker Control with Load Bus")
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndGroupBreakerControl
                    description = MLString.ml_string(13343, "Generator and Group Breaker")
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndGroupBreakerControlWithLoadBus
                    description = MLString.ml_string(13344, "Generator and Group Breaker With Load Bus")
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenGroupAndMainsBreakerControl
                    description = MLString.ml_string(16274, "Generator, Group, and Mains Breaker")
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenBreakerToSegmentedSystem
                    description = MLString.ml_string(13346, "Generator Breaker to Segmented System")
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndGroupBreakerToSegmentedSystem
                    description = MLString.ml_string(13347, "Generator and Group Breaker to Segmented System")
                Case IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl
                    description = MLString.ml_string(13348, "Tie Breaker Control")
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndTieBreakerControl
                    description = MLString.ml_string(17588, "Generator and Tie Breaker Control")
                Case IDGC2020HD.SystemBreakerConfigurationModes.TieAndTieBreakerControl
                    description = MLString.ml_string(17589, "Tie Breaker and Tie Breaker Control")
            End Select

            Return description
        End Get
    End Property

    ''' <summary>
    ''' Builds the diagram for the current mode. It passes dataType on, so the bus-swap flag is read
    ''' from the same collection as the mode, and it never requests the base image.
    ''' </summary>
    Public ReadOnly Property SystemBreakerConfigurationDiagram(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As System.Drawing.Image Implements IDGC2020HD.SystemBreakerConfigurationDiagram
        Get
            Dim mode As IDGC2020HD.SystemBreakerConfigurationModes = SystemBreakerConfiguration(dataType)
            Return SystemBreakerConfigurationDiagram(dataType, mode, False)
        End Get
    End Property

    ''' <summary>
    ''' Composes an embedded-resource file name from a mode prefix and a suffix. For example,
    ''' GenAndMainsBreakerControl with swap False gives "GenMainsBreakerControl_V1.png", and with
    ''' swap True gives "GenMainsBreakerControl_V2.png". With useBaseVersion it gives
    ''' "BaseGenMainsBreakerControl.png", and the swap setting is not read. Some prefixes, such as
    ''' GenMainsBreakerControl and GenAndTieBreaker, differ from the enum names, so new image
    ''' resources must follow this table.
    ''' </summary>
    Public ReadOnly Property SystemBreakerConfigurationDiagram(dataType As SettingCollectionTypeEnum, bkrConfig As IDGC2020HD.SystemBreakerConfigurationModes,
                                                               Optional useBaseVersion As Boolean = False) As System.Drawing.Image Implements IDGC2020HD.SystemBreakerConfigurationDiagram
        Get
            Dim imageName As String
            Dim prefix As String

            Select Case bkrConfig
                Case IDGC2020HD.SystemBreakerConfigurationModes.None
                    prefix = "NoBreakerControl"
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenBreakerControl
                    prefix = "GenBreakerControl"
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndMainsBreakerControl
                    prefix = "GenMainsBreakerControl"
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndMainsBreakerControlWithLoadBus
                    prefix = "GenMainsBreakerControlWithLoadBus"
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndGroupBreakerControl
                    prefix = "GenAndGroupBreakerControl"
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndGroupBreakerControlWithLoadBus
                    prefix = "GenAndGroupBreakerControlWithLoadBus"
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenGroupAndMainsBreakerControl
                    prefix = "GenGroupAndMainsBreakerControl"
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenBreakerToSegmentedSystem
                    prefix = "GenBreakerToSegmentedSystem"
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndGroupBreakerToSegmentedSystem
                    prefix = "GenAndGroupBreakerToSegmentedSystem"
                Case IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl
                    prefix = "TieBreakerControl"
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndTieBreakerControl
                    prefix = "GenAndTieBreaker"
                Case IDGC2020HD.SystemBreakerConfigurationModes.TieAndTieBreakerControl
                    prefix = "TieAndTieBreaker"
                ' Unlike the Description overload, an unmatched mode throws here, because no image
                ' name can be built for it.
                Case Else
                    Throw New Exception("Unknown Breaker Configuration Mode!")
            End Select

            If useBaseVersion Then
                prefix = "Base" & prefix
                imageName = ".png"
            Else
                Dim SwapBus1Bus2 As Boolean
                SwapBus1Bus2 = SystemBreakerSwapBus1Bus2(dataType)

                If SwapBus1Bus2 = False Then
                    imageName = "_V1.png"
                Else
                    imageName = "_V2.png"
                End If
            End If

            ' Whatever GetEmbeddedImage does for a name with no matching resource is what the
            ' caller receives.
            Return ResourceUtilities.GetEmbeddedImage(String.Format("{0}{1}", prefix, imageName))
        End Get
    End Property

#End Region

#Region "SPEED"
    ''' <summary>
    ''' Key 1908800 is the same for both collections; only the lookup method changes. A non-numeric
    ''' value makes CInt throw.
    ''' </summary>
    Public ReadOnly Property SpeedSignalSource(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As IDGC2020HD.SpeedSignalSourceModes Implements IDGC2020HD.SpeedSignalSource
        Get
            Dim source As String = String.Empty
            If dataType = SettingCollectionTypeEnum.RealTime Then
                source = GetRTSettingValueByKey("1908800")
            Else
                source = GetSettingValueByKey("1908800")
            End If
            Return CType(CInt(source), IDGC2020HD.SpeedSignalSourceModes)
        End Get
    End Property
#End Region

#Region "METERING SPECIFIC"

    ''' <summary>
    ''' Each source uses a different key per collection. For example, Bus2 reads 408103074 in real
    ''' time and 501000200 from settings. Generator uses the same pair of keys as
    ''' GeneratorConnection, so the two properties agree for that source. Any other
    ''' SourceConfiguration value throws ArgumentException before any setting is read.
    ''' </summary>
    Public ReadOnly Property BusVoltageConnection(bus As IDGC2020HD.SourceConfiguration, Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As IDGC2020HD.GeneratorConnectionModes _
        Implements IDGC2020HD.BusVoltageConnection
        Get
            Dim connection As String = String.Empty
            Dim settingKey As String = String.Empty

            Select Case bus
                Case IDGC2020HD.SourceConfiguration.Bus1
                    If dataType = SettingCollectionTypeEnum.RealTime Then
                        settingKey = "408103070"
                    Else
                        settingKey = "501000100"
                    End If

                Case IDGC2020HD.SourceConfiguration.Bus2
                    If dataType = SettingCollectionTypeEnum.RealTime Then
                        settingKey = "408103074"
                    Else
                        settingKey = "501000200"
                    End If

                Case IDGC2020HD.SourceConfiguration.Generator
                    If dataType = SettingCollectionTypeEnum.RealTime Then
                        settingKey = "408103066"
                    Else
                        settingKey = "501000000"
                    End If

                Case Else
                    Throw New ArgumentException(String.Format("source {0} is not valid", bus))

            End Select

            If Not String.IsNullOrEmpty(settingKey) Then
                If dataType = SettingCollectionTypeEnum.RealTime Then
                    connection = GetRTSettingValueByKey(settingKey)
                Else
                    connection = GetSettingValueByKey(settingKey)
                End If
            End If

            ' An empty connection string reaching CInt throws InvalidCastException.
            Return CType(CInt(connection), IDGC2020HD.GeneratorConnectionModes)
        End Get
    End Property

    ''' <summary>
    ''' Real-time and settings values live under different keys (408103066 and 501000000), matching
    ''' the Generator case of BusVoltageConnection.
    ''' </summary>
    Public ReadOnly Property GeneratorConnection(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As IDGC2020HD.GeneratorConnectionModes _
        Implements IDGC2020HD.GeneratorConnection
        Get
            Dim connection As String = String.Empty
            If dataType = SettingCollectionTypeEnum.RealTime Then
                connection = GetRTSettingValueByKey("408103066")
            Else
                connection = GetSettingValueByKey("501000000")
            End If

            Return CType(CInt(connection), IDGC2020HD.GeneratorConnectionModes)
        End Get
    End Property

    ''' <summary>
    ''' One key, 502000000, serves both collections; dataType only switches between the real-time
    ''' and settings lookups.
    ''' </summary>
    Public ReadOnly Property GenCTConnection(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As IDGC2020HD.GenCTConnectionModes _
        Implements IDGC2020HD.GenCTConnection
        Get
            Dim connection As String = String.Empty
            If dataType = SettingCollectionTypeEnum.RealTime Then
                connection = GetRTSettingValueByKey("502000000")
            Else
                connection = GetSettingValueByKey("502000000")
            End If

            Return CType(CInt(connection), IDGC2020HD.GenCTConnectionModes)
        End Get

    End Property

    ''' <summary>
    ''' Maps each auxiliary CT to its key, 500000005 through 500000008. Starting connection at "-1"
    ''' means an AuxCT value outside the four cases skips the lookup and returns the enum value -1
    ''' instead of throwing. Callers should be ready for that value.
    ''' </summary>
    Public ReadOnly Property AuxCTConnection(ct As IDGC2020HD.AuxCT, Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As IDGC2020HD.AuxCTConnectionModes _
        Implements IDGC2020HD.AuxCTConnection
        Get
            Dim connection As String = CStr(-1)
            Dim settingKey As String = String.Empty
            Select Case ct
                Case IDGC2020HD.AuxCT.AuxCT1
                    settingKey = "500000005"

                Case IDGC2020HD.AuxCT.AuxCT2
                    settingKey = "500000006"

                Case IDGC2020HD.AuxCT.AuxCT3
                    settingKey = "500000007"

                Case IDGC2020HD.AuxCT.AuxCT4
                    settingKey = "500000008"

            End Select

            ' A settingKey that is still empty means no case matched, so the "-1" default is kept.
            If Not String.IsNullOrWhiteSpace(settingKey) Then
                If dataType = SettingCollectionTypeEnum.RealTime Then
                    connection = GetRTSettingValueByKey(settingKey)
                Else
                    connection = GetSettingValueByKey(settingKey)
                End If
            End If

            Return CType(CInt(connection), IDGC2020HD.AuxCTConnectionModes)
        End Get
    End Property

    Public ReadOnly Property NotApplicableString As String _
        Implements IDGC2020HD.NotApplicableString
        Get
            ' Localized not-applicable text with id 2062 and the fallback "NA", fetched fresh on
            ' each call.
            Return MLString.ml_string(2062, "NA")
        End Get
    End Property

    ''' <summary>
    ''' Maps "1" to True. "0", an empty string and any other text map to False, so a missing setting
    ''' never throws here. The Select is equivalent to comparing against "1", as EcuSupport does.
    ''' </summary>
    Public ReadOnly Property IdMissingEnabled(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As Boolean _
        Implements IDGC2020HD.IdMissingEnabled
        Get
            Dim enabled As String = String.Empty
            If dataType = SettingCollectionTypeEnum.RealTime Then
                enabled = GetRTSettingValueByKey("8388742")
            Else
                enabled = GetSettingValueByKey("8388742")
            End If

            Dim val As Boolean
            Select Case enabled
                Case "0"
                    val = False
                Case "1"
                    val = True
                Case Else
                    val = False
            End Select

            Return val
        End Get
    End Property

    ''' <summary>
    ''' Same mapping as IdMissingEnabled, applied to key 8388743.
    ''' </summary>
    Public ReadOnly Property IdRepeatEnabled(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As Boolean _
        Implements IDGC2020HD.IdRepeatEnabled
        Get
            Dim enabled As String = String.Empty
            If dataType = SettingCollectionTypeEnum.RealTime Then
                enabled = GetRTSettingValueByKey("8388743")
            Else
                enabled = GetSettingValueByKey("8388743")
            End If

            Dim val As Boolean
            Select Case enabled
                Case "0"
                    val = False
                Case "1"
                    val = True
                Case Else
                    val = False
            End Select

            Return val
        End Get
    End Property
#End Region
#End Region

#Region " AppRules "
    ''' <summary>
    ''' Declared Friend, but because it implements IDGC2020HD.Rules, any holder of the interface can
    ''' still read it.
    ''' </summary>
    Friend ReadOnly Property Rules As AppRules Implements IDGC2020HD.Rules
        Get
            Return _rules
        End Get
    End Property
#End Region

#Region "IDGC2020HD Implementations"

    ''' <summary>
    ''' Reports low line as enabled regardless of dataType or any setting.
    ''' </summary>
    Public ReadOnly Property IsLowLineEnabled(Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As Boolean _
        Implements IDGC2020HD.IsLowLineEnabled
        Get
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Reads the setting by its name through the single-argument GetSettingValue, so it has no
    ''' real-time variant. A value of 2, 3, 4 or 7 gives True; for example, 3 gives True and 5 gives
    ''' False. VB's non-short-circuit Or evaluates all four comparisons, which has no side effect
    ''' here.
    ''' </summary>
    Public ReadOnly Property IsDraleriaSpeedCommandSwitchEnabled() As Boolean Implements IDGC2020HD.IsDraleriaSpeedCommandSwitchEnabled
        Get
            Dim j1939startStopConfig As Integer = CInt(GetSettingValue("EcuConfig.J1939startStopConfig"))
            Return (j1939startStopConfig = 2) Or (j1939startStopConfig = 3) Or (j1939startStopConfig = 4) Or (j1939startStopConfig = 7)
        End Get
    End Property

    ''' <summary>
    ''' Reports every remote module as not enabled and active, whatever rm is. The explicit
    ''' interface implementation below forwards to this method, so callers through IDGC2020HD see
    ''' the same result.
    ''' </summary>
    Friend Function IsRMEnabledAndActive(rm As AppRules.RemoteModules) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Private implementation of the interface member, kept separate so the Friend method keeps its
    ''' own name and access.
    ''' </summary>
    Private Function IDGC2020HD_IsRMEnabledAndActive(rm As AppRules.RemoteModules) As Boolean Implements IDGC2020HD.IsRMEnabledAndActive
        Return IsRMEnabledAndActive(rm)
    End Function

    ''' <summary>
    ''' English system units force PSI with no lookup. Otherwise it reads key 500000002 through the
    ''' base class, passing settingType directly instead of branching between lookups. Bar and kPa
    ''' are returned as stored, and any other number, including a stored PSI, falls back to kPa. A
    ''' non-numeric value makes CInt throw.
    ''' </summary>
    Public ReadOnly Property PressureUnits(Optional ByVal settingType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As IDGC2020HD.MetricPressureUnits Implements IDGC2020HD.PressureUnits
        Get
            If SystemUnits(settingType) = IApplication.SystemUnitModes.English Then   'If English then use PSI.  No choice here.
                Return IDGC2020HD.MetricPressureUnits.PSI
            Else
                ' The Case labels compare the Integer from CInt against the enum members' numeric
                ' values.
                Select Case CInt(MyBase.GetSettingValueByKey("500000002", settingType))
                    Case IDGC2020HD.MetricPressureUnits.Bar
                        Return IDGC2020HD.MetricPressureUnits.Bar
                    Case IDGC2020HD.MetricPressureUnits.kPa
                        Return IDGC2020HD.MetricPressureUnits.kPa
                    Case Else
                        Return IDGC2020HD.MetricPressureUnits.kPa
                End Select
            End If
        End Get
    End Property

    ''' <summary>
    ''' Maps analog inputs 1 to 4 to keys spaced 300 apart (1909000, 1909300, 1909600, 1909900). As
    ''' in AuxCTConnection, an unmatched input keeps the "-1" default and returns the enum value -1
    ''' without reading a setting.
    ''' </summary>
    Public ReadOnly Property AnalogInputType(input As IDGC2020HD.AnalogInputs, Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.Settings) As IDGC2020HD.AnalogInputMode _
        Implements IDGC2020HD.AnalogInputType
        Get
            Dim setting As String = CStr(-1)
            Dim settingKey As String = String.Empty
            Select Case input
                Case IDGC2020HD.AnalogInputs.AnalogInput1
                    settingKey = "1909000"

                Case IDGC2020HD.AnalogInputs.AnalogInput2
                    settingKey = "1909300"

                Case IDGC2020HD.AnalogInputs.AnalogInput3
                    settingKey = "1909600"

                Case IDGC2020HD.AnalogInputs.AnalogInput4
                    settingKey = "1909900"

            End Select

            If Not String.IsNullOrWhiteSpace(settingKey) Then
                If dataType = SettingCollectionTypeEnum.RealTime Then
                    setting = GetRTSettingValueByKey(settingKey)
                Else
                    setting = GetSettingValueByKey(settingKey)
                End If
            End If

            ' An empty string returned by either lookup makes CInt throw; only the unmatched-input
            ' path is protected by the "-1" default.
            Return CType(CInt(setting), IDGC2020HD.AnalogInputMode)
        End Get
    End Property

#End Region

End Class
