' Adapts the shared domain base class to one device family. It answers style-option questions
' (model, PSS, auto-sync, power input, excitation) by reading style-number settings, and exposes
' the answers through many screen interfaces: real-time monitoring, regulation setpoints,
' autotune, expansion modules, Ethernet, alarm lists and function gating. Almost every member
' reads or writes through base-class accessors (GetSettingValue by name, GetSettingValueByKey by
' numeric key, SaveSettingByKey) and the Dac collections, so results follow the settings group
' being used. The overridden Init methods build the security, version, rules, attribute-helper and
' alarm objects; GetConfigurationMembership and AlarmRules depend on InitRules having run. Raw
' device data enters through SaveSetting, which maps an address to a setting name and data type
' before storing it, while GetDescFromSettingNameRef rewrites descriptions between generator and
' motor wording before the shared parser sees them.
Option Strict On
Option Explicit On

Imports U = Basler.Utilities

''' <summary>
''' Implements the combined device interface plus one interface per feature area. Members without a
''' Try block let conversion errors from CType, CInt, Convert or Enum.Parse on stored setting text
''' reach the caller.
''' </summary>
Public Class Domain : Inherits Basler.IXSATRO.MainLibrary.BaseDomain
    Implements IDECS_250 'the combined interface for all model options to-date
    Implements ScreenLibrary.IRTM
    Implements ScreenLibrary.IRegulation
    Implements ScreenLibrary.IAutoTune
    Implements ScreenLibrary.ICEM
    Implements ScreenLibrary.IAEM
    Implements MainLibrary.IEthernetApp
    Implements MainLibrary.IFunctionDisabledApp
    Implements ScreenLibrary.ICustomCurveApp
    Implements ScreenLibrary.IIoGenApp
    Implements ScreenLibrary.IConfigProtect
    Implements ScreenLibrary.I25App
    Implements MainLibrary.IAlarmListApp
    Implements ScreenLibrary.ISynchronizerApp
    Implements ScreenLibrary.IUFLimiter


    ' keeps up with the logger instance for this class
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DECS-250.Domain")

    ' Max packet size for Tx  (bytes)
    Public Const MAX_TX_PACKET_SIZE As Integer = 4096
    ''' <summary>
    ''' Returned to the base class by the MaxBpiBulkTransferSize override, just as
    ''' MAX_TX_PACKET_SIZE is returned by MaxTxPacketSize.
    ''' </summary>
    Public Const BPI_BULK_TRANSFER_MAX_BUFFER_SIZE As Integer = 50
    ''' <summary>
    ''' Standard file dialog filter text: description and pattern pairs separated by vertical bars,
    ''' the graph file type first and all files second.
    ''' </summary>
    Public Const GPH_DLGFILTER As String = "IxsaTro Graph Files (*.bcg)|*.bcg|All Files (*.*)|*.*"
    Public Const GPH_DLGTITLESAVE As String = "Save Graph File File As..."
    Public Const GPH_DLGTITLEOPEN As String = "Open Graph File..."

    ''' <summary>
    ''' Created with the instance, handed out by the MainMDIViewController override and cleared in
    ''' DestroyObjects.
    ''' </summary>
    Private _mainMDIViewController As MainLibrary.IMainMDIViewController = New MainMDIViewController
    ''' <summary>
    ''' Stays Nothing until InitVersionInfo assigns it; the Version property returns it unchanged.
    ''' </summary>
    Private _version As Utilities.VersionUtils.BaslerVersion
    ''' <summary>
    ''' Created with the instance but usable only after InitRules calls Initialize(Me). The same
    ''' object backs Rules, CustomAppRules and IsRMEnabledAndActive.
    ''' </summary>
    Private _rules As AppRules = New AppRules
    ''' <summary>
    ''' Assigned only in InitSecurity; the Security property returns Nothing before that and again
    ''' after DestroyObjects.
    ''' </summary>
    Private _security As AppSecurity
    ''' <summary>
    ''' DestroyObjects deliberately leaves this one set, as its note explains.
    ''' </summary>
    Private _programData As MainLibrary.IProgramData = New ProgramData
    Private _databaseStrings As DatabaseStrings = New DatabaseStrings
    ''' <summary>
    ''' Replaced, together with _alarmRules, on every InitializeAlarmRules call.
    ''' </summary>
    Private _alarmCollection As MainLibrary.GridSettingsCollection
    Private _alarmRules As MainLibrary.GridSettingsRules
    ''' <summary>
    ''' Created in InitRules. GetConfigurationMembership dereferences it, so that method cannot be
    ''' used before InitRules.
    ''' </summary>
    Private _attributesHelper As ElementAttributesHelper

    ''' <summary>
    ''' Style-number setting names indexed by position; members below select an entry by index (0
    ''' device type, 2 PSS, 5 auto-sync, 7 protocol). The three arrays agree except at index 3, and
    ''' only the E list has index 8, so the array used for an index matters.
    ''' </summary>
    Public Shared STYLE_NUMBER_NAMES As String() = New String() {"StyleNumber.DeviceType", "StyleNumber.PowerSupply", "StyleNumber.PSS", "StyleNumber.Autotracking", "StyleNumber.Terminals", "StyleNumber.AutoSync", "StyleNumber.Ethernet", "StyleNumber.CommProtocol"}
    Public Shared STYLE_NUMBER_N_OPTION_NAMES As String() = New String() {"StyleNumber.DeviceType", "StyleNumber.PowerSupply", "StyleNumber.PSS", "StyleNumber.PowerInputFreq", "StyleNumber.Terminals", "StyleNumber.AutoSync", "StyleNumber.Ethernet", "StyleNumber.CommProtocol"}
    Public Shared STYLE_NUMBER_E_OPTION_NAMES As String() = New String() {"StyleNumber.DeviceType", "StyleNumber.PowerSupply", "StyleNumber.PSS", "StyleNumber.PowerInputFreq", "StyleNumber.Terminals", "StyleNumber.AutoSync", "StyleNumber.Ethernet", "StyleNumber.CommProtocol", "StyleNumber.ExcitationCurrent"}

#Region "Style Options"

    Public ReadOnly Property PowerInput As IDECS_250.PowerInputType Implements IDECS_250.PowerInput
        Get
            ' CType from the stored string to the enum needs numeric text such as "1". A member
            ' name would fail here, unlike the Enum.Parse calls in the neighbouring properties.
            Return CType(GetSettingValue(STYLE_NUMBER_N_OPTION_NAMES(3)), IDECS_250.PowerInputType)
        End Get
    End Property

    Public ReadOnly Property ExcitationCurrent As IDECS_250.ExcitationOptions Implements IDECS_250.ExcitationCurrent
        Get
            Dim Mode As String = GetSettingValue(STYLE_NUMBER_E_OPTION_NAMES(8))
            ' Enum.Parse accepts either a member name or its numeric text. Any other value,
            ' including empty text, throws and is not caught here.
            Return CType([Enum].Parse(GetType(IDECS_250.ExcitationOptions), Mode), IDECS_250.ExcitationOptions)
        End Get
    End Property

    Public ReadOnly Property Model As IDECS_250.ModelType Implements IDECS_250.Model
        Get
            Dim DeviceType As String = GetSettingValue(STYLE_NUMBER_NAMES(0))
            ' The substring checks run in order. A device type containing "N" is classed as N
            ' before "E" is tested, so text holding both letters gives _250N. Text with neither
            ' letter falls back to the base model.
            If InStr(DeviceType, "N") > 0 Then
                Return IDECS_250.ModelType._250N
            ElseIf InStr(DeviceType, "E") > 0 Then
                Return IDECS_250.ModelType._250E
            Else
                Return IDECS_250.ModelType._250
            End If
        End Get
    End Property

    Public ReadOnly Property AutoSync As IDECS_250.AutoSyncModes Implements IDECS_250.AutoSync
        Get
            ' Same parsing rule as ExcitationCurrent, applied to style index 5.
            Dim Mode As String = GetSettingValue(STYLE_NUMBER_NAMES(5))
            Return CType([Enum].Parse(GetType(IDECS_250.AutoSyncModes), Mode), IDECS_250.AutoSyncModes)
        End Get
    End Property

    Public ReadOnly Property PSS As IDECS_250.PSSOptions Implements IDECS_250.PSS
        Get
            Dim Mode As String = GetSettingValue(STYLE_NUMBER_NAMES(2))
            Return CType([Enum].Parse(GetType(IDECS_250.PSSOptions), Mode), IDECS_250.PSSOptions)
        End Get
    End Property

    ''' <summary>
    ''' Delegates to the rules object, so it gives meaningful answers only after InitRules has
    ''' initialized _rules.
    ''' </summary>
    Friend Function IsRMEnabledAndActive(rm As AppRules.RemoteModules) As Boolean Implements IDECS_250.IsRMEnabledAndActive
        Return _rules.IsRMEnabledAndActive(rm)
    End Function

    Protected ReadOnly Property OperatingGroup As IDECS_250.OperatingGroupMode Implements IDECS_250.OperatingGroup
        Get
            ' Only the exact text "1" selects Motor. Empty, missing or any other value means
            ' Generator. GetDescFromSettingNameRef uses this result to choose which way to rewrite
            ' wording.
            Select Case GetSettingValue("SystemConfig.OperatingMode")
                Case "1"
                    Return IDECS_250.OperatingGroupMode.Motor
                Case Else
                    Return IDECS_250.OperatingGroupMode.Generator
            End Select
        End Get
    End Property

    Protected ReadOnly Property NumInputsByStyle As Integer Implements IDECS_250.NumInputsByStyle
        Get
            ' The E model reports fixed counts, 10 inputs here and 9 outputs below. Other models
            ' count the real-time label array, so an empty array gives zero.
            Select Case Model
                Case IDECS_250.ModelType._250E
                    Return 10
                Case Else
                    Return InputLabels.Length
            End Select
        End Get
    End Property

    Public ReadOnly Property NumOutputsByStyle As Integer Implements IDECS_250.NumOutputsByStyle
        Get
            Select Case Model
                Case IDECS_250.ModelType._250E
                    Return 9
                Case Else
                    Return OutputLabels.Length
            End Select
        End Get
    End Property

#End Region

#Region "IRTM Members"

    ''' <summary>
    ''' The IRTM preferences live in the per-user settings under the RealTimeMonitor section and are
    ''' fetched through UserSettings.Get() on every call. The setters here only change that object
    ''' and do not save it.
    ''' </summary>
    Public Function GetHistoryDurationInMin() As Integer Implements ScreenLibrary.IRTM.GetHistoryDurationInMin
        Return ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.HistoryDuration
    End Function

    Public Sub SetHistoryDurationInMin(duration As Integer) Implements ScreenLibrary.IRTM.SetHistoryDurationInMin
        ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.HistoryDuration = duration
    End Sub

    Public Function GetPollRateInMs() As Integer Implements ScreenLibrary.IRTM.GetPollRateInMs
        Return ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.PollRate
    End Function

    ''' <summary>
    ''' The rate is stored exactly as passed; no range or sign check is applied.
    ''' </summary>
    Public Sub SetPollRateInMs(rate As Integer) Implements ScreenLibrary.IRTM.SetPollRateInMs
        ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.PollRate = rate
    End Sub

    Public Function GetGraphHeight() As Integer Implements ScreenLibrary.IRTM.GetGraphHeight
        Return ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.GraphHeight
    End Function

    Public Sub SetGraphHeight(height As Integer) Implements ScreenLibrary.IRTM.SetGraphHeight
        ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.GraphHeight = height
    End Sub

    Public Function GetAutoSizeEnabled() As Boolean Implements ScreenLibrary.IRTM.GetAutoSizeEnabled
        Return ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.AutoSizeEnabled
    End Function

    Public Sub SetAutoSizeEnabled(enable As Boolean) Implements ScreenLibrary.IRTM.SetAutoSizeEnabled
        ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.AutoSizeEnabled = enable
    End Sub

    Public Function GetLayoutStyle() As Integer Implements ScreenLibrary.IRTM.GetLayoutStyle
        Return ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.LayoutStyle
    End Function

    Public Sub SetLayoutStyle(style As Integer) Implements ScreenLibrary.IRTM.SetLayoutStyle
        ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.LayoutStyle = style
    End Sub

    Public Function GetNumGraphsDisplayed() As Integer Implements ScreenLibrary.IRTM.GetNumGraphsDisplayed
        Return ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.NumGraphsDisplayed
    End Function

    Public Sub SetNumGraphsDisplayed(count As Integer) Implements ScreenLibrary.IRTM.SetNumGraphsDisplayed
        ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.NumGraphsDisplayed = count
    End Sub

    Public Function GetCursorsEnabled() As Boolean Implements ScreenLibrary.IRTM.GetCursorsEnabled
        Return ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.CursorsEnabled
    End Function

    Public Sub SetCursorsEnabled(enable As Boolean) Implements ScreenLibrary.IRTM.SetCursorsEnabled
        ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.CursorsEnabled = enable
    End Sub

    Public Function GetSyncGraphsEnabled() As Boolean Implements ScreenLibrary.IRTM.GetSyncGraphsEnabled
        Return ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.SyncGraphsEnabled
    End Function

    Public Sub SetSyncGraphsEnabled(enable As Boolean) Implements ScreenLibrary.IRTM.SetSyncGraphsEnabled
        ConfigSettings.UserSettings.Get().DECS250.RealTimeMonitor.SyncGraphsEnabled = enable
    End Sub

    ''' <summary>
    ''' Converts a setting name to its numeric key through the base GetSettingKey, so screens can
    ''' address the buffer without holding key text.
    ''' </summary>
    Public Function GetReadDataPointsKey() As String Implements ScreenLibrary.IRTM.GetReadDataPointsKey
        Return GetSettingKey("RealTimeMonitor.ReadBuffer")
    End Function

    Public Function GetTimeDivisionKey() As String Implements ScreenLibrary.IRTM.GetTimeDivisionKey
        Return GetSettingKey("RealTimeMonitor.TimeDiv")
    End Function

    ''' <summary>
    ''' Four samples per cycle of the nominal frequency: 60 gives 1/60/4 ≈ 0.00417 s, and 50 gives
    ''' 0.005 s. Non-numeric text makes CSng throw. A zero frequency gives Single infinity instead
    ''' of an exception.
    ''' </summary>
    Public Function GetSampleRateInSec() As Single Implements ScreenLibrary.IRTM.GetSampleRateInSec
        Dim NominalFreq As String = GetSettingValueByKey(AppCommonKeys.NominalFrequency)
        Return 1 / CSng(NominalFreq) / 4
    End Function

    Public Function GetNumberOfGraphs() As Integer Implements ScreenLibrary.IRTM.GetNumberOfGraphs
        ' Compares the active group's CC value: 4 or more gives six graphs and anything lower
        ' gives two, so 5 → 6 and 3 → 2.
        If ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveGroup).CCValue >= 4 Then
            Return 6
        Else
            Return 2
        End If
    End Function

    Public Function ShowFVR() As Boolean Implements ScreenLibrary.IRTM.ShowFVR
        Return True
    End Function

    Public Function GetRTMParamSettingValue(ParamIndex As Integer) As Integer Implements ScreenLibrary.IRTM.GetRTMParamSettingValue
        ' Indices 0 to 5 map one-to-one to the six ParameterSelection settings. Out-of-range
        ' indices return 0 without reading anything. A non-numeric stored value makes CInt throw.
        Select Case ParamIndex
            Case 0
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection0"))
            Case 1
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection1"))
            Case 2
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection2"))
            Case 3
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection3"))
            Case 4
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection4"))
            Case 5
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection5"))
            Case Else
                Return 0
        End Select
    End Function

    Public Function IsRTMResponseTestsAvailable() As Boolean Implements ScreenLibrary.IRTM.IsRTMResponseTestsAvailable
        Try
            ' And evaluates both properties even when the first is False. Any exception from
            ' either is turned into False.
            Return IsConnected And IsLiveMode
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function IsFreqResponseEnabled() As Boolean Implements ScreenLibrary.IRTM.IsFreqResponseEnabled
        Return True
    End Function

    Public Function IsStepResponseEnabled() As Boolean Implements ScreenLibrary.IRTM.IsStepResponseEnabled
        Return True
    End Function

    Public Function IsTimeResponseEnabled() As Boolean Implements ScreenLibrary.IRTM.IsTimeResponseEnabled
        Return True
    End Function

    ''' <summary>
    ''' Reads the RTM parameter mapping table ordered by its device-data column and turns each row
    ''' into one ParameterDeviceData entry, in table order.
    ''' </summary>
    Public Function LoadParameterDeviceData() As List(Of ScreenLibrary.IRTM.ParameterDeviceData) Implements ScreenLibrary.IRTM.LoadParameterDeviceData
        Dim paramList As New List(Of ScreenLibrary.IRTM.ParameterDeviceData)
        ' The Using blocks dispose the reader and the database even when the Catch returns early.
        Using db As New DataLibrary.MainDatabase(DatabaseFileNamenPath)
            With db
                Try
                    Using reader As IDataReader = .ReadData(.ReadAllDataFromTableOrderedCommand("RTMParameterMappingItems", "ParameterDeviceData"))
                        While reader.Read
                            ' ParameterDeviceData is a value type, since fields are assigned after
                            ' = Nothing. Each row therefore starts from zeroed fields, and Add
                            ' stores a copy.
                            Dim paramData As ScreenLibrary.IRTM.ParameterDeviceData = Nothing
                            paramData.DeviceDataID = Convert.ToInt32(reader("ParameterDeviceData"))
                            paramData.ParamName = Convert.ToString(reader("Parameter"))
                            If CStr(reader("YAxisMax")) <> "" And CStr(reader("YAxisMin")) <> "" Then
                                paramData.YMax = Convert.ToDouble(Utilities.FormatUtils.SetDecimalSeparator(CStr(reader("YAxisMax"))))
                                paramData.YMin = Convert.ToDouble(Utilities.FormatUtils.SetDecimalSeparator(CStr(reader("YAxisMin"))))
                            End If
                            paramList.Add(paramData)
                        End While
                    End Using
                Catch ex As Exception
                    ' On any read or conversion error the rows collected so far are returned. A
                    ' bad row therefore truncates the list instead of failing the call.
                    log.Error(ex)
                    Return paramList
                End Try
            End With
        End Using
        Return paramList
    End Function

    Public Function GetSpecialScaleLabel(selectedParameterIndex As Integer, min As Double, max As Double, val As Double, idx As Integer) As String Implements ScreenLibrary.IRTM.GetSpecialScaleLabel
        ' Only parameter index 17 gets a custom tick label, using the same formula as
        ' SpecialPointsProcessing. Positive v shows 1 − v (0.2 → "0.80"), negative v shows −(v +
        ' 2) + 1 (−0.3 → "-0.70"), and exactly 0 shows "1.0/-1.0". Other indices return Nothing,
        ' leaving the default label.
        If selectedParameterIndex = 17 Then
            Dim scaled As Double
            Select Case val
                Case Is > 0
                    scaled = -1 * val
                    scaled += 1
                    Return Format(scaled, "f2")
                Case 0
                    Return "1.0/-1.0"
                Case Is < 0
                    scaled = val + 2
                    scaled = -1 * scaled
                    scaled += 1
                    Return Format(scaled, "f2")
            End Select
        End If
        Return Nothing
    End Function

    Public Sub SpecialPointsProcessing(selectedParameterIndex As Integer, pts As List(Of Utilities.ZGphPoint)) Implements ScreenLibrary.IRTM.SpecialPointsProcessing
        ' For parameter 17 only, each Y is adjusted: negatives are first raised by 2, then every
        ' value becomes 1 − Y. Traces: 0.2 → 0.8, 0 → 1, −0.3 → 1.7 → −0.7, −1 → 1 → 0.
        If selectedParameterIndex = 17 Then
            For Each pt As Utilities.ZGphPoint In pts
                If pt.Y < 0 Then
                    pt.Y += 2
                End If
                pt.Y = -1 * pt.Y
                pt.Y += 1
            Next
        End If
    End Sub

#End Region

#Region "ISynchronizerApp Members"

    Public Function GetSyncVoltageWindow() As Double Implements ScreenLibrary.ISynchronizerApp.GetSyncVoltageWindow
        Return Convert.ToDouble(GetSettingValueByKey("300010009"))
    End Function

    Public Function GetVoltageBand() As Double Implements ScreenLibrary.ISynchronizerApp.GetVoltageBand
        Return Convert.ToDouble(GetSettingValueByKey("200050032"))
    End Function

    Public Function GetSynchEnable() As Double Implements ScreenLibrary.ISynchronizerApp.GetSynchEnable
        Return Convert.ToDouble(GetSettingValueByKey("300010010"))
    End Function

    ''' <summary>
    ''' Builds five 0/1 flags in a fixed order, with slots 0 to 4 labelled by the notes below, from
    ''' five binary points read through the given controller.
    ''' </summary>
    Public Function GetDESCMode(bc As MainLibrary.BaseController) As List(Of Integer) Implements ScreenLibrary.IRegulation.GetDESCMode
        Dim retList As New List(Of Integer)
        retList.Add(0)          'manual control
        retList.Add(0)          'auto control
        retList.Add(0)          'auto check
        retList.Add(0)          'var control
        retList.Add(0)          'PF control

        Try
            Dim Manual As Integer = bc.GetBpiValue(AppCommonBinaryPoints.ManualAutoBPI)
            Dim FCR As Integer = bc.GetBpiValue(AppCommonBinaryPoints.FCRActiveBPI)
            Dim FVR As Integer = bc.GetBpiValue(AppCommonBinaryPoints.FVRActiveBPI)
            Dim VAR As Integer = bc.GetBpiValue(AppCommonBinaryPoints.VARActiveBPI)
            Dim PF As Integer = bc.GetBpiValue(AppCommonBinaryPoints.PFActiveBPI)

            ' When the manual/auto point is set, only the FCR and FVR points matter, filling slots
            ' 1 and 2. Otherwise slot 0 is set when neither VAR nor PF is active; else slots 3 and
            ' 4 follow VAR and PF and can both be 1. Example: Manual 0, VAR 1, PF 0 → {0,0,0,1,0}.
            If Manual > 0 Then
                If FCR > 0 Then retList(1) = 1 'auto control
                If FVR > 0 Then retList(2) = 1 'auto check
            Else
                If PF = 0 And VAR = 0 Then
                    retList(0) = 1 'manual control
                Else
                    If VAR > 0 Then retList(3) = 1 'var control
                    If PF > 0 Then retList(4) = 1 'pf control
                End If
            End If

            Return retList

        Catch ex As Exception
            ' All five reads happen before any flag is set, so after an exception the all-zero
            ' list is logged and returned.
            log.Error(ex)
        End Try

        Return retList
    End Function

#End Region

#Region "IUFLimiter Members"

    Public ReadOnly Property UFLowLimiterKey As String Implements ScreenLibrary.IUFLimiter.UFLowLimiterKey
        Get
            ' Fixed setting key text handed to the limiter screen.
            Return "200050030"
        End Get
    End Property

#End Region

#Region "IRegulation Members"

    ''' <summary>
    ''' Picks the keys for the given mode and delegates. The AVR, FCR, FVR and VAR families each
    ''' share one rated key and one min/max percentage key pair and differ only in the setpoint key.
    ''' The four PF modes go to UpdatePFSetpointRange, which takes no rated key. Unlisted modes do
    ''' nothing.
    ''' </summary>
    Public Sub UpdateSetpointRange(view As MainLibrary.BaseView, ctrl As Windows.Forms.Control, mode As ScreenLibrary.IRegulation.SetpointMode) Implements ScreenLibrary.IRegulation.UpdateSetpointRange
        Select Case mode
            Case ScreenLibrary.IRegulation.SetpointMode.AVRMode
                UpdateSetpointRange(view, ctrl, "200000008", "501000004", "200000014", "200000015")
            Case ScreenLibrary.IRegulation.SetpointMode.AutoCAAVRMode
                UpdateSetpointRange(view, ctrl, "200000011", "501000004", "200000014", "200000015")
            Case ScreenLibrary.IRegulation.SetpointMode.ManualCAAVRMode
                UpdateSetpointRange(view, ctrl, "200000013", "501000004", "200000014", "200000015")
            Case ScreenLibrary.IRegulation.SetpointMode.SecondaryAVRMode
                UpdateSetpointRange(view, ctrl, "200000053", "501000004", "200000014", "200000015")
            Case ScreenLibrary.IRegulation.SetpointMode.FCRMode
                ' The FCR family uses its own rated key and percentage pair, just as the AVR
                ' family above shares 501000004 with 200000014 and 200000015.
                UpdateSetpointRange(view, ctrl, "200000000", "507000001", "200000006", "200000007")
            Case ScreenLibrary.IRegulation.SetpointMode.AutoCAFCRMode
                UpdateSetpointRange(view, ctrl, "200000003", "507000001", "200000006", "200000007")
            Case ScreenLibrary.IRegulation.SetpointMode.ManualCAFCRMode
                UpdateSetpointRange(view, ctrl, "200000005", "507000001", "200000006", "200000007")
            Case ScreenLibrary.IRegulation.SetpointMode.SecondaryFCRMode
                UpdateSetpointRange(view, ctrl, "200000051", "507000001", "200000006", "200000007")
            Case ScreenLibrary.IRegulation.SetpointMode.FVRMode
                UpdateSetpointRange(view, ctrl, "200000032", "506000000", "200000038", "200000039")
            Case ScreenLibrary.IRegulation.SetpointMode.AutoCAFVRMode
                UpdateSetpointRange(view, ctrl, "200000035", "506000000", "200000038", "200000039")
            Case ScreenLibrary.IRegulation.SetpointMode.ManualCAFVRMode
                UpdateSetpointRange(view, ctrl, "200000037", "506000000", "200000038", "200000039")
            Case ScreenLibrary.IRegulation.SetpointMode.SecondaryFVRMode
                UpdateSetpointRange(view, ctrl, "200000059", "506000000", "200000038", "200000039")
            Case ScreenLibrary.IRegulation.SetpointMode.VARMode
                UpdateSetpointRange(view, ctrl, "200000016", "505000002", "200000022", "200000023")
            Case ScreenLibrary.IRegulation.SetpointMode.AutoCAVARMode
                UpdateSetpointRange(view, ctrl, "200000019", "505000002", "200000022", "200000023")
            Case ScreenLibrary.IRegulation.SetpointMode.ManualCAVARMode
                UpdateSetpointRange(view, ctrl, "200000021", "505000002", "200000022", "200000023")
            Case ScreenLibrary.IRegulation.SetpointMode.SecondaryVARMode
                UpdateSetpointRange(view, ctrl, "200000055", "505000002", "200000022", "200000023")
            Case ScreenLibrary.IRegulation.SetpointMode.PFMode
                ' The PF modes pass the band keys in min, max order; GetPFSetpointRange then
                ' places them at the inner edges of the two bands.
                UpdatePFSetpointRange(view, ctrl, "200000024", "200000030", "200000031")
            Case ScreenLibrary.IRegulation.SetpointMode.AutoCAPFMode
                UpdatePFSetpointRange(view, ctrl, "200000027", "200000030", "200000031")
            Case ScreenLibrary.IRegulation.SetpointMode.ManualCAPFMode
                UpdatePFSetpointRange(view, ctrl, "200000029", "200000030", "200000031")
            Case ScreenLibrary.IRegulation.SetpointMode.SecondaryPFMode
                UpdatePFSetpointRange(view, ctrl, "200000057", "200000030", "200000031")
        End Select
    End Sub

    Public Sub UpdateSetpointRange(view As MainLibrary.BaseView, ctrl As System.Windows.Forms.Control, _
                            SetpointKey As String, RatedKey As String, SetpointMinKey As String, SetpointMaxKey As String) Implements ScreenLibrary.IRegulation.UpdateSetpointRange
        Try
            Dim ControlType As String = ctrl.GetType.ToString
            ' The control is matched by its full type name, so only these two numeric box types
            ' are handled. Any other control, including a derived type, is skipped without error.
            If ControlType = "Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel" OrElse ControlType = "Basler.IXSATRO.CustomControls.NumericTextBox" Then
                Dim SetpointRange As ScreenLibrary.IRegulation.Range = Nothing
                ' Limits are percentages of the rated value, rounded with the setpoint's display
                ' format. Rated 480 with min 70 and max 110 gives 480 × 70 / 100 = 336 and 480 ×
                ' 110 / 100 = 528.
                SetpointRange.Min = CType(Utilities.FormatUtils.Format(CType(GetSettingValueByKey(RatedKey), Double) * CType(GetSettingValueByKey(SetpointMinKey), Double) / 100, GetSettingFormat(SetpointKey), "0"), Double)
                SetpointRange.Max = CType(Utilities.FormatUtils.Format(CType(GetSettingValueByKey(RatedKey), Double) * CType(GetSettingValueByKey(SetpointMaxKey), Double) / 100, GetSettingFormat(SetpointKey), "0"), Double)

                'update object definition in Memory
                Dim workObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem = GetScreenObject(view.Name, ctrl.Name, view.ViewNameSuffix)
                ' Only the in-memory screen object's limits change, so the control validates
                ' against the new range without any stored definition being edited.
                UpdateObjDefMinMaxInMemory(workObject, SetpointRange.Min, SetpointRange.Max)
                ' The current setpoint is read and rounded the same way, then clamped by saving
                ' the bound it violates. A stored 550 against a maximum of 528 is rewritten as
                ' 528. A value already inside the range is not saved.
                Dim KeyValue As Single = CType(Utilities.FormatUtils.Format(CType(GetSettingValueByKey(SetpointKey), Single), GetSettingFormat(SetpointKey), "0"), Single)
                If KeyValue < SetpointRange.Min Then
                    SaveSettingByKey(SetpointKey, SetpointRange.Min.ToString)
                ElseIf KeyValue > SetpointRange.Max Then
                    SaveSettingByKey(SetpointKey, SetpointRange.Max.ToString)
                End If
            End If
        Catch ex As Exception
            ' Any conversion or lookup error is logged and the remaining steps are abandoned. If
            ' the failure comes after UpdateObjDefMinMaxInMemory, the new limits stay in memory.
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same computation and clamping as the control-based overload, but without a control type
    ''' filter. The screen object is found from the setting key in the active group's data, and the
    ''' stored value is handled as Double rather than Single.
    ''' </summary>
    Public Sub UpdateSetpointRangeByKey(SetpointKey As String, RatedKey As String, SetpointMinKey As String, SetpointMaxKey As String) Implements ScreenLibrary.IRegulation.UpdateSetpointRangeByKey
        Try
            Dim SetpointRange As ScreenLibrary.IRegulation.Range = Nothing
            SetpointRange.Min = CType(Utilities.FormatUtils.Format(CType(GetSettingValueByKey(RatedKey), Double) * CType(GetSettingValueByKey(SetpointMinKey), Double) / 100, GetSettingFormat(SetpointKey), "0"), Double)
            SetpointRange.Max = CType(Utilities.FormatUtils.Format(CType(GetSettingValueByKey(RatedKey), Double) * CType(GetSettingValueByKey(SetpointMaxKey), Double) / 100, GetSettingFormat(SetpointKey), "0"), Double)

            'update object definition in Memory
            Dim workObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem = Dac.GetWorkObject(SetpointKey, ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveGroup))
            UpdateObjDefMinMaxInMemory(workObject, SetpointRange.Min, SetpointRange.Max)
            Dim KeyValue As Double = CType(Utilities.FormatUtils.Format(CType(GetSettingValueByKey(SetpointKey), Double), GetSettingFormat(SetpointKey), "0"), Double)
            If KeyValue < SetpointRange.Min Then
                SaveSettingByKey(SetpointKey, SetpointRange.Min.ToString)
            ElseIf KeyValue > SetpointRange.Max Then
                SaveSettingByKey(SetpointKey, SetpointRange.Max.ToString)
            End If

        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Public Sub UpdatePFSetpointRange(view As MainLibrary.BaseView, ctrl As System.Windows.Forms.Control, SetpointKey As String, SetpointMinKey As String, SetpointMaxKey As String) Implements ScreenLibrary.IRegulation.UpdatePFSetpointRange
        Try
            ' The control must implement INumericControl, because its device limits form the outer
            ' ends of the two PF bands; otherwise DirectCast throws and the error is logged.
            Dim SetpointRange As ScreenLibrary.IRegulation.PFRange = GetPFSetpointRange(DirectCast(DirectCast(ctrl, Object), CustomControls.INumericControl), SetpointMinKey, SetpointMaxKey)
            Dim KeyValueText As String = ctrl.Text
            'validate that text is not empty
            If Not (KeyValueText = "") Then
                'validate that the text is a number
                If IsNumeric(KeyValueText) Then
                    ' A value is out of range when it is below the lower band, strictly between
                    ' the two bands, or above the upper band, and it is then reset by saving "1".
                    ' With bands −1…−0.5 and 0.5…1, text 0.3 falls in the gap and is replaced,
                    ' while −0.7 and 0.9 are kept. Empty or non-numeric text is left alone.
                    If Convert.ToSingle(KeyValueText) < Convert.ToSingle(SetpointRange.LowerBand.Min) Or (Convert.ToSingle(SetpointRange.LowerBand.Max) < Convert.ToSingle(KeyValueText) AndAlso Convert.ToSingle(KeyValueText) < Convert.ToSingle(SetpointRange.UpperBand.Min)) Or Convert.ToSingle(KeyValueText) > Convert.ToSingle(SetpointRange.UpperBand.Max) Then
                        SaveSettingByKey(SetpointKey, "1")
                    End If
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Public Sub UpdateMinRange(view As MainLibrary.BaseView, minCtrl As System.Windows.Forms.Control, SetpointMaxKey As String) Implements ScreenLibrary.IRegulation.UpdateMinRange
        Dim workObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem = GetScreenObject(view.Name, minCtrl.Name, view.ViewNameSuffix)
        ' Keeps the min control's current minimum and sets its maximum to the value now stored
        ' under the max key, so the min field cannot pass its paired max setting. The object's
        ' empty-name attribute must exist, because its Minimum is read here before the null check
        ' inside UpdateObjDefMinMaxInMemory.
        UpdateObjDefMinMaxInMemory(workObject, CType(workObject.ElementAttribute("").Minimum.Value, Single), CType(GetSettingValueByKey(SetpointMaxKey), Single))
    End Sub

    Public Sub UpdateMaxRange(view As MainLibrary.BaseView, maxCtrl As System.Windows.Forms.Control, SetpointMinKey As String) Implements ScreenLibrary.IRegulation.UpdateMaxRange
        Dim workObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem = GetScreenObject(view.Name, maxCtrl.Name, view.ViewNameSuffix)
        ' Mirror of UpdateMinRange: the max control's lower bound follows the paired min setting,
        ' and its upper bound stays as it is.
        UpdateObjDefMinMaxInMemory(workObject, CType(GetSettingValueByKey(SetpointMinKey), Single), CType(workObject.ElementAttribute("").Maximum.Value, Single))
    End Sub

    Function GetDefaultPFRange() As ScreenLibrary.IRegulation.PFRange Implements ScreenLibrary.IRegulation.GetDefaultPFRange
        Dim PFRange As ScreenLibrary.IRegulation.PFRange = New ScreenLibrary.IRegulation.PFRange
        ' Fixed bands of −1 to −0.5 and 0.5 to 1, so any magnitude below 0.5 is rejected whatever
        ' its sign.
        PFRange.LowerBand.Min = -1
        PFRange.LowerBand.Max = -0.5
        PFRange.UpperBand.Min = 0.5
        PFRange.UpperBand.Max = 1
        Return PFRange
    End Function

    Function GetPFSetpointRange(ctl As CustomControls.INumericControl, SetpointPFMinKey As String, SetpointPFMaxKey As String) As ScreenLibrary.IRegulation.PFRange Implements ScreenLibrary.IRegulation.GetPFSetpointRange
        Dim PFRange As ScreenLibrary.IRegulation.PFRange = New ScreenLibrary.IRegulation.PFRange
        ' The lower band runs from the control's device minimum to the value under the max key,
        ' and the upper band from the value under the min key to the device maximum. With device
        ' limits −1 and 1, max key −0.8 and min key 0.8, the bands are −1…−0.8 and 0.8…1.
        PFRange.LowerBand.Min = CType(ctl.DeviceNumMin, Double)
        PFRange.LowerBand.Max = CType(GetSettingValueByKey(SetpointPFMaxKey), Double)
        PFRange.UpperBand.Min = CType(GetSettingValueByKey(SetpointPFMinKey), Double)
        PFRange.UpperBand.Max = CType(ctl.DeviceNumMax, Double)
        Return PFRange
    End Function

    ''' <summary>
    ''' Acts as a validating handler. A rejected value cancels the edit and supplies the two-band
    ''' message; an accepted value leaves e untouched. The control text must parse as Single, since
    ''' Convert.ToSingle has no guard here.
    ''' </summary>
    Sub ValidatePFSetpoint(ctl As CustomControls.INumericControl, SetpointPFMinKey As String, SetpointPFMaxKey As String, e As MainLibrary.ValidatingEventArgs) Implements ScreenLibrary.IRegulation.ValidatePFSetpoint
        Dim PFRange As ScreenLibrary.IRegulation.PFRange = GetPFSetpointRange(ctl, SetpointPFMinKey, SetpointPFMaxKey)

        Dim KeyValue As String = ctl.Text
        If Convert.ToSingle(KeyValue) < Convert.ToSingle(PFRange.LowerBand.Min) Or (Convert.ToSingle(PFRange.LowerBand.Max) < Convert.ToSingle(KeyValue) AndAlso Convert.ToSingle(KeyValue) < Convert.ToSingle(PFRange.UpperBand.Min)) Or Convert.ToSingle(KeyValue) > Convert.ToSingle(PFRange.UpperBand.Max) Then
            e.Cancel = True
            e.ShowErrorMessage = True
            e.ErrorMessage = BuildErrorMessage(PFRange, ctl)
        End If
    End Sub

    ''' <summary>
    ''' Same band test as ValidatePFSetpoint, but against the fixed default bands: 0.8 and −0.7
    ''' pass, 0.2 is rejected.
    ''' </summary>
    Sub ValidateRatedPF(ctl As CustomControls.INumericControl, e As MainLibrary.ValidatingEventArgs) Implements ScreenLibrary.IRegulation.ValidateRatedPF
        Dim PFRange As ScreenLibrary.IRegulation.PFRange = GetDefaultPFRange()

        Dim KeyValue As String = ctl.Text
        If Convert.ToSingle(KeyValue) < Convert.ToSingle(PFRange.LowerBand.Min) Or (Convert.ToSingle(PFRange.LowerBand.Max) < Convert.ToSingle(KeyValue) AndAlso Convert.ToSingle(KeyValue) < Convert.ToSingle(PFRange.UpperBand.Min)) Or Convert.ToSingle(KeyValue) > Convert.ToSingle(PFRange.UpperBand.Max) Then
            e.Cancel = True
            e.ShowErrorMessage = True
            e.ErrorMessage = BuildErrorMessage(PFRange, ctl)
        End If
    End Sub

    ''' <summary>
    ''' Each rating type reads a named setting. Types not listed fall back to the generator
    ''' line-to-line value.
    ''' </summary>
    Function GetRatedVoltage(ByVal type As ScreenLibrary.IRegulation.RatingType) As Double Implements ScreenLibrary.IRegulation.GetRatedVoltage
        Select Case type
            Case ScreenLibrary.IRegulation.RatingType.Generator
                Return Convert.ToDouble(GetSettingValue("GenVoltConfig.Rated_Primary_LL"))
            Case ScreenLibrary.IRegulation.RatingType.Bus
                Return Convert.ToDouble(GetSettingValue("BusVoltConfig.Rated_Primary_LL"))
            Case ScreenLibrary.IRegulation.RatingType.Field
                Return Convert.ToDouble(GetSettingValue("VFieldConfig.Rated_Field_Volt_FullLoad"))
            Case Else
                Return Convert.ToDouble(GetSettingValue("GenVoltConfig.Rated_Primary_LL"))
        End Select
    End Function

    ''' <summary>
    ''' Generator current is computed rather than stored: the value under 505000002 × 1000 ÷ (the
    ''' value under 501000004 × √3). For example, 500 and 480 give 500000 ÷ 831.4 ≈ 601.4. A zero
    ''' divisor gives Double infinity, and types not listed use the same formula.
    ''' </summary>
    Function GetRatedCurrent(ByVal type As ScreenLibrary.IRegulation.RatingType) As Double Implements ScreenLibrary.IRegulation.GetRatedCurrent
        Select Case type
            Case ScreenLibrary.IRegulation.RatingType.Generator
                Return CType(GetSettingValueByKey("505000002"), Double) * 1000 / (CType(GetSettingValueByKey("501000004"), Double) * Math.Sqrt(3))
            Case ScreenLibrary.IRegulation.RatingType.Field
                Return Convert.ToDouble(GetSettingValue("IFieldConfig.Rated_Field_Curr_FullLoad"))
            Case Else
                Return CType(GetSettingValueByKey("505000002"), Double) * 1000 / (CType(GetSettingValueByKey("501000004"), Double) * Math.Sqrt(3))
        End Select
    End Function

    Function GetRatedKVA() As Double Implements ScreenLibrary.IRegulation.GetRatedKVA
        Return Convert.ToDouble(GetSettingValue("GenBusConfig.RatedKVA"))
    End Function

    Function GetRatedKW() As Double Implements ScreenLibrary.IRegulation.GetRatedKW
        Return Convert.ToDouble(GetSettingValue("GenBusConfig.RatedKW"))
    End Function

    Function GetNominalFrequency() As Double Implements ScreenLibrary.IRegulation.GetNominalFrequency
        Return Convert.ToDouble(GetSettingValue("SystemConfig.NOM_FREQ"))
    End Function

    ''' <summary>
    ''' Message layout: the rejected text, a reason chosen from the control's error type (none for
    ''' other types), the upper band, then "or" and the lower band, and finally the step when the
    ''' increment is numeric. Each fixed phrase is fetched by id through MLString.ml_string.
    ''' </summary>
    Function BuildErrorMessage(pfRange As ScreenLibrary.IRegulation.PFRange, ctrl As CustomControls.INumericControl) As String Implements ScreenLibrary.IRegulation.BuildErrorMessage
        Dim errorMessage As New System.Text.StringBuilder
        errorMessage.Append(String.Format(MLString.ml_string(4732, "Value [{0}] is invalid!"), ctrl.Text) & vbNewLine & vbNewLine)
        Select Case ctrl.GetErrorType
            Case CustomControls.ControlHelpers.NumericErrorType.Increment
                errorMessage.Append(MLString.ml_string(4733, "The input value has an invalid increment.") & vbNewLine & vbNewLine)
            Case CustomControls.ControlHelpers.NumericErrorType.OutOfRange
                errorMessage.Append(MLString.ml_string(4734, "The input value is out of range!") & vbNewLine & vbNewLine)
            Case CustomControls.ControlHelpers.NumericErrorType.NotNumeric
                errorMessage.Append(MLString.ml_string(8688, "The input is not numeric!") & vbNewLine & vbNewLine)
        End Select
        With ctrl
            errorMessage.Append(MLString.ml_string(4735, "Select a value between:") & vbNewLine & vbNewLine)
            ' Bands are printed upper first, using default number-to-string conversion, so 0.5 to
            ' 1 appears before −1 to −0.5.
            errorMessage.Append(pfRange.UpperBand.Min & MLString.ml_string(4736, " to ") & pfRange.UpperBand.Max & vbNewLine)
            errorMessage.Append(MLString.ml_string(4737, "or") & vbNewLine)
            errorMessage.Append(pfRange.LowerBand.Min & MLString.ml_string(4736, " to ") & pfRange.LowerBand.Max & vbNewLine & vbNewLine)
            If IsNumeric(.DeviceNumIncrement) Then
                errorMessage.Append(String.Format(MLString.ml_string(4676, "Step Value: {0}"), .DeviceNumIncrement) & vbNewLine)
            End If
        End With
        Return errorMessage.ToString
    End Function

    Protected ReadOnly Property FieldSelection As Basler.IXSATRO.ScreenLibrary.IRegulation.FieldType Implements ScreenLibrary.IRegulation.FieldSelection
        Get
            ' CType from the stored text needs numeric content. UpdateCustomWorkObject reads this
            ' to choose the gain option list.
            Return CType(GetSettingValue("DecsGains.FieldType"), ScreenLibrary.IRegulation.FieldType)
        End Get
    End Property

#End Region

#Region "IAutoTune Members"


    Public Function CanStartAutoTune(ByVal bc As Basler.IXSATRO.MainLibrary.BaseMeterController, ByRef reason As System.String) As Boolean Implements ScreenLibrary.IAutoTune.CanStartAutoTune
        ' reason is filled before the check, so it is meaningful only when the result is False.
        ' The method returns True only while the stop contact input point, looked up by name
        ' through Dac.BinaryPoints, reads 0.
        reason = "The Stop input is preventing autotune from running."      'the autotune cannot be started when this bit is ON
        Dim Value As Integer = bc.GetBpiValue(Dac.BinaryPoints.GetBPI("CONTACTINPUTS_STOPINPUT"))
        Return (Value = 0)
    End Function

    ''' <summary>
    ''' The autotune keys are resolved from setting names, like the RTM buffer keys above.
    ''' </summary>
    Function GetSelfTuneModeKey() As String Implements ScreenLibrary.IAutoTune.GetSelfTuneModeKey
        Return GetSettingKey("SelfTuningParams.Self_Tune_Mode")
    End Function

    Function GetVtDataKey() As String Implements ScreenLibrary.IAutoTune.GetVtDataKey
        Return GetSettingKey("SelfTuningData.Vt_Data_Stream")
    End Function

    Function GetVrDataKey() As String Implements ScreenLibrary.IAutoTune.GetVrDataKey
        Return GetSettingKey("SelfTuningData.Vr_Data_Stream")
    End Function

    Function GetAutoTuneSampleRateInSec() As Single Implements ScreenLibrary.IAutoTune.GetAutoTuneSampleRateInSec
        ' Same four-samples-per-cycle rule as GetSampleRateInSec: 60 gives ≈ 0.00417 s.
        ' GetAutoTuneSampleRate further down instead returns a fixed 0.01.
        Dim NominalFreq As String = GetSettingValueByKey(AppCommonKeys.NominalFrequency)
        Return 1 / CSng(NominalFreq) / 4
    End Function

    Function GetAutoTunePollRateInMs() As Integer Implements ScreenLibrary.IAutoTune.GetAutoTunePollRateInMs
        Return 100
    End Function

#End Region

#Region "Rules"

    Public Sub UpdateObjDefMinMaxInMemory(workObject As Basler.IXSATRO.MainLibrary.ScreenObjectCollection.ScreenObjectItem, Min As Double, Max As Double)
        'This function will allow the developer to change the range of a ctrl in Run-Time based upon their
        'settings.  The changes will only be in Memory...not in the DAC.
        If workObject.ElementAttribute("") IsNot Nothing Then
            ' Only the attribute entry under the empty name is changed. If that entry is absent,
            ' the call does nothing.
            With workObject.ElementAttribute("")
                .Minimum = Min
                .Maximum = Max
            End With
        End If

    End Sub

    ''' <summary>
    ''' The setter replaces the shared rules object. CustomAppRules and IsRMEnabledAndActive then
    ''' use the new instance, which must already be initialized.
    ''' </summary>
    Public Property Rules() As AppRules Implements IDECS_250.Rules
        Get
            Return _rules
        End Get
        Set(Value As AppRules)
            _rules = Value
        End Set
    End Property
#End Region

    Public Function GetAutoTuneSampleRate() As Single Implements IDECS_250.GetAutoTuneSampleRate
        Return 0.01F
    End Function

#Region "Properties - LoadOnStartup level"

    ''' <summary>
    ''' Returns the array of Input Labels using MLString (based on style options)
    ''' </summary>
    Public ReadOnly Property InputLabels() As String() Implements ScreenLibrary.IRTM.InputLabels
        Get
            ' Read from the real-time settings, not from the active group as the module labels
            ' are, and fetched again on every access. NumInputs and NumInputsByStyle both go
            ' through here.
            Return GetRTSettingValuesByKey(AppCommonKeys.InputLabels)
        End Get
    End Property

    ''' <summary>
    ''' Returns the array of Output Labels using MLString (based on style options)
    ''' </summary>
    Public ReadOnly Property OutputLabels() As String() Implements ScreenLibrary.IRTM.OutputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.OutputLabels)
        End Get
    End Property

    ''' <summary>
    ''' Returns the number of Discrete Inputs (based on model input configuration option)
    ''' </summary>
    Public ReadOnly Property NumInputs() As Integer Implements ScreenLibrary.IRTM.NumInputs
        Get
            ' Counted from the labels on each call, so every access costs a settings read;
            ' NumOutputs below works the same way.
            Return InputLabels.Length
        End Get
    End Property

    ''' <summary>
    ''' Returns the number of Discrete Outputs (based on model input configuration option)
    ''' </summary>
    Public ReadOnly Property NumOutputs() As Integer Implements ScreenLibrary.IRTM.NumOutputs
        Get
            Return OutputLabels.Length
        End Get
    End Property


#End Region

#Region " Domain Specific Overridden Functions "

    Protected Overloads Overrides Sub InitSecurity()
        ' Passes this domain to the security object, which the Security property then exposes.
        _security = New AppSecurity(Me)
    End Sub

    ''' <summary>
    ''' Initialize the objects which hold version info.
    ''' </summary>
    Protected Overloads Overrides Sub InitVersionInfo()
        Dim params As System.Reflection.AssemblyName = System.Reflection.Assembly.GetExecutingAssembly.GetName
        ' Wraps the executing assembly's version in the shared version type; the result is read
        ' through Version.
        Dim appVersion As New Utilities.VersionUtils.BaslerVersion(params.Version, 8)
        _version = appVersion
        params = Nothing
        appVersion = Nothing
    End Sub

    ''' <summary>
    ''' Add any Application specific tests to the test list.
    ''' </summary>
    ''' <remarks>If any tests were added, then call the systemTestIsAdded routine defined in base domain to load
    ''' and display the tests in the Main Window's menu.</remarks>
    Protected Overloads Overrides Sub InitAppSpecificTests()
        ' Registers ShowSystemTable as the click handler for the System Table test entry.
        MyBase.AddAppSpecificTest(New MainLibrary.EventsController.AppSpecificTest("Show System Table", AddressOf ShowSystemTable, False, False))
    End Sub

    ''' <summary>
    ''' Initialize the rules object which is defined in the Domain layer.
    ''' </summary>
    Protected Overloads Overrides Sub InitRules()
        'Initialize Static class with Binary Point List and Index
        AppCommonBinaryPoints.Initialize(Me)
        ' AppCommonBinaryPoints is initialized first because members such as GetDESCMode read its
        ' point indices. The attribute helper and alarm rules are created here, so
        ' GetConfigurationMembership and AlarmRules work only after this method.
        _rules.Initialize(Me)
        _attributesHelper = New ElementAttributesHelper(Me)
        ' Passing Nothing makes InitializeAlarmRules use the active group's data.
        InitializeAlarmRules(Nothing)
    End Sub

#End Region

#Region "Application Specific Interfaces"


    ''' <summary>
    ''' Get the DECS-250 Ethernet address key.  
    ''' </summary>
    ''' <returns>the IPAddrKey key</returns>
    Public ReadOnly Property IPAddrKey() As String Implements MainLibrary.IEthernetApp.IPAddrKey
        Get
            ' Fixed Ethernet setting keys returned as text for the network screen to read and
            ' write.
            Return "600110000"
        End Get
    End Property

    ''' <summary>
    ''' Get the DECS-250 Ethernet Gateway key.  
    ''' </summary>
    ''' <returns>the Gateway key</returns>
    Public ReadOnly Property GatewayKey() As String Implements MainLibrary.IEthernetApp.GatewayKey
        Get
            Return "600110002"
        End Get
    End Property

    ''' <summary>
    ''' Get the DECS-250 Ethernet Subnet mask key.  
    ''' </summary>
    ''' <returns>the Subnet key</returns>
    Public ReadOnly Property SubnetKey() As String Implements MainLibrary.IEthernetApp.SubnetKey
        Get
            Return "600110001"
        End Get
    End Property

    ''' <summary>
    ''' Get the DECS-250 Ethernet Dynamic Host Configuration Protocol boolean key.  
    ''' </summary>
    ''' <returns>the UseDhcp key</returns>
    Public ReadOnly Property UseDhcpKey() As String Implements MainLibrary.IEthernetApp.UseDhcpKey
        Get
            Return "600110003"
        End Get
    End Property

    ''' <summary>
    ''' Get the DECS-250 Ethernet domain name server keys.  
    ''' </summary>
    ''' <returns>the DNS keys</returns>
    Public ReadOnly Property GetDNSkeys() As String() Implements MainLibrary.IEthernetApp.GetDNSkeys
        Get
            ' This device supplies no DNS keys: the result is Nothing, not an empty array.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property SaveKey() As String Implements MainLibrary.IEthernetApp.SaveKey
        Get
            ' The save and activate keys come from CommonKeys rather than from device-specific key
            ' text.
            Return CommonKeys.Save
        End Get
    End Property

    Public ReadOnly Property Activate_RebootKey() As String Implements MainLibrary.IEthernetApp.Activate_RebootKey
        Get
            Return CommonKeys.Activate
        End Get
    End Property

    ''' <summary>
    ''' Checks each Domain function Enumeration for items which are disabled BY CONFIGURATION (style options).  
    ''' </summary>
    ''' <param name="Function"></param>
    Public ReadOnly Property IsFunctionDisabledbyStyle([Function] As MainLibrary.FunctionListEnum, _
                                        Optional elementName As String = "", _
                                        Optional dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveGroup) As Boolean Implements MainLibrary.IFunctionDisabledApp.IsFunctionDisabledbyStyle
        Get
            ' True means the function is disabled. Functions not listed below keep False and stay
            ' enabled; Universal is the only case disabled with no condition.
            Dim result = False

            Dim Mode As String
            Select Case [Function]
                Case MainLibrary.FunctionListEnum.Universal
                    result = True
                Case MainLibrary.FunctionListEnum.AutoSynchronizer
                    Mode = GetSettingValue(STYLE_NUMBER_NAMES(5))
                    ' Auto-sync and SCADA exclude each other: auto-sync is disabled when style
                    ' index 5 parses to N, and SCADA is disabled for every other value. An
                    ' unparsable value throws from Enum.Parse.
                    If CType([Enum].Parse(GetType(IDECS_250.AutoSyncModes), Mode), IDECS_250.AutoSyncModes) = IDECS_250.AutoSyncModes.N Then
                        result = True
                    End If
                Case MainLibrary.FunctionListEnum.SCADA
                    Mode = GetSettingValue(STYLE_NUMBER_NAMES(5))
                    If CType([Enum].Parse(GetType(IDECS_250.AutoSyncModes), Mode), IDECS_250.AutoSyncModes) <> IDECS_250.AutoSyncModes.N Then
                        result = True
                    End If
                Case MainLibrary.FunctionListEnum.RemoteAnalogOutput
                    Mode = GetSettingValue(STYLE_NUMBER_NAMES(0))
                    ' Unlike the Model property, which searches for letters, this needs the
                    ' device-type text to be an exact ModelType member name or its number;
                    ' anything else throws.
                    If CType([Enum].Parse(GetType(IDECS_250.ModelType), Mode), IDECS_250.ModelType) = IDECS_250.ModelType._250 Then
                        result = True
                    End If
                Case MainLibrary.FunctionListEnum.ModeSwitchPoints
                    ' Disabled only when style index 3 is not "2" and the model is the base model.
                    ' The N and E models keep it enabled whatever that index holds.
                    If GetSettingValue(STYLE_NUMBER_NAMES(3)) <> "2" And Model = IDECS_250.ModelType._250 Then
                        result = True
                    End If
                Case MainLibrary.FunctionListEnum.Protocol
                    Mode = GetSettingValue(STYLE_NUMBER_NAMES(7))
                    ' Protocol functions are disabled whenever style index 7 holds anything other
                    ' than N.
                    If CType([Enum].Parse(GetType(IDECS_250.CommProtocol), Mode), IDECS_250.CommProtocol) <> IDECS_250.CommProtocol.N Then
                        result = True
                    End If
                Case MainLibrary.FunctionListEnum.PSS, MainLibrary.FunctionListEnum.Fn38_PSS_Enable
                    ' PSS is disabled on the E model. On other models it stays enabled only when
                    ' style index 2 parses to P.
                    If Model = IDECS_250.ModelType._250E Then
                        result = True
                    Else
                        Mode = GetSettingValue(STYLE_NUMBER_NAMES(2))
                        If CType([Enum].Parse(GetType(IDECS_250.PSSOptions), Mode), IDECS_250.PSSOptions) <> IDECS_250.PSSOptions.P Then
                            result = True
                        End If
                    End If
                Case MainLibrary.FunctionListEnum.AutoTracking
                    ' Uses the CC value of the requested data type, not necessarily the active
                    ' group. Values below 5 disable auto-tracking, so 4 → disabled and 5 →
                    ' enabled.
                    If ActiveCCData(dataType).CCValue < 5 Then
                        result = True
                    End If
                Case MainLibrary.FunctionListEnum.EFCS
                    ' EFCS is disabled only on the E model; every other model reports it enabled.
                    If Model = IDECS_250.ModelType._250E Then
                        result = True
                    Else
                        result = False
                    End If
            End Select
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Displays the device name and the product application
    ''' </summary>
    Public ReadOnly Property DeviceNameWithApplication(Optional dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveGroup) As String Implements MainLibrary.IFunctionDisabledApp.DeviceNameWithApplication
        Get
            'This application doesn't use a Name in DAC.  The operating group does that.
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Custom curves are not supported: loading returns Nothing, sending reports False, and asking
    ''' for an axis range throws.
    ''' </summary>
    Public Function LoadCurveFromMemory(tableType As ScreenLibrary.ICustomCurveApp.TableCurveTypeEnum, tableNum As Integer, taginfo As String) As ZedGraph.PointPairList Implements ScreenLibrary.ICustomCurveApp.LoadCurveFromMemory
        Return Nothing
    End Function

    Public Function SendAndSaveCurve(tableType As ScreenLibrary.ICustomCurveApp.TableCurveTypeEnum, tableNum As Integer, points As ZedGraph.PointPairList, sendAndSaveDel As MainLibrary.BaseDomain.SendAndSaveDelegate, totalPoints As Integer, invalidValue As String) As Boolean Implements ScreenLibrary.ICustomCurveApp.SendAndSaveCurve
        Return False
    End Function

    Public Function GetAxisRange(tableType As ScreenLibrary.ICustomCurveApp.TableCurveTypeEnum, tableNum As Integer, axisType As ScreenLibrary.ICustomCurveApp.AxisEnum) As ScreenLibrary.ICustomCurveApp.Range Implements ScreenLibrary.ICustomCurveApp.GetAxisRange
        Throw New ApplicationException("Invalid table type passed in.")
    End Function

    Public ReadOnly Property AemEnabled(Optional dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveGroup) As Boolean Implements ScreenLibrary.IAEM.AemEnabled
        Get
            ' Only "0" and "1" are recognized; any other or empty value also reads as not
            ' installed. CemEnabled below follows the same rule with its own key.
            Select Case GetSettingValueByKey("600680000")   'RM.AEM_Installed
                Case "0"
                    'AEM is not installed
                    Return False
                Case "1"
                    'AEM is installed
                    Return True
            End Select
            Return False
        End Get
    End Property

    Public ReadOnly Property RemoteAnalogInputLabels() As String() Implements ScreenLibrary.IAEM.RemoteAnalogInputLabels
        Get
            Return GetSettingValuesByKey(AppCommonKeys.AEMInputLabels)
        End Get
    End Property

    Public ReadOnly Property RemoteAnalogInputTypes() As ScreenLibrary.IAEM.AEMInputType() Implements ScreenLibrary.IAEM.RemoteAnalogInputTypes
        Get
            ' One entry per AEM input type key. Each stored value must be integer text, which CInt
            ' converts and CType maps to the enum with no range check.
            Dim Types(AppCommonKeys.AEMInputTypes.Length - 1) As ScreenLibrary.IAEM.AEMInputType
            For i As Integer = 0 To Types.Length - 1
                Dim TypeString As String = GetSettingValueByKey(AppCommonKeys.AEMInputTypes(i))
                Types(i) = CType(CInt(TypeString), ScreenLibrary.IAEM.AEMInputType)
            Next i
            Return Types
        End Get
    End Property

    Public ReadOnly Property RemoteRTDInputLabels() As String() Implements ScreenLibrary.IAEM.RemoteRTDInputLabels
        Get
            Return GetSettingValuesByKey(AppCommonKeys.AEMRTDLabels)
        End Get
    End Property

    Public ReadOnly Property RemoteRTDMeterCalibrations() As String() Implements ScreenLibrary.IAEM.RemoteRTDMeterCalibrations
        Get
            ' Returns the key list from AppCommonKeys directly, without reading any setting
            ' values; the thermocouple lists below do the same.
            Return AppCommonKeys.AEMRTDMeterCalibrations
        End Get
    End Property

    Public ReadOnly Property RemoteRTDMeterInputs() As String() Implements ScreenLibrary.IAEM.RemoteRTDMeterInputs
        Get
            Return AppCommonKeys.AEMRTDMeterInputs
        End Get
    End Property

    Public ReadOnly Property RemoteRTDThermoMultiplier() As Double Implements ScreenLibrary.IAEM.RemoteRTDThermoMultiplier
        Get
            Return 1
        End Get
    End Property

    Public ReadOnly Property RemoteThermoInputLabels() As String() Implements ScreenLibrary.IAEM.RemoteThermoInputLabels
        Get
            Return GetSettingValuesByKey(AppCommonKeys.AEMThermoLabels)
        End Get
    End Property

    Public ReadOnly Property RemoteThermoMeterCalibrations() As String() Implements ScreenLibrary.IAEM.RemoteThermoMeterCalibrations
        Get
            Return AppCommonKeys.AEMThermoMeterCalibrations
        End Get
    End Property

    Public ReadOnly Property RemoteThermoMeterInputs() As String() Implements ScreenLibrary.IAEM.RemoteThermoMeterInputs
        Get
            Return AppCommonKeys.AEMThermoMeterInputs
        End Get
    End Property

    Public ReadOnly Property RemoteAnalogOutputLabels() As String() Implements ScreenLibrary.IAEM.RemoteAnalogOutputLabels
        Get
            ' Each output parameter key is turned into its program-side combo text by
            ' GetComboProgramString with False as the second argument. The order follows
            ' AppCommonKeys.AEMOutputParameters.
            Dim RPLabels(AppCommonKeys.AEMOutputParameters.Length - 1) As String
            For i As Integer = 0 To RPLabels.Length - 1
                Dim DeviceString As String = AppCommonKeys.AEMOutputParameters(i)
                RPLabels(i) = GetComboProgramString(DeviceString, False)
            Next i
            Return RPLabels
        End Get
    End Property

    Public ReadOnly Property CemEnabled(Optional dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveGroup) As Boolean Implements ScreenLibrary.ICEM.CemEnabled
        Get
            Select Case GetSettingValueByKey("600740000")   'RM.CEM_Installed
                Case "0"
                    'CEM is not installed
                    Return False
                Case "1"
                    'CEM is installed
                    Return True
            End Select
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returns the array of Remote Input Labels using MLString (based on style options)
    ''' </summary>
    Public ReadOnly Property RemoteInputLabels() As String() Implements ScreenLibrary.ICEM.RemoteInputLabels
        Get
            Return GetSettingValuesByKey(AppCommonKeys.RemoteInputLabels)
        End Get
    End Property

    ''' <summary>
    ''' Returns the array of Remote Output Labels using MLString (based on style options)
    ''' </summary>
    Public ReadOnly Property RemoteOutputLabels() As String() Implements ScreenLibrary.ICEM.RemoteOutputLabels
        Get
            Return GetSettingValuesByKey(AppCommonKeys.RemoteOutputLabels)
        End Get
    End Property

    Friend Function GetCemOutputStyle(Optional dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveGroup) As ScreenLibrary.ICEM.CEMOutputStyles Implements ScreenLibrary.ICEM.GetCemOutputStyle
        ' The stored output configuration must be numeric text for CType to reach the enum.
        Return CType(GetSettingValue("CEM.CEMOutputConfig"), ScreenLibrary.ICEM.CEMOutputStyles)
    End Function

    Public ReadOnly Property ConfigurableProtectionLabels() As String() Implements ScreenLibrary.IConfigProtect.ConfigurableProtectionLabels
        Get
            ' Read from the real-time settings, like InputLabels.
            Return GetRTSettingValuesByKey(AppCommonKeys.ConfigProtectionLabels)
        End Get
    End Property

#End Region

#Region " Domain Specific Properties "

    Public Overrides ReadOnly Property NUM_SETTING_GROUPS() As Integer
        Get
            Return 0
        End Get
    End Property

    Public Overrides ReadOnly Property MaxTxPacketSize() As Integer
        Get
            ' Reports the class constant so the base class can size outgoing packets.
            Return Domain.MAX_TX_PACKET_SIZE
        End Get
    End Property

    Public Overrides ReadOnly Property MaxBpiBulkTransferSize() As Integer
        Get
            Return Domain.BPI_BULK_TRANSFER_MAX_BUFFER_SIZE
        End Get
    End Property

    Public Overrides ReadOnly Property DeviceIDSettingName() As String
        Get
            Return "DeviceName"
        End Get
    End Property

    Public Overrides ReadOnly Property ApplicationOption(styleNumber As String) As String
        Get
            ' Takes the four characters starting at index 5, the sixth to ninth characters of the
            ' style number; "ABCDEFGHIJ" gives "FGHI". A string shorter than nine characters
            ' throws ArgumentOutOfRangeException.
            Return styleNumber.Substring(5, 4)
        End Get
    End Property

    Public Overrides ReadOnly Property DatabaseStrings() As Basler.IXSATRO.DataLibrary.IDatabaseStrings
        Get
            Return _databaseStrings
        End Get
    End Property

#End Region

#Region " Domain Specific Overridden Properties "

    Public Overrides ReadOnly Property SystemUnits(Optional settingType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveGroup) As MainLibrary.IApplication.SystemUnitModes
        Get
            ' Delegates to the base lookup, passing this device's unit-mode setting key and the
            ' requested setting type.
            Return MyBase.SystemUnits("500000001", settingType)
        End Get
    End Property

    Public Overrides ReadOnly Property ProgramData() As MainLibrary.IProgramData
        Get
            Return _programData
        End Get
    End Property

    Public Overrides ReadOnly Property CustomAppRules() As DeviceLibrary.ICustomAppRules
        Get
            ' Returns the same AppRules instance as Rules, seen through the device-library
            ' interface.
            Return _rules
        End Get
    End Property

    Protected Overrides ReadOnly Property MainMDIViewController() As MainLibrary.IMainMDIViewController
        Get
            Return _mainMDIViewController
        End Get
    End Property

    Public Overrides ReadOnly Property Security() As DeviceLibrary.ISecurity
        Get
            Return _security
        End Get
    End Property

    Public Overrides ReadOnly Property Version() As Utilities.VersionUtils.BaslerVersion
        Get
            Return _version
        End Get
    End Property

    Public Overrides ReadOnly Property UseLanguageInfo(Optional forceRead As Boolean = False) As Boolean
        Get
            'Language information is not needed in the device
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property UseFontInfo(Optional forceRead As Boolean = False) As Boolean
        Get
            'Font information is not needed in the device
            Return False
        End Get
    End Property

#End Region

    Protected Overloads Overrides Sub DestroyObjects()
        ' After this, Security, Rules, CustomAppRules, Version and DatabaseStrings return Nothing;
        ' ProgramData still works.
        _security = Nothing
        _rules = Nothing
        _mainMDIViewController = Nothing
        _version = Nothing
        _databaseStrings = Nothing
        'Do not destroy _programData here, other Shared Controllers still need access to it (DO NOT SET TO NOTHING)
    End Sub

    ''' <summary>
    ''' Creates a custom data string which gets exported to the summary report 
    ''' </summary>
    ''' <param name="setting"></param>
    ''' <param name="screenObj"></param>
    ''' <remarks>Data string with comma delimited data</remarks>
    Protected Overrides Function GetCustomSettingExportData(setting As DataLibrary.SettingsCollection.SettingItem, screenObj As MainLibrary.ScreenObjectCollection.ScreenObjectItem) As String
        ' Only the SOE points screen object gets custom export text; every other object uses the
        ' base formatting.
        Select Case screenObj.ObjectID

            Case "SOEConfigView__:uiSOEPoints"
                'extract the bit data from the setting and convert to string
                Dim bitData As String = setting.Data
                Dim csvList As String = String.Empty
                Dim firstItemFlag As Boolean = True
                ' Each set bit, read least-significant first, is a binary point index. Its
                ' description is translated and the results are joined with ", ". Bits 3 and 7 set
                ' give "desc3, desc7"; no bits set gives "None".
                Dim points As Integer() = U.BinaryUtils.GetSetBitsFromByteArray(bitData, U.BinaryUtils.BitOrderingEnum.LSBFirst)
                For Each item As Integer In points
                    If firstItemFlag Then
                        firstItemFlag = False
                        'use setting manager to translate to string
                        csvList = GetDescFromSettingNameRef(Dac.BinaryPoints(item).Description, DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveGroup)
                    Else
                        ' The first item starts the list without a separator; later items are
                        ' appended after a comma and space.
                        csvList = String.Format("{0}, {1}", csvList, GetDescFromSettingNameRef(Dac.BinaryPoints(item).Description, DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveGroup))
                    End If
                Next
                ' A list that is empty or only whitespace after translation is reported as "None".
                If String.IsNullOrWhiteSpace(csvList) Then
                    csvList = "None"
                End If
                Return csvList

            Case Else
                Return MyBase.GetCustomSettingExportData(setting, screenObj)
        End Select
    End Function

    Protected Overrides Sub InitSpecialRTThreadDelaysMs()
        ' USB connections get an extra 750 ms real-time thread delay. Other connection methods get
        ' no entry here.
        MyBase._specialRTThreadDelaysMs.Add(Communications.IConnection.ConnectionMethod.Usb, 750)
    End Sub

    Public Overrides Function AllowMultipleFirmwareFileSelection(ByRef fileFilter As String()) As Boolean
        'Some applications like the DECS-250 span multiple dev files.  This function will allow the
        'selection of multiple dev files in the CFG Program (BFW_SetupFeature).  Only return True if more
        'than one dev filename restriction is needed for folder browsing.
        fileFilter = New String() {"DECS-250 Firmware", "DECS-250N Firmware", "DECS-250E Firmware"}
        Return False
    End Function

    ''' <summary>
    ''' Supplies combo items for the two PID gain controls; every other control, and a Nothing
    ''' object, passes through unchanged.
    ''' </summary>
    Protected Overrides Sub UpdateCustomWorkObject(ByRef workObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem)
        Try
            If workObject Is Nothing Then Exit Sub

            Dim DeviceList As New List(Of String)
            Dim ProgramList As New List(Of String)
            Select Case workObject.ControlName
                Case "PIDPriGain", "PIDSecGain"
                    workObject.UsesCustomComboData = True
                    Dim rslt As IEnumerable(Of DataLibrary.ListMapping)
                    ' The gain list depends on the field type: Shunt uses the GainOption mappings,
                    ' and anything else uses MainFieldGainOption.
                    If FieldSelection = ScreenLibrary.IRegulation.FieldType.Shunt Then
                        'get correct items
                        rslt = From x In Dac.ScreenObjects.ListMappings Where x.Name = "GainOption"
                    Else
                        'get correct items
                        rslt = From x In Dac.ScreenObjects.ListMappings Where x.Name = "MainFieldGainOption"
                    End If
                    'extract the data needed
                    Dim mapItems As List(Of DataLibrary.ListMapping) = rslt.ToList
                    ' Device values and program texts are filled side by side, so index i of
                    ' ComboDeviceData pairs with index i of ComboProgramData, in mapping order.
                    For Each item As DataLibrary.ListMapping In mapItems
                        DeviceList.Add(item.EnumValue)
                        ProgramList.Add(item.Description)
                    Next
                    'now set the list items on the object so the custom combo box will work on this control
                    workObject.ComboDeviceData = DeviceList.ToArray
                    workObject.ComboProgramData = ProgramList.ToArray
            End Select

        Catch ex As Exception
            ' Errors, such as a non-numeric field type setting, are logged. The object keeps
            ' whatever was set before the failure, possibly UsesCustomComboData without new lists.
            log.Error(ex)
        End Try
    End Sub

    Public Overrides Function GetDeviceLogicRules() As LogicLibrary2.IDeviceLogicRules
        ' A new rules object is built and initialized on every call; nothing is cached.
        Dim dcRules As New DeviceLogicRules
        dcRules.Initialize(Me)
        Return dcRules
    End Function

    'Return group name from Attribute (before semicolon) for the given setting name and attribute name
    Public Overrides Function GetConfigurationMembership(settingName As String, attributeName As String) As String
        ' Depends on the helper created in InitRules.
        Return _attributesHelper.GetConfigurationMembership(settingName, attributeName)
    End Function

    ''' <summary>
    ''' Saves setting by converting address and value
    ''' </summary>
    ''' <param name="address"></param>
    ''' <param name="value"></param>
    ''' <param name="isRealTimeSetting"></param>
    Protected Overrides Sub SaveSetting(address As String, value() As Byte, isRealTimeSetting As Boolean)
        ' Entry point for setting data arriving as raw bytes. It validates the address, finds its
        ' screen object, decodes the bytes by data type and stores the text either as a real-time
        ' setting or in the active group.
        Try

            'Check for Invalid Key
            If Dac.SettingKeys.ContainsKey(address) = False Then
                ' Unknown addresses are dropped; only non-real-time saves log them.
                If isRealTimeSetting = False Then
                    log.VerboseFormat("Error Saving Setting, Invalid Key: {0}", address)
                End If
                Exit Sub
            End If

            'Get Control
            Dim ObjectID As String = Dac.SettingKeys(address).ObjectId
            ' The screen object is looked up by the key's object id within the active group's
            ' data.
            Dim ctrl As MainLibrary.ScreenObjectCollection.ScreenObjectItem = Dac.ScreenObjects(ObjectID, ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveGroup))

            'Check for Invalid Object
            If ctrl Is Nothing Then
                ' An address whose object id has no screen object is logged and dropped, whatever
                ' kind of save it is.
                log.VerboseFormat("Error Saving Setting, Invalid Object ID: {0}", ObjectID)
                Exit Sub
            End If

            'Confirm control object and key
            Dim SettingName As String
            Dim settingDataType As Utilities.DeviceDataType
            ' A screen object can be reached from an address other than its own key. In that case
            ' the name and data type come from the address lookup; otherwise they come from the
            ' object.
            If ctrl.SettingKey <> address Then
                SettingName = Me.GetSettingName(address)
                settingDataType = Me.GetSettingDataType(address)
            Else
                SettingName = ctrl.SettingName
                settingDataType = ctrl.SettingDataType
            End If

            ' The bytes are rendered as hex and then decoded to text by data type, so the same
            ' bytes can give different strings for different types.
            Dim settingValue As String = U.BinaryUtils.ConvertHexToAscii(U.BinaryUtils.ByteArrayToHex(value, False), settingDataType, True)

            'Save setting
            If isRealTimeSetting Then
                ' The change test runs before SaveRTSetting so that it compares against the data
                ' stored before this save. Only a changed device name triggers the caption
                ' refresh.
                Dim oldId As Boolean = (SettingName = DeviceIDSettingName) AndAlso (Dac.RTSettings(SettingName).Data <> settingValue)
                SaveRTSetting(SettingName, settingValue)
                'Update the device ID when it is modified
                If oldId Then SetMainFormCaption()
            Else
                ' Non-real-time values always go to the active group, regardless of any other
                ' group being edited.
                SaveSetting(SettingName, settingValue, DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveGroup)
            End If

        Catch ex As Exception
            If Not isRealTimeSetting Then
                ' Real-time failures are swallowed without logging. Other failures log the key,
                ' the hex value and the message, and then the full exception.
                log.ErrorFormat("Key: {0}, Value: {1}; {2}", address, U.BinaryUtils.ByteArrayToHex(value, False), ex.Message)
                log.Error(ex)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Translate Input Bit List controls to/from setting strings
    ''' </summary>
    ''' <param name="settingNameRef">the pre-translated text</param>
    ''' <returns>translated text</returns>
    Public Overrides Function GetDescFromSettingNameRef(settingNameRef As String, dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As String
        ' Rewrites the description between generator and motor wording to match OperatingGroup.
        ' The replacements run in sequence, so longer phrases must precede their prefixes. "Motor
        ' Breaker Status" must become "Gen Breaker Status" before the last line turns any
        ' remaining "Motor Breaker" into "Generator Breaker"; in the opposite order the result
        ' would be "Generator Breaker Status".
        Select Case OperatingGroup
            Case IDECS_250.OperatingGroupMode.Generator
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8681, "Motor Dead"), MLString.ml_string(7614, "Gen Dead"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8614, "Motor Stable"), MLString.ml_string(7613, "Gen Stable"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8682, "Motor Failed"), MLString.ml_string(7612, "Gen Failed"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8690, "Motor VAB"), MLString.ml_string(5813, "Gen VAB"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8691, "Motor VBC"), MLString.ml_string(5812, "Gen VBC"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8692, "Motor VCA"), MLString.ml_string(5811, "Gen VCA"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8693, "Motor V Average"), MLString.ml_string(7243, "Gen V Average"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8694, "Motor IA"), MLString.ml_string(5804, "Gen IA"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8695, "Motor IB"), MLString.ml_string(5803, "Gen IB"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8696, "Motor IC"), MLString.ml_string(5802, "Gen IC"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8697, "Motor I Average"), MLString.ml_string(7241, "Gen I Average"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8698, "Motor PF"), MLString.ml_string(5805, "Gen PF"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8848, "Motor scaled PF"), MLString.ml_string(8824, "Gen scaled PF"))
                ' The full frequency phrase comes before "Motor Freq", which is contained in it.
                ' Reversed, the phrase would become "M Hz : Gen Frequency(Hz)" and never match.
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8700, "M Hz : Motor Frequency(Hz)"), MLString.ml_string(8701, "G Hz : Generator Frequency(Hz)"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8699, "Motor Freq"), MLString.ml_string(5806, "Gen Freq"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8794, "Motor scaled power factor"), MLString.ml_string(8795, "Generator scaled power factor"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8854, "Motor Breaker Open Command"), MLString.ml_string(7611, "Gen Breaker Open Command"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8855, "Motor Breaker Close Command"), MLString.ml_string(7610, "Gen Breaker Close Command"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8683, "Motor Breaker Fail To Open"), MLString.ml_string(7609, "Gen Breaker Fail To Open"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8684, "Motor Breaker Fail To Close"), MLString.ml_string(6917, "Gen Breaker Fail To Close"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8856, "Open Motor Breaker Request"), MLString.ml_string(7608, "Open Gen Breaker Request"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8857, "Close Motor Breaker Request"), MLString.ml_string(7607, "Close Gen Breaker Request"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8858, "Motor Breaker Status"), MLString.ml_string(6532, "Gen Breaker Status"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8685, "Motor Breaker Sync Fail"), MLString.ml_string(7728, "Gen Breaker Sync Fail"))
                ' The Trip and Pickup variants come before the bare "Motor Below 10Hz" for the
                ' same prefix reason.
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8687, "Motor Below 10Hz Trip"), MLString.ml_string(6458, "Gen Below 10Hz Trip"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8686, "Motor Below 10Hz Pickup"), MLString.ml_string(6459, "Gen Below 10Hz Pickup"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8859, "Motor Below 10Hz"), MLString.ml_string(7281, "Generator Below 10Hz"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8604, "Motor Breaker"), MLString.ml_string(7248, "Generator Breaker"))
            ' The motor direction mirrors the list above in the same order, so its longer phrases
            ' also run before their prefixes.
            Case IDECS_250.OperatingGroupMode.Motor
                settingNameRef = settingNameRef.Replace(MLString.ml_string(7614, "Gen Dead"), MLString.ml_string(8681, "Motor Dead"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(7613, "Gen Stable"), MLString.ml_string(8614, "Motor Stable"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(7612, "Gen Failed"), MLString.ml_string(8682, "Motor Failed"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(5813, "Gen VAB"), MLString.ml_string(8690, "Motor VAB"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(5812, "Gen VBC"), MLString.ml_string(8691, "Motor VBC"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(5811, "Gen VCA"), MLString.ml_string(8692, "Motor VCA"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(7243, "Gen V Average"), MLString.ml_string(8693, "Motor V Average"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(5804, "Gen IA"), MLString.ml_string(8694, "Motor IA"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(5803, "Gen IB"), MLString.ml_string(8695, "Motor IB"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(5802, "Gen IC"), MLString.ml_string(8696, "Motor IC"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(7241, "Gen I Average"), MLString.ml_string(8697, "Motor I Average"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(5805, "Gen PF"), MLString.ml_string(8698, "Motor PF"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8824, "Gen scaled PF"), MLString.ml_string(8848, "Motor scaled PF"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(5806, "Gen Freq"), MLString.ml_string(8699, "Motor Freq"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(5918, "G Hz : Generator Frequency (Hz)"), MLString.ml_string(8885, "M Hz : Motor Frequency (Hz)"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(8795, "Generator scaled power factor"), MLString.ml_string(8794, "Motor scaled power factor"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(7611, "Gen Breaker Open Command"), MLString.ml_string(8854, "Motor Breaker Open Command"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(7610, "Gen Breaker Close Command"), MLString.ml_string(8855, "Motor Breaker Close Command"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(7609, "Gen Breaker Fail To Open"), MLString.ml_string(8683, "Motor Breaker Fail To Open"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(6917, "Gen Breaker Fail To Close"), MLString.ml_string(8684, "Motor Breaker Fail To Close"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(7608, "Open Gen Breaker Request"), MLString.ml_string(8856, "Open Motor Breaker Request"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(7607, "Close Gen Breaker Request"), MLString.ml_string(8857, "Close Motor Breaker Request"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(6532, "Gen Breaker Status"), MLString.ml_string(8858, "Motor Breaker Status"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(7728, "Gen Breaker Sync Fail"), MLString.ml_string(8685, "Motor Breaker Sync Fail"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(6458, "Gen Below 10Hz Trip"), MLString.ml_string(8687, "Motor Below 10Hz Trip"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(6459, "Gen Below 10Hz Pickup"), MLString.ml_string(8686, "Motor Below 10Hz Pickup"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(7281, "Generator Below 10Hz"), MLString.ml_string(8859, "Motor Below 10Hz"))
                settingNameRef = settingNameRef.Replace(MLString.ml_string(7248, "Generator Breaker"), MLString.ml_string(8604, "Motor Breaker"))
        End Select

        ' The shared parser receives the reworded text and the requested data type.
        Return MainLibrary.SettingNameParser.GetDescFromSettingNameRef(Me, settingNameRef, dataType)
    End Function

    ''' <summary>
    ''' Creates and shows the Report Controller
    ''' </summary>
    ''' <remarks>This controller starts a background worker process</remarks>
    Private Sub ShowSystemTable(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Each click creates a new report controller and view, adds it to MeterControllers and
        ' docks the view as a document tab in the metering panel, so repeated clicks open further
        ' tabs.
        Dim meteringName As String = "System Table"
        'Create a new controller asking to be given a view.
        Dim baseBusMeteringController As MainLibrary.BaseMeterController _
                = New ReportController
        'initialize controller and view and add it to the collection of meters
        baseBusMeteringController.Initialize(Me, "STF", meteringName, "ReportView", "ReportController")
        Dim baseBusMeteringView As MainLibrary.BaseView = baseBusMeteringController.View
        ' The view must be a DockContent for this cast and the ones below to succeed.
        DirectCast(baseBusMeteringView, WeifenLuo.WinFormsUI.Docking.DockContent).ToolTipText = meteringName
        ' Added before the view is shown, so the controller is tracked even if showing the view
        ' fails.
        MeterControllers.Add(baseBusMeteringController)
        'add the new view to the screen
        DirectCast(baseBusMeteringView, WeifenLuo.WinFormsUI.Docking.DockContent).Show(MainMDIViewController.View.uiMeteringDockPanel, WeifenLuo.WinFormsUI.Docking.DockState.Document)
        baseBusMeteringView.Text = meteringName
        DirectCast(baseBusMeteringView, WeifenLuo.WinFormsUI.Docking.DockContent).TabText = meteringName
        baseBusMeteringView.Tag = String.Empty
    End Sub

    Public ReadOnly Property _25EnableList() As String() Implements ScreenLibrary.I25App._25EnableList
        Get
            Return New String() {"MainGroupPhaseAngle", _
                                 "SensingGroupAngleComp", _
                                 "MainGroupSlipFreq", _
                                 "MainGroupVoltageDiff", _
                                 "MainGroupVs>Vd"}
        End Get
    End Property

#Region "Alarm List Interface"

    Public ReadOnly Property AlarmRules As MainLibrary.GridSettingsRules Implements MainLibrary.IAlarmListApp.AlarmRules
        Get
            Return _alarmRules
        End Get
    End Property

    Public Sub InitializeAlarmRules(Optional currentCCData As DataLibrary.DeviceCCData = Nothing) Implements MainLibrary.IAlarmListApp.InitializeAlarmRules
        If currentCCData Is Nothing Then
            ' With no data supplied, the active group's data is used.
            currentCCData = ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveGroup)
        End If

        Dim instanceName As String = MLString.ml_string(4740, "Alarm Settings")
        Dim suffix As String = "DynamicAlarms"

        ' Each call builds a fresh collection and rules object, replacing the earlier instances
        ' held by AlarmRules.
        _alarmCollection = New MainLibrary.GridSettingsCollection(Me, instanceName, suffix)
        ' Alarm rows come from the AlarmSettings table of the application database, linked to the
        ' device's binary point list.
        _alarmCollection.LoadDatabaseList(DatabaseFileNamenPath, "AlarmSettings", Dac.BinaryPoints)

        ' Binary point keys for the single Report column, passed to GridSettingColumn in report,
        ' fault, clear, clear-all order.
        Const bpiReportId As String = "600290002"
        Const bpiFaultId As String = "600290000"
        Const bpiClearId As String = "600290005"
        Const bpiClearAllId As String = "600290006"

        ' An array of one, so the alarm grid has exactly one setting column besides the name
        ' column.
        Dim settingColumns(0) As MainLibrary.GridSettingColumn
        Dim AlarmNameColumn As String = MLString.ml_string(4738, "Alarm Name")
        Dim ReportColumn As String = MLString.ml_string(4739, "Report")
        settingColumns(0) = New MainLibrary.GridSettingColumn(bpiReportId, bpiFaultId, bpiClearId, bpiClearAllId, ReportColumn)

        ' Combines the collection, the column array, this domain, the suffix and the name-column
        ' title; AlarmRules returns this object.
        _alarmRules = New MainLibrary.GridSettingsRules(_alarmCollection, settingColumns, Me, suffix, AlarmNameColumn)
    End Sub

#End Region

End Class
