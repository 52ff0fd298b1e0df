' Supplies one device model's specific values and behaviour to a shared base application through
' many small interface implementations. The Init overrides create the security module, the version
' and the rule sets. InitRules then builds the alarm, target, Modbus and DNP rules and computes
' the log directory that the log file path properties depend on. Most other members either return
' fixed setting keys and metering layouts, or read the active settings through the inherited
' GetSettingValue and GetSettingValueByKey, so their results follow the settings. Custom curve
' calls are dispatched to AppRules by table type, and DestroyObjects drops the references to the
' objects made during initialization.
Imports Basler.IXSATRO.AutoGen
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary
Imports ZedGraph
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.TracerX


''' <summary>This class adds values to some of the core components.  It also implements some PCS-250 specific functionality.</summary>
Public Class Domain
    Inherits BaseDomain
    Implements IEthernetApp, IPCS_250, ICtApp, I24App, I25App, IFaultRecordApp, IRS485App, IAlarmListApp, _
                ITargetListApp, ICustomCurveApp, IIoApp, IPhaseConnectionApp, IRatedApp, IModbusMappingApp, _
                IDnpApp, IFunctionDisabledApp, IMeterPhasorApp, IConversionHelpers

#Region "Fields"
    ''' <summary>
    ''' The only use of this logger in this class is the verbose message GetCTRatio writes for a
    ''' circuit it does not handle.
    ''' </summary>
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.PCS-250.Domain")

    ''' <summary>
    ''' Returned by the MaxTxPacketSize override. Because it is a Const, code that reads it compiles
    ''' in the value rather than asking this class at run time.
    ''' </summary>
    Public Const MAX_TX_PACKET_SIZE As Integer = 4000
    ''' <summary>
    ''' Returned by the MaxBpiBulkTransferSize override, which reports the largest bulk transfer of
    ''' binary points the base may request at once.
    ''' </summary>
    Public Const BPI_BULK_TRANSFER_MAX_BUFFER_SIZE As Integer = 50

    ''' <summary>
    ''' Shadows the base array of the same name, so code that names it through Domain sees this
    ''' list, while references through the base type see the base member. Order matters:
    ''' CommunicationStyleOption reads index 7, which is "StyleNumber.Communication". Inserting or
    ''' removing an entry before it changes which style setting that property reads.
    ''' </summary>
    Public Shared Shadows STYLE_NUMBER_NAMES As String() = { _
     "StyleNumber.Listing", "StyleNumber.Transformer", "StyleNumber.Input", "StyleNumber.Ground", _
    "StyleNumber.NumDcInputs", "StyleNumber.Output", "StyleNumber.HMI", "StyleNumber.Communication", _
    "StyleNumber.Language"}

    ''' <summary>
    ''' The member names are compared as strings, through ToString, with the viewNameSuffix passed
    ''' to MeterCurrentPhasorKeys and MeterCurrentGraphTitle. Renaming a member changes the suffix
    ''' text those properties accept.
    ''' </summary>
    Private Enum CTCircuitViewNameSuffixes
        PriC
        SecC
    End Enum

#End Region

#Region " Members "

    ''' <summary>
    ''' Returned by the MainMDIViewController override and set to Nothing in DestroyObjects.
    ''' Declaring it WithEvents lets the class attach handlers to the controller's events with
    ''' Handles clauses.
    ''' </summary>
    Private WithEvents _mainMDIViewController As New MainMDIViewController

    ''' <summary>
    ''' Stays Nothing until InitVersionInfo runs, so Version returns Nothing before then.
    ''' </summary>
    Private _version As Utilities.VersionUtils.BaslerVersion
    ''' <summary>
    ''' Created with the object but not usable until InitRules calls Initialize. The same instance
    ''' is exposed as Rules and as CustomAppRules, and it serves every curve load and send request.
    ''' </summary>
    Private _rules As New AppRules
    ''' <summary>
    ''' Created by InitSecurity; Security returns Nothing before that and after DestroyObjects.
    ''' </summary>
    Private _security As AppSecurity
    ''' <summary>
    ''' DeviceName from this object feeds DeviceNameWithApplication and the log directory path.
    ''' </summary>
    Private _programData As New ProgramData
    ''' <summary>
    ''' Handed to the Modbus and DNP rule initializers through the DatabaseStrings property, so it
    ''' must exist before InitRules runs; field initialization guarantees that.
    ''' </summary>
    Private _databaseStrings As New DatabaseStrings
    ''' <summary>
    ''' The alarm and target collections and rules are rebuilt whole on each initialization call;
    ''' earlier instances are replaced, not updated.
    ''' </summary>
    Private _alarmCollection As GridSettingsCollection
    Private _alarmRules As GridSettingsRules
    Private _targetCollection As GridSettingsCollection
    Private _targetRules As GridSettingsRules
    ''' <summary>
    ''' Created in InitRules. GetConfigurationMembership depends on it, so calling that method
    ''' before InitRules fails on a null reference.
    ''' </summary>
    Private _attributesHelper As ElementAttributesHelper

    ''' <summary>
    ''' Empty until GetLogDirectory runs. Until then ConfigFile evaluates to the bare name
    ''' "log.cfg", which is relative to the current directory.
    ''' </summary>
    Private _logDirectory As String = String.Empty

#End Region

    ''' <summary>We really don't need unit/integration test for this application like BE2.</summary>
    Protected Overrides Sub InitAppSpecificTests()
    End Sub


    ''' <summary>Creates the security module for this application.</summary>
    Protected Overrides Sub InitSecurity()
        ' Passes this domain so the security module can reach the application it guards.
        _security = New AppSecurity(Me)
    End Sub

    Protected Overrides Sub InitVersionInfo()
        ' GetExecutingAssembly returns the assembly that holds this class, so the version shown is
        ' the version of this application's build, not of a shared library.
        Dim assemblyName As System.Reflection.AssemblyName = _
                  System.Reflection.Assembly.GetExecutingAssembly().GetName()
        ' The existing comment notes how the second argument affects the build number;
        ' BaslerVersion does the decoding.
        _version = New Utilities.VersionUtils.BaslerVersion(assemblyName.Version, 1) 'uses packed build number
    End Sub

    Protected Overrides Sub InitRules()
        ' Runs first in InitRules. InputBits and OutputBits read lists that belong to
        ' AppCommonBinaryPoints, and those lists come from this call.
        AppCommonBinaryPoints.Initialize(Me)

        ' Each rule object receives this domain, so they can read settings and database paths back
        ' through it.
        _rules.Initialize(Me)
        _attributesHelper = New ElementAttributesHelper(Me)

        'set up alarm rules
        InitializeAlarmRules()

        'set up target rules
        InitializeTargetRules()

        'set up modbus mapping rules
        InitializeModbusRules()

        'set up Dnp Rules
        InitializeDnpRules()

        ' Runs last, after the rule sets are built. ProgramData.DeviceName is read at this moment,
        ' so a later change of device name does not move the log directory.
        GetLogDirectory()

    End Sub

    ''' <summary>
    ''' The Ethernet keys below are fixed setting keys handed to the shared Ethernet screen, which
    ''' uses them to read and write the matching settings.
    ''' </summary>
    Public ReadOnly Property IPAddrKey() As String Implements IEthernetApp.IPAddrKey
        Get
            Return "600110000"
        End Get
    End Property

    Public ReadOnly Property GatewayKey() As String Implements IEthernetApp.GatewayKey
        Get
            Return "600110001"
        End Get
    End Property

    Public ReadOnly Property SubnetKey() As String Implements IEthernetApp.SubnetKey
        Get
            Return "600110002"
        End Get
    End Property

    Public ReadOnly Property UseDhcpKey() As String Implements IEthernetApp.UseDhcpKey
        Get
            Return "600110003"
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing rather than an empty array, so callers receive no DNS key list at all and
    ''' must test for Nothing before using it.
    ''' </summary>
    Public ReadOnly Property GetDNSkeys() As String() Implements IEthernetApp.GetDNSkeys
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Reuses the common save key instead of a device-specific one.
    ''' </summary>
    Public ReadOnly Property SaveKey() As String Implements IEthernetApp.SaveKey
        Get
            Return CommonKeys.Save
        End Get
    End Property

    Public ReadOnly Property Activate_RebootKey() As String Implements IEthernetApp.Activate_RebootKey
        Get
            Return "600140003"
        End Get
    End Property

    ''' <summary>
    ''' Exposes the same AppRules instance that CustomAppRules returns.
    ''' </summary>
    Public ReadOnly Property Rules() As AppRules Implements IPCS_250.Rules
        Get
            Return _rules
        End Get
    End Property

    ''' <summary>
    ''' The circuit argument is ignored. Every circuit reports Independent mode, for both ICtApp and
    ''' IPCS_250.
    ''' </summary>
    Public ReadOnly Property PhaseCtMode(Optional ByVal circuit As Integer = 1) As ICtApp.CtMode Implements ICtApp.PhaseCtMode, IPCS_250.PhaseCurrentMode
        Get
            Return ICtApp.CtMode.Independent
        End Get
    End Property

    ''' <summary>
    ''' Ground CT mode also ignores circuit and reports Independent mode in every case.
    ''' </summary>
    Public ReadOnly Property GroundCtMode(Optional ByVal circuit As Integer = 1) As ICtApp.CtMode Implements ICtApp.GroundCtMode, IPCS_250.GroundCurrentMode
        Get
            Return ICtApp.CtMode.Independent
        End Get
    End Property

    ''' <summary>
    ''' Index 7 of STYLE_NUMBER_NAMES is "StyleNumber.Communication". CInt turns the setting value
    ''' into an Integer, and that Integer converts implicitly to the enum. A value that cannot be
    ''' read as a number throws InvalidCastException.
    ''' </summary>
    Public ReadOnly Property CommunicationStyleOption() As IPCS_250.CommunicationOptions Implements IPCS_250.CommunicationStyleOption
        Get
            Dim styleIndex As Integer = 7
            Return CInt(GetSettingValue(STYLE_NUMBER_NAMES(styleIndex)))
        End Get
    End Property

    ''' <summary>
    ''' A fixed placeholder text for values that do not apply.
    ''' </summary>
    Public ReadOnly Property NotApplicableString() As String Implements IPCS_250.NotApplicableString
        Get
            Return "NA"
        End Get
    End Property


    ''' <summary>
    ''' One key serves both the fault record interface and the device interface.
    ''' </summary>
    Public ReadOnly Property ConfigKey() As String Implements IFaultRecordApp.ConfigKey, IPCS_250.ConfigKey
        Get
            Return "401200003"
        End Get
    End Property

    Public ReadOnly Property DatKey() As String Implements IFaultRecordApp.DatKey, IPCS_250.DatKey
        Get
            Return "401200004"
        End Get
    End Property

    Public ReadOnly Property DebugKey() As String Implements IPCS_250.DebugKey
        Get
            Return "600704000"
        End Get
    End Property

    ''' <summary>
    ''' Concatenates file names directly because GetLogDirectory ends _logDirectory with a
    ''' backslash. With device name D this gives &lt;local application data&gt;\&lt;fixed
    ''' folder&gt;\D\log.cfg, and the same shape holds for log.dat and debug.txt.
    ''' </summary>
    Public ReadOnly Property ConfigFile() As String Implements IPCS_250.ConfigFile
        Get
            Return _logDirectory & "log.cfg"
        End Get
    End Property

    Public ReadOnly Property DatFile() As String Implements IPCS_250.DatFile
        Get
            Return _logDirectory & "log.dat"
        End Get
    End Property

    Public ReadOnly Property DebugFile() As String Implements IPCS_250.DebugFile
        Get
            Return _logDirectory & "debug.txt"
        End Get
    End Property

    Public ReadOnly Property LogDirectory As String Implements IPCS_250.LogDirectory
        Get
            Return _logDirectory
        End Get
    End Property

    ''' <summary>
    ''' Auto-property, False until set. RefreshDiagnosticsControls reads it, while
    ''' RefreshDiagnosticsControl takes the mode as an argument instead.
    ''' </summary>
    Public Property DiagnosticsMode() As Boolean Implements IPCS_250.DiagnosticsMode

    ''' <summary>
    ''' Visibility always follows isDiagMode. Enabled also needs a live connection when isMetering
    ''' is True. Example: isMetering True, disconnected, isDiagMode True gives a control that is
    ''' visible but disabled. With isMetering False the same call leaves it enabled.
    ''' </summary>
    Public Sub RefreshDiagnosticsControl(ByVal ctrl As System.Windows.Forms.Control, ByVal isDiagMode As Boolean, Optional ByVal isMetering As Boolean = False) Implements IPCS_250.RefreshDiagnosticsControl
        ctrl.Visible = isDiagMode

        If isMetering Then
            ctrl.Enabled = If(Not IsConnected, False, isDiagMode)
        Else
            ctrl.Enabled = isDiagMode
        End If
    End Sub

    ''' <summary>
    ''' Looks up each name in the view's ControlTable and sets Visible and Enabled from
    ''' DiagnosticsMode, so the listed controls are shown only in diagnostics mode and are then also
    ''' enabled.
    ''' </summary>
    Public Sub RefreshDiagnosticsControls(ByVal view As BaseView, ByVal controlNames() As String) Implements IPCS_250.RefreshDiagnosticsControls
        For Each ctrl In controlNames
            view.ControlTable(ctrl).Visible = DiagnosticsMode
            view.ControlTable(ctrl).Enabled = DiagnosticsMode
        Next
    End Sub

    ''' <summary>
    ''' Builds a new array on each access, so callers may change the returned array freely.
    ''' </summary>
    ReadOnly Property _25EnableList() As String() Implements I25App._25EnableList
        Get
            Return New String() {"MainGroupPhaseAngle", "SensingGroupAngleComp", "MainGroupSlipFreq", _
                                     "MainGroupVoltageDiff", "MainGroupVs>Vd"}
        End Get
    End Property

    ''' <summary>
    ''' GetSettingValueByKey's result is converted to Integer and then implicitly to the connection
    ''' enum. Setting values that match no enum member pass through as plain numbers.
    ''' </summary>
    Public ReadOnly Property AuxConnection() As IPhaseConnectionApp.AuxConnectionMode Implements IPhaseConnectionApp.AuxConnection
        Get
            Return CType(GetSettingValueByKey("500000101"), Integer)
        End Get
    End Property
    ''' <summary>
    ''' Also serves I24App. IsSinglePhaseConnection depends on this value.
    ''' </summary>
    Public ReadOnly Property PhaseConnection() As IPhaseConnectionApp.PhaseConnectionMode Implements IPhaseConnectionApp.PhaseConnection, I24App.PhaseConnection
        Get
            Return CType(GetSettingValueByKey("500000001"), Integer)
        End Get
    End Property

    ''' <summary>
    ''' Compares the stored text with "1". Any other value, "0" or an empty string included, gives
    ''' False.
    ''' </summary>
    Public ReadOnly Property Is27_59PhaseToPhase() As Boolean Implements IPhaseConnectionApp.Is27_59PhaseToPhase
        Get
            Return (GetSettingValueByKey("500200007") = "1")
        End Get
    End Property

    ''' <summary>
    ''' Same string test as Is27_59PhaseToPhase, applied to a different setting key.
    ''' </summary>
    Public ReadOnly Property Is27RPhaseToPhase() As Boolean Implements IPhaseConnectionApp.Is27RPhaseToPhase
        Get
            Return (GetSettingValueByKey("500200008") = "1")
        End Get
    End Property

    ''' <summary>
    ''' Only the two listed delta modes count as multi-phase. Every other value, including one that
    ''' matches no enum member, is treated as single-phase.
    ''' </summary>
    Public ReadOnly Property IsSinglePhaseConnection() As Boolean Implements IPhaseConnectionApp.IsSinglePhaseConnection
        Get
            Select Case PhaseConnection
                Case IPhaseConnectionApp.PhaseConnectionMode._1A_2W_ADELTA_BDELTA, IPhaseConnectionApp.PhaseConnectionMode._1A_3W_ADELTA_BDELTA_CDELTA
                    Return False
                Case Else
                    Return True
            End Select
        End Get
    End Property

    ''' <summary>
    ''' CType to Double parses the setting text. Text that is not a number throws
    ''' InvalidCastException.
    ''' </summary>
    Public ReadOnly Property RatedAuxVoltage() As Double Implements IRatedApp.RatedAuxVoltage
        Get
            Return CType(GetSettingValueByKey("500000110"), Double)
        End Get
    End Property

    ''' <summary>
    ''' Circuit 1 reads its rated current setting, and circuit 2 throws NotSupportedException. Any
    ''' other enum value reaches End Get and yields the Double default, 0.
    ''' </summary>
    Public ReadOnly Property RatedCurrent(ByVal ctCircuit As IRatedApp.CTCircuitEnum) As Double Implements IRatedApp.RatedCurrent
        Get
            Select Case ctCircuit
                Case IRatedApp.CTCircuitEnum.CTCircuit1
                    Return CType(GetSettingValueByKey("500000011"), Double)
                Case IRatedApp.CTCircuitEnum.CTCircuit2
                    Throw New NotSupportedException("PCS-250 does not support CT Circuit 2")
            End Select
        End Get
    End Property

    ''' <summary>
    ''' The stored setting is converted straight to the frequency enum, so the stored number has to
    ''' match the enum's member values.
    ''' </summary>
    Public ReadOnly Property RatedFrequency() As IRatedApp.RatedFrequencyEnum Implements IRatedApp.RatedFrequency, I24App.RatedFrequency
        Get
            Return CType(GetSettingValueByKey("500200000"), IRatedApp.RatedFrequencyEnum)
        End Get
    End Property

    Public ReadOnly Property RatedVoltage() As Double Implements IRatedApp.RatedVoltage, I24App.RatedVoltage
        Get
            Return CType(GetSettingValueByKey("500000010"), Double)
        End Get
    End Property

    ''' <summary>
    ''' The getter always reports ASCII_SERIAL_PORT and assignments change nothing, so the mode
    ''' reads back the same whatever was set.
    ''' </summary>
    Public Property RS485Mode() As IRS485App.RS485Modes Implements IRS485App.RS485Mode
        Get
            Return IRS485App.RS485Modes.ASCII_SERIAL_PORT
        End Get

        Set(ByVal value As IRS485App.RS485Modes)
            'not implemented
        End Set
    End Property

    ''' <summary>Alarms are used in DiagnosticsAppSupport</summary>
    Public ReadOnly Property AlarmRules() As GridSettingsRules Implements IAlarmListApp.AlarmRules
        Get
            ' Returns Nothing until InitializeAlarmRules has run at least once.
            Return _alarmRules
        End Get
    End Property

    ''' <summary>Sets up rules for Alarm Reset.</summary>
    Public Sub InitializeAlarmRules(Optional ByVal currentCCData As DeviceCCData = Nothing) Implements IAlarmListApp.InitializeAlarmRules
        If currentCCData Is Nothing Then
            currentCCData = ActiveCCData()
        End If

        ' The section and setting names passed below tie the grid to the "DynamicAlarms" setting,
        ' and GridSettingsRules receives the same setting name.
        Dim sectionName = "Alarm Settings"
        Dim settingName = "DynamicAlarms"
        'set up alarm rules
        _alarmCollection = New GridSettingsCollection(Me, sectionName, settingName)
        ' Fills the collection from the "AlarmSettings" table of the device database, restricted
        ' to binary points.
        _alarmCollection.LoadDatabaseList(DatabaseFileNamenPath, "AlarmSettings", DAC.BinaryPoints)

        ' Two columns, index 0 Minor and index 1 Major. Each column gets four fixed setting keys
        ' and its header text, and GridSettingsRules uses those keys to read and write that
        ' column.
        Dim columns(0 To 1) As GridSettingColumn
        Dim descriptionHeader = "Alarm Name"
        Dim minorHeader = "Minor"
        Dim majorHeader = "Major"
        columns(0) = New GridSettingColumn("600300002", "600300000", "600300005", "600300006", minorHeader)
        columns(1) = New GridSettingColumn("600290002", "600290000", "600290005", "600290006", majorHeader)
        ' Binds the collection and columns into the rule set that AlarmRules returns.
        _alarmRules = New GridSettingsRules(_alarmCollection, columns, Me, settingName, descriptionHeader)
    End Sub

    ''' <summary>Targets are used in DiagnosticsAppSupport</summary>
    Public ReadOnly Property TargetRules() As GridSettingsRules Implements ITargetListApp.TargetRules
        Get
            ' Returns Nothing until InitRules has called InitializeTargetRules.
            Return _targetRules
        End Get
    End Property

    ''' <summary>Sets up rules for Target Reset.</summary>
    Private Sub InitializeTargetRules()
        ' Follows the same steps as InitializeAlarmRules, but uses the "TargetSettings" table and
        ' the "DynamicTargets" setting.
        Dim sectionName = "Target Settings"
        Dim settingName = "DynamicTargets"
        'set up target rules
        _targetCollection = New GridSettingsCollection(Me, sectionName, settingName)
        _targetCollection.LoadDatabaseList(DatabaseFileNamenPath, "TargetSettings", DAC.BinaryPoints)

        ' One column only (upper bound 0), holding the target mode.
        Dim columns(0) As GridSettingColumn
        Dim descriptionHeader = "Target Name"
        Dim modeHeader = "Mode"
        columns(0) = New GridSettingColumn("600310002", "600310000", "600310005", "600310006", modeHeader)
        _targetRules = New GridSettingsRules(_targetCollection, columns, Me, settingName, descriptionHeader)
    End Sub


    ''' <summary>
    ''' Curve51 and MinCurve51 share one loader, told apart by its Boolean argument, and thermal
    ''' curves use a separate loader. Any other table type throws ApplicationException.
    ''' </summary>
    Public Function LoadCurveFromMemory(ByVal tableType As ICustomCurveApp.TableCurveTypeEnum, ByVal tableNum As Integer, ByVal tagInfo As String) As PointPairList Implements ICustomCurveApp.LoadCurveFromMemory
        Select Case tableType
            Case ICustomCurveApp.TableCurveTypeEnum.Curve51
                Return _rules.Load51CurveFromMemory(tableNum, False, tagInfo)
            Case ICustomCurveApp.TableCurveTypeEnum.MinCurve51
                Return _rules.Load51CurveFromMemory(tableNum, True, tagInfo)
            Case ICustomCurveApp.TableCurveTypeEnum.ThermalCurve
                Return _rules.LoadThermalCurveFromMemory(tableNum, tagInfo)
            Case Else
                Throw New ApplicationException("Invalid table type passed in.")
        End Select
    End Function

    ''' <summary>
    ''' Uses the same dispatch as LoadCurveFromMemory. The delegate, point count and invalid-value
    ''' marker pass through unchanged, and the Boolean result comes from AppRules.
    ''' </summary>
    Public Function SendAndSaveCurve(ByVal tableType As ICustomCurveApp.TableCurveTypeEnum, ByVal tableNum As Integer, ByVal points As PointPairList, _
                                    ByVal sendAndSaveDel As BaseDomain.SendAndSaveDelegate, ByVal totalPoints As Integer, _
                                    ByVal invalidValue As String) As Boolean Implements ICustomCurveApp.SendAndSaveCurve
        Select Case tableType
            Case ICustomCurveApp.TableCurveTypeEnum.Curve51
                Return _rules.SendAndSave51Curve(tableNum, False, points, sendAndSaveDel, totalPoints, invalidValue)
            Case ICustomCurveApp.TableCurveTypeEnum.MinCurve51
                Return _rules.SendAndSave51Curve(tableNum, True, points, sendAndSaveDel, totalPoints, invalidValue)
            Case ICustomCurveApp.TableCurveTypeEnum.ThermalCurve
                Return _rules.SendAndSaveThermalCurve(tableNum, points, sendAndSaveDel, totalPoints, invalidValue)
            Case Else
                Throw New ApplicationException("Invalid table type passed in.")
        End Select
    End Function

    ''' <summary>Gets the min and max value of PCS-250's tables.</summary>
    ''' <remarks>BeAlreadyGood.GetAxisRange does not have a tableNum parameter.  In the future, if AVR tables have different
    ''' min/max the BaseApp interface may have to change so that we can show different values.</remarks>
    Public Function GetAxisRange(ByVal tableType As ICustomCurveApp.TableCurveTypeEnum, ByVal tableNum As Integer, ByVal axisType As ICustomCurveApp.AxisEnum) As ICustomCurveApp.Range Implements ICustomCurveApp.GetAxisRange

        ' tableNum is ignored, so every table of one type shares the same limits. Curve51 allows X
        ' from 1.001 to 40 and MinCurve51 allows X from 0.001 to 0.999; both allow Y from 0.001 to
        ' 999. Any other table type throws, ThermalCurve included, even though it can be loaded
        ' and sent.
        Select Case tableType
            Case ICustomCurveApp.TableCurveTypeEnum.Curve51
                ' Any axisType other than X gets the Y range.
                If axisType = ICustomCurveApp.AxisEnum.X Then
                    'current X-max is [1.05 or 1.35] to 40
                    Return New ICustomCurveApp.Range With {.Minimum = 1.001, .Maximum = 40}
                Else
                    'current Y-max is .01 to 99
                    Return New ICustomCurveApp.Range With {.Minimum = 0.001, .Maximum = 999}
                End If
            Case ICustomCurveApp.TableCurveTypeEnum.MinCurve51
                If axisType = ICustomCurveApp.AxisEnum.X Then
                    'current X-max is .05 to .95
                    Return New ICustomCurveApp.Range With {.Minimum = 0.001, .Maximum = 0.999}
                Else
                    'current Y-max is .01 to 99
                    Return New ICustomCurveApp.Range With {.Minimum = 0.001, .Maximum = 999}
                End If
            Case Else
                Throw New ApplicationException("Invalid table type passed in.")
        End Select
    End Function

#Region "Implements IFaultRecordApp"

    ''' <summary>
    ''' Fault record setting keys are read by the shared fault record code.
    ''' </summary>
    Public ReadOnly Property CyclesPerRecordKey() As String Implements IFaultRecordApp.CyclesPerRecordKey
        Get
            Return "600210000"
        End Get
    End Property

    Public ReadOnly Property MaxSamples() As Integer Implements IFaultRecordApp.MaxSamples
        Get
            ' The fixed sample limit handed to the fault record code.
            Return 16384
        End Get
    End Property

    Public ReadOnly Property NumRecordKey() As String Implements IFaultRecordApp.NumRecordKey
        Get
            Return "600210001"
        End Get
    End Property

#End Region

#Region "Input and Output Module"

    ''' <summary>
    ''' ToArray returns a copy, so callers can change it without touching the lists in
    ''' AppCommonBinaryPoints.
    ''' </summary>
    Public ReadOnly Property InputBits As Integer() Implements IIoApp.InputBits
        Get
            Return AppCommonBinaryPoints.InputBits.ToArray()
        End Get
    End Property

    Public ReadOnly Property InputLabels() As String() Implements IIoApp.InputLabels
        Get
            ' Each label property reads the real-time setting values again on every access, so it
            ' reflects the current device labels.
            Return GetRTSettingValuesByKey(AppCommonKeys.InputLabels)
        End Get
    End Property

    ''' <summary>
    ''' A copy as well, from the output list filled when AppCommonBinaryPoints.Initialize ran.
    ''' </summary>
    Public ReadOnly Property OutputBits As Integer() Implements IIoApp.OutputBits
        Get
            Return AppCommonBinaryPoints.OutputBits.ToArray()
        End Get
    End Property

    Public ReadOnly Property OutputLabels() As String() Implements IIoApp.OutputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.OutputLabels)
        End Get
    End Property

    Public ReadOnly Property InputOffLabels() As String() Implements IIoApp.InputOffLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.InputOffLabels)
        End Get
    End Property

    Public ReadOnly Property InputOnLabels() As String() Implements IIoApp.InputOnLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.InputOnLabels)
        End Get
    End Property

    Public ReadOnly Property OutputOffLabels() As String() Implements IIoApp.OutputOffLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.OutputOffLabels)
        End Get
    End Property

    Public ReadOnly Property OutputOnLabels() As String() Implements IIoApp.OutputOnLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.OutputOnLabels)
        End Get
    End Property

#End Region

#Region "Modbus Mapping"
    ''' <summary>
    ''' Overload for the connected device: it passes the inherited StyleNumber to the overload that
    ''' takes a string.
    ''' </summary>
    Public ReadOnly Property ModEnableByStyleNumber() As Boolean
        Get
            Return ModEnableByStyleNumber(StyleNumber)
        End Get
    End Property

    ''' <summary>
    ''' VB names are case-insensitive, so inside this overload styleNumber is the parameter, not the
    ''' inherited property. The 16th character (index 15) must be "3". A style string shorter than
    ''' 16 characters throws IndexOutOfRangeException.
    ''' </summary>
    Public ReadOnly Property ModEnableByStyleNumber(ByVal styleNumber As String) As Boolean Implements IModbusMappingApp.ModEnableByStyleNumber
        Get
            Dim flag As Boolean = False
            'don't URG the device in diagnostic mode when Modbus settings are not supported
            If styleNumber(15) = "3" Then flag = True
            Return flag
        End Get
    End Property


    ''' <summary>
    ''' Returns Nothing until InitRules has run.
    ''' </summary>
    Public ReadOnly Property ModbusRules() As ModbusMappingRules Implements IModbusMappingApp.ModbusRules
        Get
            Return _modbusRules
        End Get
    End Property

    Private _modbusRules As ModbusMappingRules
    Private Sub InitializeModbusRules()
        ' Built and initialized from the device database in InitRules. Its Initialize call needs
        ' DatabaseFileNamenPath and DatabaseStrings to be ready by then.
        _modbusRules = New ModbusMappingRules(Me)
        _modbusRules.Initialize(DatabaseFileNamenPath, DatabaseStrings)
    End Sub

#End Region

#Region "Dnp Mapping"

    ''' <summary>
    '''IXSATRO will not display Dnp settings if DNP is disabled in Style number.
    ''' </summary>
    Public ReadOnly Property DnpEnableByStyleNumber() As Boolean Implements IDnpApp.DnpEnableByStyleNumber
        Get
            ' Tests the inherited StyleNumber through the overload below.
            Return DnpEnableByStyleNumber(StyleNumber)
        End Get
    End Property

    Public ReadOnly Property DnpEnableByStyleNumber(ByVal styleNumber As String) As Boolean Implements IDnpApp.DnpEnableByStyleNumber
        Get
            Dim flag As Boolean = False
            ' Tests the same style character as ModEnableByStyleNumber, so DNP and Modbus settings
            ' are both enabled or both disabled for a given style number.
            If styleNumber(15) = "3" Then flag = True
            Return flag
        End Get
    End Property

    ''' <summary>
    ''' Always returns False and leaves label untouched, so callers keep their default labels for
    ''' every binary point.
    ''' </summary>
    Public Function GetCustomBinaryPointLabel(ByVal settings As SettingsCollection, ByVal bpi As Integer, ByRef label As String) As Boolean Implements IDnpApp.GetCustomBinaryPointLabel
        Return False
    End Function

    Private _dnpRules As DnpRules
    ''' <summary>
    ''' Private, so the DNP rules are reachable only through an IDnpApp reference.
    ''' </summary>
    Private ReadOnly Property IDnpApp_Rules() As DnpRules Implements IDnpApp.Rules
        Get
            Return _dnpRules
        End Get
    End Property

    Private Sub InitializeDnpRules()
        ' Built and initialized the same way as the Modbus rules.
        _dnpRules = New DnpRules(Me)
        _dnpRules.Initialize(DatabaseFileNamenPath, DatabaseStrings)
    End Sub

#End Region

#Region "Function Disabled"

    ''' <summary>
    ''' The result depends only on the numeric value of function; elementName and dataType have no
    ''' effect. Example: a function whose value is 9 returns True, one whose value is 11 returns
    ''' False.
    ''' </summary>
    Public ReadOnly Property IsFunctionDisabledbyStyle(ByVal [function] As FunctionListEnum, _
                                Optional ByVal elementName As String = "", _
                                Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IFunctionDisabledApp.IsFunctionDisabledbyStyle
        Get
            Dim flag As Boolean = False
            'NOTE: This function is system and device Style independent.
            '      It is driven by each application's definition for a
            '      disabled function.

            Select Case [function]

                Case CType(8, FunctionListEnum), CType(9, FunctionListEnum), CType(10, FunctionListEnum), CType(12, FunctionListEnum), _
                CType(13, FunctionListEnum), CType(14, FunctionListEnum), CType(18, FunctionListEnum), CType(23, FunctionListEnum), _
                CType(29, FunctionListEnum), CType(30, FunctionListEnum), CType(31, FunctionListEnum), CType(32, FunctionListEnum), _
                CType(33, FunctionListEnum), CType(36, FunctionListEnum), CType(37, FunctionListEnum), CType(39, FunctionListEnum), _
                CType(40, FunctionListEnum), CType(41, FunctionListEnum), CType(42, FunctionListEnum)
                    flag = True

            End Select

            Return flag
        End Get
    End Property

#End Region

#Region "Meter Phasor"

    ''' <summary>
    ''' Joins the device name and the application option with no separator. Example: device name "D"
    ''' and option "2" give "D2".
    ''' </summary>
    Public ReadOnly Property DeviceNameWithApplication(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As String Implements IFunctionDisabledApp.DeviceNameWithApplication
        Get
            Dim application As String = ApplicationOption(dataType)
            Dim result As String = String.Format("{0}{1}", ProgramData.DeviceName, application)
            Return result
        End Get
    End Property


    ''' <summary>
    ''' The List, Scale, Labels and Keys properties of each phasor set are parallel: entry i of each
    ''' describes the same graph. Every label has two keys, magnitude and then angle, so three
    ''' labels need six keys. The auxiliary entry draws from the second bus meter.
    ''' </summary>
    Public ReadOnly Property MeterPriVoltagePhasorList() As String() Implements IMeterPhasorApp.MeterPriVoltagePhasorList
        Get
            Return New String() {"Phase to Neutral Voltages", _
                                 "Phase to Phase Voltages", _
                                 "Sequence Voltages", _
                                 "Auxiliary Voltages"}
        End Get
    End Property

    Public ReadOnly Property MeterPriVoltagePhasorScale() As IMeterPhasorApp.GraphScale() Implements IMeterPhasorApp.MeterPriVoltagePhasorScale
        Get
            Return New IMeterPhasorApp.GraphScale() { _
                                              IMeterPhasorApp.GraphScale.Phase, _
                                              IMeterPhasorApp.GraphScale.Polar, _
                                              IMeterPhasorApp.GraphScale.Phase, _
                                              IMeterPhasorApp.GraphScale.Cartesian}
        End Get
    End Property

    Public ReadOnly Property MeterPriVoltagePhasorLabels() As String()() Implements IMeterPhasorApp.MeterPriVoltagePhasorLabels
        Get
            Return New String()() {New String() {"VA", "VB", "VC"}, _
                                                   New String() {"VAB", "VBC", "VCA"}, _
                                                   New String() {"V1", "V2", "3V0"}, _
                                                         New String() {"Vx"}}

        End Get
    End Property
    ''' <summary>
    ''' Primary graphs read the _Pri magnitude keys, while the secondary set below reads _Mag keys
    ''' with the same angle keys.
    ''' </summary>
    Public ReadOnly Property MeterPriVoltagePhasorKeys() As String()() Implements IMeterPhasorApp.MeterPriVoltagePhasorKeys
        Get
            Return New String()() {New String() {"ThreePhaseBusMeter1.VA_Pri", "ThreePhaseBusMeter1.VA_Angle", "ThreePhaseBusMeter1.VB_Pri", "ThreePhaseBusMeter1.VB_Angle", "ThreePhaseBusMeter1.VC_Pri", "ThreePhaseBusMeter1.VC_Angle"}, _
                        New String() {"ThreePhaseBusMeter1.VAB_Pri", "ThreePhaseBusMeter1.VAB_Angle", "ThreePhaseBusMeter1.VBC_Pri", "ThreePhaseBusMeter1.VBC_Angle", "ThreePhaseBusMeter1.VCA_Pri", "ThreePhaseBusMeter1.VCA_Angle"}, _
                        New String() {"ThreePhaseBusMeter1.V1_Pri", "ThreePhaseBusMeter1.V1_Angle", "ThreePhaseBusMeter1.V2_Pri", "ThreePhaseBusMeter1.V2_Angle", "ThreePhaseBusMeter1._3V0_Pri", "ThreePhaseBusMeter1._3V0_Angle"}, _
                        New String() {"ThreePhaseBusMeter2.VA_Pri", "ThreePhaseBusMeter2.VA_Angle"}}
        End Get
    End Property
    Public ReadOnly Property MeterSecVoltagePhasorList() As String() Implements IMeterPhasorApp.MeterSecVoltagePhasorList
        Get
            Return New String() {"Phase to Neutral Voltages", _
                                 "Phase to Phase Voltages", _
                                 "Sequence Voltages", _
                                 "Auxiliary Voltages"}
        End Get
    End Property

    ''' <summary>
    ''' Matches the primary scales entry for entry, so both views plot each group the same way.
    ''' </summary>
    Public ReadOnly Property MeterSecVoltagePhasorScale() As IMeterPhasorApp.GraphScale() Implements IMeterPhasorApp.MeterSecVoltagePhasorScale
        Get
            Return New IMeterPhasorApp.GraphScale() { _
                                              IMeterPhasorApp.GraphScale.Phase, _
                                              IMeterPhasorApp.GraphScale.Polar, _
                                              IMeterPhasorApp.GraphScale.Phase, _
                                              IMeterPhasorApp.GraphScale.Cartesian}
        End Get
    End Property

    Public ReadOnly Property MeterSecVoltagePhasorLabels() As String()() Implements IMeterPhasorApp.MeterSecVoltagePhasorLabels
        Get
            Return New String()() {New String() {"VA", "VB", "VC"}, _
                                                   New String() {"VAB", "VBC", "VCA"}, _
                                                   New String() {"V1", "V2", "3V0"}, _
                                                         New String() {"Vx"}}

        End Get
    End Property

    ''' <summary>
    ''' Each row is in the same order as MeterSecVoltagePhasorLabels: magnitude key, then angle key,
    ''' for each label.
    ''' </summary>
    Public ReadOnly Property MeterSecVoltagePhasorKeys() As String()() Implements IMeterPhasorApp.MeterSecVoltagePhasorKeys
        Get
            Return New String()() {New String() {"ThreePhaseBusMeter1.VA_Mag", "ThreePhaseBusMeter1.VA_Angle", "ThreePhaseBusMeter1.VB_Mag", "ThreePhaseBusMeter1.VB_Angle", "ThreePhaseBusMeter1.VC_Mag", "ThreePhaseBusMeter1.VC_Angle"}, _
                        New String() {"ThreePhaseBusMeter1.VAB_Mag", "ThreePhaseBusMeter1.VAB_Angle", "ThreePhaseBusMeter1.VBC_Mag", "ThreePhaseBusMeter1.VBC_Angle", "ThreePhaseBusMeter1.VCA_Mag", "ThreePhaseBusMeter1.VCA_Angle"}, _
                        New String() {"ThreePhaseBusMeter1.V1_Mag", "ThreePhaseBusMeter1.V1_Angle", "ThreePhaseBusMeter1.V2_Mag", "ThreePhaseBusMeter1.V2_Angle", "ThreePhaseBusMeter1._3V0_Mag", "ThreePhaseBusMeter1._3V0_Angle"}, _
                        New String() {"ThreePhaseBusMeter2.VA_Mag", "ThreePhaseBusMeter2.VA_Angle"}}
        End Get
    End Property

    Public ReadOnly Property MeterPowerPhasorList() As String() Implements IMeterPhasorApp.MeterPowerPhasorList
        Get
            Return New String() {"Power"}
        End Get
    End Property

    Public ReadOnly Property MeterPowerPhasorScale() As IMeterPhasorApp.GraphScale() Implements IMeterPhasorApp.MeterPowerPhasorScale
        Get
            Return New IMeterPhasorApp.GraphScale() { _
                                              IMeterPhasorApp.GraphScale.Power}
        End Get
    End Property

    Public ReadOnly Property MeterPowerPhasorLabels() As String()() Implements IMeterPhasorApp.MeterPowerPhasorLabels
        Get
            ' Four labels pair with the eight keys of MeterPowerPhasorKeys, each pair being watts
            ' followed by vars for one phase or for the total.
            Return New String()() {New String() {"A", "B", "C", "TOTAL"}}

        End Get
    End Property

    Public ReadOnly Property MeterPowerPhasorKeys() As String()() Implements IMeterPhasorApp.MeterPowerPhasorKeys
        Get
            Return New String()() {New String() {"ThreePhaseBusMeter1.WATTA_AVG", "ThreePhaseBusMeter1.VARA_AVG", "ThreePhaseBusMeter1.WATTB_AVG", "ThreePhaseBusMeter1.VARB_AVG", "ThreePhaseBusMeter1.WATTC_AVG", "ThreePhaseBusMeter1.VARC_AVG", "ThreePhaseBusMeter1.TOTAL_WATTS_METER", "ThreePhaseBusMeter1.TOTAL_VARS_METER"}}
        End Get
    End Property

    ''' <summary>
    ''' Ratio and nominal value setting names for metering. Both CT circuits read the same bus
    ''' setting names here.
    ''' </summary>
    Public ReadOnly Property MeterCTRatioCkt1Key() As String Implements IMeterPhasorApp.MeterCTRatioCkt1Key
        Get
            Return "ThreePhaseBus1.CtPrimary"
        End Get
    End Property

    Public ReadOnly Property MeterCTRatioCkt2Key() As String Implements IMeterPhasorApp.MeterCTRatioCkt2Key
        Get
            Return "ThreePhaseBus1.CtPrimary"
        End Get
    End Property

    Public ReadOnly Property MeterVTRatioKey() As String Implements IMeterPhasorApp.MeterVTRatioKey
        Get
            Return "ThreePhaseBus1.PtPrimary"
        End Get
    End Property

    Public ReadOnly Property MeterINomCkt1Key() As String Implements IMeterPhasorApp.MeterINomCkt1Key
        Get
            Return "ThreePhaseBus1.Irated"
        End Get
    End Property

    Public ReadOnly Property MeterINomCkt2Key() As String Implements IMeterPhasorApp.MeterINomCkt2Key
        Get
            Return "ThreePhaseBus1.Irated"
        End Get
    End Property

    Public ReadOnly Property MeterVNomKey() As String Implements IMeterPhasorApp.MeterVNomKey
        Get
            Return "ThreePhaseBus1.Vrated"
        End Get
    End Property

    ''' <summary>
    ''' The auxiliary nominal voltage and VT ratio come from the second bus, matching the auxiliary
    ''' phasor keys.
    ''' </summary>
    Public ReadOnly Property MeterVauxNomKey() As String Implements IMeterPhasorApp.MeterVauxNomKey
        Get
            Return "ThreePhaseBus2.Vrated"
        End Get
    End Property

    Public ReadOnly Property MeterVTAuxRatioKey() As String Implements IMeterPhasorApp.MeterVTAuxRatioKey
        Get
            Return "ThreePhaseBus2.PtPrimary"
        End Get
    End Property

    ''' <summary>
    ''' viewNameSuffix is ignored here and in MeterCurrentPhasorLabels; only the keys and the title
    ''' depend on it.
    ''' </summary>
    Public ReadOnly Property MeterCurrentPhasorList(ByVal viewNameSuffix As String) As String() Implements IMeterPhasorApp.MeterCurrentPhasorList
        Get
            'This PCS has a custom screen for current phasor
            Return New String() {"Phase Current", _
                                 "Sequence Current"}
        End Get
    End Property
    Public ReadOnly Property MeterCurrentPhasorScale(ByVal viewNameSuffix As String) As IMeterPhasorApp.GraphScale() Implements IMeterPhasorApp.MeterCurrentPhasorScale
        Get
            ' Bound 1 gives two elements, one for each current graph, both holding the enum's
            ' default value because none are assigned.
            Return New IMeterPhasorApp.GraphScale(1) {}
        End Get
    End Property

    Public ReadOnly Property MeterCurrentPhasorLabels(ByVal viewNameSuffix As String) As String()() Implements IMeterPhasorApp.MeterCurrentPhasorLabels
        Get
            Return New String()() {New String() {"IA", "IB", "IC"}, _
                                   New String() {"I1", "I2", "3I0"}}

        End Get
    End Property
    Public ReadOnly Property MeterCurrentPhasorKeys(ByVal viewNameSuffix As String) As String()() Implements IMeterPhasorApp.MeterCurrentPhasorKeys
        Get
            ' Starts as an empty outer array, so a suffix other than "PriC" or "SecC" returns an
            ' empty array rather than Nothing.
            Dim result(-1)() As String
            Select Case viewNameSuffix
                ' Enum ToString yields the member name, so this case matches the suffix text
                ' "PriC".
                Case CTCircuitViewNameSuffixes.PriC.ToString
                    result = New String()() {New String() {"ThreePhaseBusMeter1.IA_Pri", "ThreePhaseBusMeter1.IA_Angle", "ThreePhaseBusMeter1.IB_Pri", "ThreePhaseBusMeter1.IB_Angle", "ThreePhaseBusMeter1.IC_Pri", "ThreePhaseBusMeter1.IC_Angle"}, _
                                                    New String() {"ThreePhaseBusMeter1.I1_Pri", "ThreePhaseBusMeter1.I1_Angle", "ThreePhaseBusMeter1.I2_Pri", "ThreePhaseBusMeter1.I2_Angle", "ThreePhaseBusMeter1._3I0_Pri", "ThreePhaseBusMeter1._3I0_Angle"}}

                Case CTCircuitViewNameSuffixes.SecC.ToString 'This does not currently display on the meters. The keys on the deivices are pri and sec currently.
                    result = New String()() {New String() {"ThreePhaseBusMeter1.IA_Mag", "ThreePhaseBusMeter1.IA_Angle", "ThreePhaseBusMeter1.IB_Mag", "ThreePhaseBusMeter1.IB_Angle", "ThreePhaseBusMeter1.IC_Mag", "ThreePhaseBusMeter1.IC_Angle"}, _
                                                    New String() {"ThreePhaseBusMeter1.I1_Mag", "ThreePhaseBusMeter1.I1_Angle", "ThreePhaseBusMeter1.I2_Mag", "ThreePhaseBusMeter1.I2_Angle", "ThreePhaseBusMeter1._3I0_Mag", "ThreePhaseBusMeter1._3I0_Angle"}}
            End Select
            Return result
        End Get
    End Property

    Public ReadOnly Property MeterCurrentGraphTitle(ByVal viewNameSuffix As String) As String Implements IMeterPhasorApp.MeterCurrentGraphTitle
        Get
            Dim result As String
            ' An unknown suffix gets an empty title rather than an exception.
            Select Case viewNameSuffix

                Case CTCircuitViewNameSuffixes.PriC.ToString
                    result = "Primary Current"
                Case CTCircuitViewNameSuffixes.SecC.ToString
                    result = "Secondary Current"
                Case Else
                    result = String.Empty
            End Select

            Return result
        End Get
    End Property

#End Region

#Region "IConversionHelpers Implementation"

    ''' <summary>
    ''' Get the selection of the Bus Ct option (1 or 2) based on the Bus1.PhaseCurrSource setting
    ''' </summary>
    ''' <returns>selection of Bus Ct option (1 or 2)</returns>
    Public Function GetBusCTSelection() As IConversionHelpers.BusCTCircuit Implements ICtApp.GetBusCTSelection
        Dim selection As IConversionHelpers.BusCTCircuit

        ' Convert.ToInt32 parses the setting, and the Integer converts implicitly to the enum. A
        ' value that is not numeric throws.
        selection = Convert.ToInt32(GetSettingValue("Bus1.PhaseCurrSource"))
        Return selection

    End Function

    ''' <summary>
    ''' Get the ratio of the specified CT circuit.
    ''' </summary>
    ''' <param name="ct">select Phase, Neutral or Ground CT circuit</param>
    ''' <returns>ratio of selected circuit CT</returns>
    Public Function GetCTRatio(ByVal ct As IConversionHelpers.CTCircuit) As Double Implements ICtApp.GetCTRatio
        ' Starts at 1, so a circuit that none of the branches handles comes back with ratio 1 and
        ' scaling by it leaves values unchanged.
        Dim ctratio As Double = 1.0F

        If ct = IConversionHelpers.CTCircuit.Phase OrElse ct = IConversionHelpers.CTCircuit.PhaseMainCT OrElse ct = IConversionHelpers.CTCircuit.CTCircuit1 Then
            'these calculations repeat many times throughout BESTCOMMS
            '   it would be nice to centralize them.
            ctratio = Convert.ToDouble(GetSettingValue("ThreePhaseBus1.CtPrimary"))

        ElseIf ct = IConversionHelpers.CTCircuit.Ground1 OrElse ct = IConversionHelpers.CTCircuit.GroundCT OrElse ct = IConversionHelpers.CTCircuit.Ground Then
            ' The three ground circuit names share one ground CT ratio setting.
            ctratio = Convert.ToDouble(GetSettingValue("System_Configure.GroundCT"))

        ElseIf ct = IConversionHelpers.CTCircuit.Ground2 Then
            ' Shows a message and returns the default ratio of 1.
            System.Windows.Forms.MessageBox.Show("Ground CT 2 ratio setting name not setup yet")
        Else
            ' Any other circuit is logged at verbose level only and also returns 1.
            log.VerboseFormat("GetCTRatio - The ct parameter '{0}' is not supported.", ct.ToString)
        End If

        Return ctratio

    End Function

    ''' <summary>
    ''' Get the system nominal frequency.
    ''' </summary>
    ''' <returns>nominal frequency as a double</returns>
    Public Function GetNominalFrequency() As Double Implements ICtApp.GetNominalFrequency
        ' Reads and parses the nominal frequency setting on each call; a value that is not numeric
        ' throws.
        Return Convert.ToDouble(GetSettingValue("System_Configure.NOM_FREQ"))
    End Function

    ''' <summary>
    ''' Get the ratio of the specified VT circuit.
    ''' </summary>
    ''' <returns>The VT ratio for the specified device</returns>
    Public Function GetVTRatio(ByVal vt As IConversionHelpers.VTCircuit) As Double Implements ICtApp.GetVTRatio
        ' The phase VT (VT1, PhaseMainVT, PhaseCircuit1) and the auxiliary VT (VT2, ReferenceVT, VX, AuxCircuit1) have ratios;
        ' any other circuit returns a ratio of 1.
        Dim vtratio As Double = 1

        If vt = IConversionHelpers.VTCircuit.VT1 OrElse vt = IConversionHelpers.VTCircuit.PhaseMainVT OrElse vt = IConversionHelpers.VTCircuit.PhaseCircuit1 Then
            ' The phase VT ratio comes from the first bus and the auxiliary VT ratio from the
            ' second, matching the metering keys above.
            vtratio = Convert.ToDouble(GetSettingValue("ThreePhaseBus1.PtPrimary"))

        ElseIf vt = IConversionHelpers.VTCircuit.VT2 OrElse vt = IConversionHelpers.VTCircuit.ReferenceVT OrElse vt = IConversionHelpers.VTCircuit.VX OrElse vt = IConversionHelpers.VTCircuit.AuxCircuit1 Then
            vtratio = Convert.ToDouble(GetSettingValue("ThreePhaseBus2.PtPrimary"))
        End If

        Return vtratio
    End Function

#End Region

    ''' <summary>
    ''' Tells the base how many setting groups this device has.
    ''' </summary>
    Public Overrides ReadOnly Property NUM_SETTING_GROUPS As Integer
        Get
            Return 4
        End Get
    End Property

    Public Overrides ReadOnly Property MaxTxPacketSize As Integer
        Get
            Return MAX_TX_PACKET_SIZE
        End Get
    End Property

    Public Overrides ReadOnly Property MaxBpiBulkTransferSize As Integer
        Get
            Return BPI_BULK_TRANSFER_MAX_BUFFER_SIZE
        End Get
    End Property

    Public Overrides ReadOnly Property CustomAppRules() As Basler.DeviceLibrary.ICustomAppRules
        Get
            Return _rules
        End Get
    End Property

    Public Overrides ReadOnly Property Security() As Basler.DeviceLibrary.ISecurity
        Get
            Return _security
        End Get
    End Property

    ''' <summary>
    ''' Returns the 9th character (index 8) of the style number as a string. A style number shorter
    ''' than nine characters throws IndexOutOfRangeException.
    ''' </summary>
    Public Overrides ReadOnly Property ApplicationOption(ByVal styleNumber As String) As String
        Get
            Return styleNumber(8).ToString
        End Get
    End Property

    Public Overrides ReadOnly Property CheckBootCCOnFirmwareUpload() As Boolean
        Get
            ' Asks the base to check the boot file during firmware upload.
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property DatabaseStrings() As DataLibrary.IDatabaseStrings
        Get
            Return _databaseStrings
        End Get
    End Property

    Public Overrides ReadOnly Property SystemUnits(Optional ByVal settingType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Settings) As MainLibrary.IApplication.SystemUnitModes
        Get
            ' Passes this application's own system units key to the base overload, which resolves
            ' the units for settingType.
            Return MyBase.SystemUnits(AppCommonKeys.SystemUnits, settingType)
        End Get
    End Property

#Region " Properties and Methods from BaseDomain "

    Public Overrides ReadOnly Property ProgramData() As MainLibrary.IProgramData
        Get
            Return _programData
        End Get
    End Property

    ''' <summary>
    ''' Clears the security, rules, controller, version and string references. The alarm, target,
    ''' Modbus and DNP rule fields and the program data are not cleared here.
    ''' </summary>
    Protected Overrides Sub DestroyObjects()
        _security = Nothing
        _rules = Nothing
        _mainMDIViewController = Nothing
        _version = Nothing
        _databaseStrings = Nothing
    End Sub

    Protected Overrides ReadOnly Property MainMDIViewController() As MainLibrary.IMainMDIViewController
        Get
            Return _mainMDIViewController
        End Get
    End Property

    Public Overrides ReadOnly Property Version() As Utilities.VersionUtils.BaslerVersion
        Get
            Return _version
        End Get
    End Property

    Public Overrides ReadOnly Property UseLanguageInfo(Optional ByVal forceRead As Boolean = False) As Boolean
        Get
            'IMPORTANT: If this changes to True then load IXSATRO into BE-HMI with exclusions from
            '           'Exit when device is disconnected' and 'Intelligent reconnection.'
            '           Test Language Box in Preferences and HMI screens in IXSATRO.
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property UseFontInfo(Optional ByVal forceRead As Boolean = False) As Boolean
        Get
            'IMPORTANT: If this changes to True then load IXSATRO into BE-HMI with exclusions from
            '           'Exit when device is disconnected' and 'Intelligent reconnection.'
            '           Test Custom font in Preferences and HMI screens in IXSATRO.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Adds a 750 ms delay for serial connections only. Other connection methods keep whatever the
    ''' base sets.
    ''' </summary>
    Protected Overrides Sub InitSpecialRTThreadDelaysMs()
        'PCS-250 real time polling can have delays (24nd BE1-CDS240, 19nd BE1-CDS150, 14rd BE1-CDS051) - limited to those that work best with the entire monitoring infrastructure

        _specialRTThreadDelaysMs.Add(Communications.IConnection.ConnectionMethod.Serial, 750)
    End Sub

#End Region

    ''' <summary>
    ''' Setting names the base uses to read the device, station and user identifiers.
    ''' </summary>
    Public Overrides ReadOnly Property DeviceIDSettingName() As String
        Get
            Return "DeviceName"
        End Get
    End Property

    Public Overrides ReadOnly Property StationIDSettingName() As String
        Get
            Return "UserProgrammableLabels.StationNameLabel"
        End Get
    End Property

    Public Overrides ReadOnly Property UserIDSettingName As String
        Get
            Return "UserProgrammableLabels.UserID"
        End Get
    End Property

    ''' <summary>
    ''' Single firmware file selection; fileFilter is left as the caller passed it.
    ''' </summary>
    Public Overrides Function AllowMultipleFirmwareFileSelection(ByRef fileFilter As String()) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Returns a new, separately initialized instance on each call, so callers do not share logic
    ''' rules state.
    ''' </summary>
    Public Overrides Function GetDeviceLogicRules() As LogicLibrary2.IDeviceLogicRules
        Dim result As New DeviceLogicRules
        result.Initialize(Me)
        Return result
    End Function


    ''' <summary>
    ''' Depends on _attributesHelper, which exists only after InitRules.
    ''' </summary>
    Public Overrides Function GetConfigurationMembership(ByVal settingName As String, ByVal attributeName As String) As String
        Return _attributesHelper.GetConfigurationMembership(settingName, attributeName)
    End Function

    'Log retrieve path
    Private Sub GetLogDirectory()
        Dim portName As String
        ' Nests the device name under a fixed folder name, which gives a separate log directory
        ' per device name.
        portName = System.IO.Path.Combine("Basler Electric", ProgramData.DeviceName)
        ' The trailing backslash lets ConfigFile, DatFile and DebugFile append file names
        ' directly.
        _logDirectory = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), portName) & "\"
    End Sub

End Class
