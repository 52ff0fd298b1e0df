' Acts as the device-specific application layer. It derives from BaseDomain and implements many
' small application interfaces, so shared screens and controllers can ask one object for fixed
' setting keys, style-number-driven capabilities, curve axis limits, metering phasor key tables
' and the enabled or disabled state of each function. Most members read current values through the
' inherited GetSettingValue, GetSettingValueByKey, StyleNumber and ActiveCCData helpers, so their
' answers follow whichever settings or real-time data is loaded. InitRules must run before a
' settings file loads, because it builds AppRules, the attributes helper and the alarm, target,
' Modbus and DNP rule objects; alarm rules are rebuilt after a file open and after a settings
' download. Function availability flows from GetFunctionDisabledType through
' _GetFunctionDisabledType into an immutable FunctionDisabledInfo, which
' DisplayFunctionDisabledMessageIfDisabled turns into a message.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.AutoGen
Imports Basler.IXSATRO.LogicLibrary2

Imports System.IO
Imports System.Text.RegularExpressions
Imports DevExpress.XtraBars
Imports Basler.IXSATRO.DAC
Imports Basler.Utilities
Imports Basler.TracerX
Imports Basler.DeviceLibrary


Imports ZedGraph

Public Class Domain
    Inherits BaseDomain
    Implements IEthernetApp
    Implements IBE1_11
    Implements ICtApp
    Implements I24App
    Implements I25App
    Implements IRS485App
    Implements IAlarmListApp
    Implements ITargetListApp
    Implements ICustomCurveApp
    Implements IIoApp
    Implements IPhaseConnectionApp
    Implements IRatedApp
    Implements ILoadProfileApp
    Implements IModbusMappingApp
    Implements IDnpApp
    Implements IFaultRecordApp
    Implements IFunctionDisabledApp
    Implements IMeterPhasorApp
    Implements IConversionHelpers
    Implements IRTDRemoteModules
    Implements IMotorReportApp
    Implements I87TapApp

#Region "Variable Declarations"

    ''' <summary>
    ''' MaxTxPacketSize and the load-profile TotalLogDataPoints both return this value, so changing
    ''' it changes the transmit packet limit and the load-profile point count together.
    ''' </summary>
    Public Const MAX_TX_PACKET_SIZE As Integer = 4000 'maximum Tx packet size used by the oscillography retrieval
    ''' <summary>
    ''' Milliseconds, so 15000 is 15 seconds. GetRTThreadTimeoutMsec returns it for every connection
    ''' method, and CreateConnection passes it to ServiceManager, so both paths share one timeout.
    ''' </summary>
    Private Const DEFAULT_METERING_RT_THREAD_TIMOUT As Integer = 15000 'The time that the RealTimeThread continues processing once a command has been sent

    ''' <summary>
    ''' Positional table of style-number setting names. EthernetStyleOption reads entry 5 and
    ''' RS485StyleOption reads entry 4 by index, so reordering or inserting entries silently changes
    ''' which setting those properties read.
    ''' </summary>
    Public Shared STYLE_NUMBER_NAMES() As String = {"StyleNumber.Application", "StyleNumber.PhaseCurrent", "StyleNumber.GroundCurrent", "StyleNumber.PowerSupply", "StyleNumber.RS485", "StyleNumber.Ethernet", _
                                             "StyleNumber.Case", "StyleNumber.AlarmContact", "StyleNumber.Option1", "StyleNumber.NetworkConnection", "StyleNumber.Option3", _
                                             "StyleNumber.Option2", "StyleNumber.Firmware"}

    ''' <summary>
    ''' In this class the logger is used only by GetCTRatio, to record a CT circuit it cannot map.
    ''' </summary>
    Private Shared ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.BE1-11.Domain")
    ''' <summary>
    ''' Returned unchanged by the MaxBpiBulkTransferSize override.
    ''' </summary>
    Public Const BPI_BULK_TRANSFER_MAX_BUFFER_SIZE As Integer = 50

    ''' <summary>
    ''' Declared WithEvents so its events can be handled in this class. The MainMDIViewController
    ''' override exposes it, and DestroyObjects sets it to Nothing.
    ''' </summary>
    Private WithEvents _mainMDIViewController As New MainMDIViewController
    ''' <summary>
    ''' Assigned once in InitVersionInfo and returned by the Version override. It is Nothing before
    ''' that call and again after DestroyObjects.
    ''' </summary>
    Private _version As VersionUtils.BaslerVersion
    ''' <summary>
    ''' Created with the instance but only usable after InitRules calls Initialize on it. The curve
    ''' loaders, the curve senders and ModifyDefaultsToMatchDeviceStyle all forward to it, and both
    ''' Rules and CustomAppRules return this same object.
    ''' </summary>
    Private _rules As New AppRules
    ''' <summary>
    ''' Built in InitSecurity with this domain as its owner and returned by the Security override.
    ''' </summary>
    Private _security As AppSecurity
    ''' <summary>
    ''' Read-only reference, so ProgramData always returns the same instance; DestroyObjects does
    ''' not clear it.
    ''' </summary>
    Private ReadOnly _programData As New ProgramData
    ''' <summary>
    ''' Passed to the Modbus and DNP rule initializers as the string source. Because it is a field
    ''' initializer, it already exists when InitRules runs.
    ''' </summary>
    Private _databaseStrings As New DatabaseStrings

    'Alarm and Target Propeties
    Private _alarmCollection As GridSettingsCollection
    ''' <summary>
    ''' Replaced by a new GridSettingsRules on every call to InitializeAlarmRules. Callers should
    ''' read AlarmRules again after a file open or settings download instead of keeping the old
    ''' object.
    ''' </summary>
    Private _alarmRules As GridSettingsRules
    ''' <summary>
    ''' Backing collection for the target grid. It is built once in InitializeTargetRules and handed
    ''' to _targetRules.
    ''' </summary>
    Private _targetCollection As GridSettingsCollection
    Private _targetRules As GridSettingsRules

    ''' <summary>
    ''' Created in InitRules. GetConfigurationMembership forwards to it, so that override cannot be
    ''' used before InitRules has run.
    ''' </summary>
    Private _attributesHelper As ElementAttributesHelper

    ' Modbus
    Private _modbusRules As ModbusMappingRules

    ' Dnp
    Private _dnpRules As DnpRules

#End Region

#Region "Initialize"
    ''' <summary>
    ''' Builds the security object with a back-reference to this domain, so it can query application
    ''' state.
    ''' </summary>
    Protected Overrides Sub InitSecurity()
        _security = New AppSecurity(Me)
    End Sub

    ''' <summary>
    ''' Builds the version object from the executing assembly's version number plus the fixed second
    ''' argument, and stores it for the Version property.
    ''' </summary>
    Protected Overrides Sub InitVersionInfo()
        ' Get the version number.
        Dim assembly As Reflection.AssemblyName = Reflection.Assembly.GetExecutingAssembly.GetName
        Dim ver As VersionUtils.BaslerVersion = New VersionUtils.BaslerVersion(assembly.Version, 17)
        _version = ver
        assembly = Nothing
        ver = Nothing
    End Sub

    ''' <summary>
    ''' Adds one entry to the application-specific test list. Selecting it runs
    ''' GenerateBinaryPointData, which writes the binary-point CSV files.
    ''' </summary>
    Protected Overrides Sub InitAppSpecificTests()
        Me.AddAppSpecificTest(New EventsController.AppSpecificTest("Generate All Binary Points Manual Data", AddressOf GenerateBinaryPointData, False, False))
    End Sub

    ''' <summary>
    ''' The order inside this method matters. Binary points are set up first because InputBits and
    ''' OutputBits read them, then AppRules, then the attributes helper, and then the four grid and
    ''' protocol rule builders. The builders must all finish before any settings file is loaded, as
    ''' the note below explains.
    ''' </summary>
    Protected Overrides Sub InitRules()
        ' Sets up the shared binary-point tables that the IIoApp bit properties later read.
        AppCommonBinaryPoints.Initialize(Me)
        ' Initialize needs this domain to be in place, so it is called here and not in the field
        ' initializer.
        _rules.Initialize(Me)
        _attributesHelper = New ElementAttributesHelper(Me)

        ' Setup our alarm and target rules objects early in the apps initialization.
        ' This needs to happen before the settings file is loaded.  Our alarm and target settings travel
        ' in the Alarms and Targets device custom command messages, but due to a quirk they don't get complete settings values when
        ' the DND file is loaded. The BaseCollection class reads from the Dac settings collection and performs an automatic save/retrieve. However, the
        ' Modbus settings get loaded before this happens when loading a DND file. The modbus info then catches these objects while they are transiently created and
        ' initialized with values from the settings collection.  This causes the modbus points to pass the wrong values during upload/download until the user syncs the
        ' Modbus settings.  It also effects the GridSettings list, which doesn't update properly if a DND file is loaded without connecting to a meter first.
        InitializeAlarmRules()
        InitializeTargetRules()
        ' Both protocol rule builders read DatabaseFileNamenPath and DatabaseStrings, so both must
        ' be available at this point.
        InitializeModbusRules()
        InitializeDnpRules()
    End Sub
#End Region

#Region "Implementation of IEthernetApp Interface"
    ''' <summary>
    ''' Like the other IEthernetApp keys below, this is a fixed setting key. It does not change with
    ''' the style number or the firmware CC level.
    ''' </summary>
    ReadOnly Property IPAddrKey() As String Implements IEthernetApp.IPAddrKey
        Get
            'Network.IP
            Return "600110000"
        End Get
    End Property

    ReadOnly Property GatewayKey() As String Implements IEthernetApp.GatewayKey
        Get
            'Network.Gateway
            Return "600110001"
        End Get
    End Property

    ReadOnly Property SubnetKey() As String Implements IEthernetApp.SubnetKey
        Get
            'Network.Subnet
            Return "600110002"
        End Get
    End Property

    ReadOnly Property UseDhcpKey() As String Implements IEthernetApp.UseDhcpKey
        Get
            'Network.EnableDHCP
            Return "600110003"
        End Get
    End Property

    ''' <summary>
    ''' Returns two DNS setting keys only when the real-time CC value is 14 or higher, and Nothing
    ''' otherwise, so callers must handle Nothing. For example, a device reporting CC 13 gets no DNS
    ''' keys. Unlike most checks in this class, it reads the RealTime collection, not Settings.
    ''' </summary>
    ReadOnly Property GetDNSkeys() As String() Implements IEthernetApp.GetDNSkeys
        Get
            If ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RealTime).CCValue >= 14 Then
                'Network.DNS1    Network.DNS2  
                Return {"600110021", "600110022"}
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Uses the shared save key from CommonKeys instead of a device-specific one.
    ''' </summary>
    ReadOnly Property SaveKey() As String Implements IEthernetApp.SaveKey
        Get
            Return CommonKeys.Save
        End Get
    End Property

    ''' <summary>
    ''' Key written to apply network changes, as its existing label indicates.
    ''' </summary>
    ReadOnly Property Activate_RebootKey() As String Implements IEthernetApp.Activate_RebootKey
        Get
            'Network.RebootTrigger
            Return "600140003"
        End Get
    End Property

    ''' <summary>
    ''' Same object as CustomAppRules, exposed through the IBE1_11 interface.
    ''' </summary>
    Public ReadOnly Property Rules As AppRules Implements IBE1_11.Rules
        Get
            Return _rules
        End Get
    End Property


#End Region

#Region "Implementation of ICtApp Interface"
    ''' <summary>
    ''' Implements both ICtApp.PhaseCtMode and IBE1_11.PhaseCurrentMode. The result depends only on
    ''' character index 8 of the Settings style number: "1" or "2" gives SingleRatio, and any other
    ''' character gives DualRatio. The circuit argument is ignored. For example, a style with "3" at
    ''' index 8 returns DualRatio. CalculateTaps relies on this result to choose between the 5 A and
    ''' 1 A tap circuits.
    ''' </summary>
    Public ReadOnly Property PhaseCtMode(Optional ByVal circuit As Integer = 1) As ICtApp.CtMode Implements ICtApp.PhaseCtMode, IBE1_11.PhaseCurrentMode
        Get
            Dim retVal As ICtApp.CtMode
            ' Indexing a String returns a Char, so the value is converted to String here so that
            ' it can be compared with the string literals below.
            Dim StyleNum As String = CType(StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings)(8), String)

            If StyleNum = "1" OrElse StyleNum = "2" Then
                retVal = ICtApp.CtMode.SingleRatio
                ' Omit ElseIf = "3" because that has a return of CtMode.DualRatio which is the same value as the Else
            Else
                retVal = ICtApp.CtMode.DualRatio
            End If

            Return retVal
        End Get
    End Property

    'Desc: Sets what settings are availalbe for ground ct settings group box in ct view
    Public ReadOnly Property GroundCtMode(Optional ByVal circuit As Integer = 1) As ICtApp.CtMode Implements ICtApp.GroundCtMode, IBE1_11.GroundCurrentMode
        Get
            ' Uses character index 9 of the Settings style number and starts from DualRatio. For
            ' circuit 1, "B" or "E" gives SingleRatio, and "C", "F" or "G" gives DisabledShowZero.
            ' For circuit 2, only "E" or "G" give SingleRatio; when the Settings CC is below 8,
            ' that also requires application option "M". Any other circuit number returns
            ' DualRatio. For example, circuit 2 with CC 7, option "F" and "E" returns DualRatio,
            ' while the same style with CC 8 returns SingleRatio.
            Dim StyleNum As String = CType(StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings)(9), String)
            Dim retVal As ICtApp.CtMode = ICtApp.CtMode.DualRatio 'Ground Ct should be a single ratio only if E, or G style options are selected
            Dim groundStyleOption As String

            If circuit = 1 Then
                groundStyleOption = StyleNum
                If groundStyleOption = "B" OrElse groundStyleOption = "E" Then
                    retVal = ICtApp.CtMode.SingleRatio

                ElseIf groundStyleOption = "C" OrElse groundStyleOption = "F" OrElse groundStyleOption = "G" Then
                    retVal = ICtApp.CtMode.DisabledShowZero
                End If

            ElseIf circuit = 2 Then
                ' Below CC 8, a second ground CT circuit exists only for application option "M".
                ' From CC 8 onward, the style character alone decides.
                If ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings).CCValue < 8 Then
                    If ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.Settings) = "M" Then
                        groundStyleOption = StyleNum
                        If groundStyleOption = "E" OrElse groundStyleOption = "G" Then
                            retVal = ICtApp.CtMode.SingleRatio
                        End If
                    End If
                Else
                    groundStyleOption = StyleNum
                    If groundStyleOption = "E" OrElse groundStyleOption = "G" Then
                        retVal = ICtApp.CtMode.SingleRatio
                    End If
                End If
            End If

            Return retVal
        End Get
    End Property
#End Region

#Region "Implementation of IBE1_11 Interface"
    ReadOnly Property EthernetStyleOption() As IBE1_11.EthernetOptions Implements IBE1_11.EthernetStyleOption
        Get
            ' Entry 5 is "StyleNumber.Ethernet". The stored value must be numeric, because CInt
            ' throws InvalidCastException on non-numeric text before the enum cast is applied.
            Dim settingName As String = STYLE_NUMBER_NAMES(5)
            Return CType(CInt(GetSettingValue(settingName)), IBE1_11.EthernetOptions)
        End Get
    End Property

    ReadOnly Property RS485StyleOption() As IBE1_11.RS485Options Implements IBE1_11.RS485StyleOption
        Get
            ' Entry 4 is "StyleNumber.RS485". Only "M" or "D" select a protocol; any other value,
            ' including an empty one, maps to None.
            Dim settingName As String = STYLE_NUMBER_NAMES(4)

            Select Case GetSettingValue(settingName)
                Case "M"
                    Return IBE1_11.RS485Options.Modbus

                Case "D"
                    Return IBE1_11.RS485Options.DNP
                Case Else
                    Return IBE1_11.RS485Options.None
            End Select

        End Get
    End Property

    ReadOnly Property NotApplicableString() As String Implements IBE1_11.NotApplicableString
        Get
            ' Fixed placeholder text used across the IBE1_11 screens for values that do not apply.
            Return "NA"
        End Get
    End Property
#End Region

#Region "Implementation of I25App Interface"
    ReadOnly Property _25EnableList() As String() Implements I25App._25EnableList
        Get
            ' Names of the sync-check (25) settings that the I25App consumer treats as its enable
            ' list. They must match the names that consumer looks up.
            Return {"MainGroupPhaseAngle", "MainGroupSlipFreq", "MainGroupVoltageDiff", "MainGroupVs>Vd", "SensingGroupAngleComp", "VoltMonGroupDeadVolt", "VoltMonGroupDropoutDelay", "VoltMonGroupLiveVolt", "VoltMonLogicGroupDPhase_DAux", "VoltMonLogicGroupDPhase_LAux", "VoltMonLogicGroupLPhase_DAux"}
        End Get
    End Property
#End Region

#Region "IPhaseConnectionApp"
    ReadOnly Property AuxConnection() As IPhaseConnectionApp.AuxConnectionMode Implements IPhaseConnectionApp.AuxConnection
        Get
            ' The stored value is converted with CInt and then cast to the enum, so a non-numeric
            ' value throws instead of mapping to a default.
            Return CType(CInt(GetSettingValueByKey("500000101")), IPhaseConnectionApp.AuxConnectionMode)
        End Get
    End Property

    ReadOnly Property PhaseConnection() As IPhaseConnectionApp.PhaseConnectionMode Implements IPhaseConnectionApp.PhaseConnection, I24App.PhaseConnection
        Get
            ' Also satisfies I24App.PhaseConnection, so both interfaces see the same wiring mode.
            Return CType(CInt(GetSettingValueByKey("500000001")), IPhaseConnectionApp.PhaseConnectionMode)
        End Get
    End Property

    ReadOnly Property Is27_59PhaseToPhase() As Boolean Implements IPhaseConnectionApp.Is27_59PhaseToPhase
        Get
            Dim retVal As Boolean = False
            ' Only the exact text "1" gives True; "0", an empty string or any other value gives
            ' False.
            Dim sysConfig As String = GetSettingValueByKey("500200007")
            retVal = sysConfig = "1"
            Return retVal
        End Get
    End Property

    ReadOnly Property Is27RPhaseToPhase() As Boolean Implements IPhaseConnectionApp.Is27RPhaseToPhase
        Get
            Dim retVal As Boolean = False
            ' Same rule as Is27_59PhaseToPhase, applied to its own setting key.
            Dim sysConfig As String = GetSettingValueByKey("500200008")
            retVal = sysConfig = "1"
            Return retVal
        End Get
    End Property

    ReadOnly Property IsSinglePhaseConnection() As Boolean Implements IPhaseConnectionApp.IsSinglePhaseConnection
        Get
            ' Any wiring mode other than 3WD and 4WY counts as single-phase. Each PhaseConnection
            ' access reads the setting again.
            Return (PhaseConnection <> IPhaseConnectionApp.PhaseConnectionMode._3WD) AndAlso (PhaseConnection <> IPhaseConnectionApp.PhaseConnectionMode._4WY)
        End Get
    End Property
#End Region

#Region "IRatedApp Interface"
    ReadOnly Property RatedAuxVoltage() As Double Implements IRatedApp.RatedAuxVoltage
        Get
            'RatedValues.NVA
            Return CDbl(GetSettingValueByKey("500000110"))
        End Get
    End Property

    ReadOnly Property RatedCurrent(ByVal ctCircuit As IRatedApp.CTCircuitEnum) As Double Implements IRatedApp.RatedCurrent
        Get
            ' Primary reads the rated primary setting and Secondary reads the calculated secondary
            ' setting. The Select has no Case Else, so any other enum value falls out of the
            ' getter and returns 0.0, the Double default.
            Select Case ctCircuit
                Case IRatedApp.CTCircuitEnum.Primary
                    'RatedValues.NP_I
                    Return CDbl(GetSettingValueByKey("500000011"))
                Case IRatedApp.CTCircuitEnum.Secondary
                    'Calculated.NS_I
                    Return CDbl(GetSettingValueByKey("503010002"))
            End Select

        End Get
    End Property

    ReadOnly Property RatedFrequency() As IRatedApp.RatedFrequencyEnum Implements IRatedApp.RatedFrequency, I24App.RatedFrequency
        Get
            'System_Configure.NOM_FREQ
            Return CType(CInt(GetSettingValueByKey("500200000")), IRatedApp.RatedFrequencyEnum)
        End Get
    End Property

    ReadOnly Property RatedVoltage() As Double Implements IRatedApp.RatedVoltage, I24App.RatedVoltage
        Get
            'RatedValues.NP_V
            Return CDbl(GetSettingValueByKey("500000010"))
        End Get
    End Property
#End Region

#Region "Implementation IRS485"
    ' We want this to be read only, over riding the default settable enabled property of IRS485 interface.
    Property RS485Mode() As IRS485App.RS485Modes Implements IRS485App.RS485Mode
        Get
            ' Always OneWire. The setter below discards its value, so reading the property after
            ' an assignment still returns OneWire.
            Return IRS485App.RS485Modes.OneWire
        End Get
        Set(ByVal Value As IRS485App.RS485Modes)
        End Set
    End Property

#End Region

#Region "IAlarmList Interface"
    ReadOnly Property AlarmRules() As GridSettingsRules Implements IAlarmListApp.AlarmRules
        Get
            ' Returns whichever rules object InitializeAlarmRules built most recently.
            Return _alarmRules
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the alarm grid from the database list "AlarmSettings" under the table name
    ''' "DynamicAlarms". It creates a Minor and a Major column, plus a Logic column when the CC
    ''' value is 10 or higher. Without an argument it uses the Settings CC. For example, CC 9 yields
    ''' two columns and CC 10 yields three. InitRules, FileOpenCommand and
    ''' CommDownloadSettingsCommand call it, so the column set tracks the loaded settings.
    ''' </summary>
    Public Sub InitializeAlarmRules(Optional currentCCData As DeviceCCData = Nothing) Implements IAlarmListApp.InitializeAlarmRules
        If currentCCData Is Nothing Then currentCCData = Me.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings)

        Dim title As String = ml_string(4362, "Alarm Settings")
        Dim tableName As String = "DynamicAlarms"
        _alarmCollection = New GridSettingsCollection(Me, title, tableName)
        _alarmCollection.LoadDatabaseList(DatabaseFileNamenPath, "AlarmSettings", Dac.BinaryPoints)
        ' An upper bound of 1 creates a two-element array, indices 0 and 1.
        Dim columns() As GridSettingColumn = New GridSettingColumn(1) {}
        Dim nameColumn As String = ml_string(4364, "Alarm Name")
        Dim minorname As String = ml_string(4365, "Minor")
        Dim majorname As String = ml_string(4366, "Major")
        ' Each column gets four setting keys in the order the GridSettingColumn constructor
        ' expects, plus its localized header. The Minor and Major columns use key families that
        ' differ only in their prefix.
        columns(0) = New GridSettingColumn("600300002", "600300000", "600300005", "600300006", minorname)
        columns(1) = New GridSettingColumn("600290002", "600290000", "600290005", "600290006", majorname)
        If currentCCData.CCValue >= 10 Then
            ' ReDim Preserve grows the array to three elements and keeps the Minor and Major
            ' columns already stored.
            ReDim Preserve columns(2)
            Dim logicName As String = ml_string(4367, "Logic")
            columns(2) = New GridSettingColumn("600330002", "600330000", "600330005", "600330006", logicName)
        End If
        ' The rules object ties the database collection to the columns and uses nameColumn as the
        ' header for the row-name column.
        _alarmRules = New GridSettingsRules(_alarmCollection, columns, Me, tableName, nameColumn)
    End Sub
#End Region

#Region "ITargetList Interface"
    ReadOnly Property TargetRules() As GridSettingsRules Implements ITargetListApp.TargetRules
        Get
            Return _targetRules
        End Get
    End Property

    ''' <summary>
    ''' Builds the target grid with a single Mode column and no CC dependency. Only InitRules calls
    ''' it, so unlike the alarm grid it is not rebuilt after a file open or a settings download.
    ''' </summary>
    Private Sub InitializeTargetRules()
        Dim title As String = ml_string(4368, "Target Settings")
        Dim tableName As String = "DynamicTargets"
        _targetCollection = New GridSettingsCollection(Me, title, tableName)
        _targetCollection.LoadDatabaseList(DatabaseFileNamenPath, "TargetSettings", Dac.BinaryPoints)
        ' An upper bound of 0 creates a one-element array that holds only the Mode column.
        Dim columns() As GridSettingColumn = New GridSettingColumn(0) {}
        Dim nameColumn As String = ml_string(4370, "Target Name")
        Dim modeName As String = ml_string(63, "Mode")
        columns(0) = New GridSettingColumn("600310002", "600310000", "600310005", "600310006", modeName)
        _targetRules = New GridSettingsRules(_targetCollection, columns, Me, tableName, nameColumn)
    End Sub
#End Region

#Region "Implementation of ICustomCurveApp Interface"
    ''' <summary>
    ''' Dispatches on the curve type to the matching loader in AppRules. The Boolean argument
    ''' selects the ground or auxiliary variant, so Phase51Curve passes False and Ground51Curve
    ''' passes True. Any other type, including _51ResetCurve, throws ApplicationException, even
    ''' though GetAxisRange accepts _51ResetCurve.
    ''' </summary>
    Public Function LoadCurveFromMemory(ByVal tableType As ICustomCurveApp.TableCurveTypeEnum, ByVal tableNum As Integer, ByVal tagInfo As String) As ZedGraph.PointPairList Implements ICustomCurveApp.LoadCurveFromMemory
        Dim retValue As PointPairList

        Select Case tableType
            Case ICustomCurveApp.TableCurveTypeEnum.Phase51Curve
                retValue = _rules.Load51CurveFromMemory(tableNum, False, tagInfo)

            Case ICustomCurveApp.TableCurveTypeEnum.Ground51Curve
                retValue = _rules.Load51CurveFromMemory(tableNum, True, tagInfo)

            Case ICustomCurveApp.TableCurveTypeEnum.ThermalCurve
                retValue = _rules.LoadThermalCurveFromMemory(tableNum, tagInfo)

            Case ICustomCurveApp.TableCurveTypeEnum.OverVoltagePhaseCurve
                retValue = _rules.LoadOverVoltCurveFromMemory(tableNum, False, tagInfo)

            Case ICustomCurveApp.TableCurveTypeEnum.OverVoltageAuxiliaryCurve
                retValue = _rules.LoadOverVoltCurveFromMemory(tableNum, True, tagInfo)

            Case ICustomCurveApp.TableCurveTypeEnum.UnderVoltagePhaseCurve
                retValue = _rules.LoadUnderVoltCurveFromMemory(tableNum, False, tagInfo)

            Case ICustomCurveApp.TableCurveTypeEnum.UnderVoltageAuxiliaryCurve
                retValue = _rules.LoadUnderVoltCurveFromMemory(tableNum, True, tagInfo)

            Case Else
                Throw New ApplicationException("Invalid table type passed in.")
        End Select

        Return retValue
    End Function

    ''' <summary>
    ''' Send and Save commands to the selected curve.
    ''' </summary>
    ''' <param name="tableType">Current Generator Protection curve type.</param>
    ''' <param name="tableNum">Curve table number.</param>
    ''' <param name="points">ZedGraph pointPairList.</param>
    ''' <param name="sendAndSaveDel">The delegate to run on saving.</param>
    ''' <param name="totalPoints">total points of supported curve.</param>
    ''' <param name="invalidValue">The string that represents an invalid setting value.</param>
    ''' <returns>True if successful, false if failed.</returns>
    Public Function SendAndSaveCurve(ByVal tableType As ICustomCurveApp.TableCurveTypeEnum, ByVal tableNum As Integer, ByVal points As ZedGraph.PointPairList, _
                                     ByVal sendAndSaveDel As BaseDomain.SendAndSaveDelegate, ByVal totalPoints As Integer, ByVal invalidValue As String) As Boolean Implements ICustomCurveApp.SendAndSaveCurve
        ' Uses the same type-to-loader mapping as LoadCurveFromMemory, but calls the AppRules
        ' send-and-save methods, which receive the points, delegate, point count and invalid-value
        ' text. The Boolean result comes straight from AppRules, and unsupported types throw.
        Dim retValue As Boolean

        Select Case tableType
            Case ICustomCurveApp.TableCurveTypeEnum.Phase51Curve
                retValue = _rules.SendAndSave51Curve(tableNum, False, points, sendAndSaveDel, totalPoints, invalidValue)

            Case ICustomCurveApp.TableCurveTypeEnum.Ground51Curve
                retValue = _rules.SendAndSave51Curve(tableNum, True, points, sendAndSaveDel, totalPoints, invalidValue)

            Case ICustomCurveApp.TableCurveTypeEnum.ThermalCurve
                retValue = _rules.SendAndSaveThermalCurve(tableNum, points, sendAndSaveDel, totalPoints, invalidValue)

            Case ICustomCurveApp.TableCurveTypeEnum.OverVoltagePhaseCurve
                retValue = _rules.SendAndSaveOverVoltCurve(tableNum, False, points, sendAndSaveDel, totalPoints, invalidValue)

            Case ICustomCurveApp.TableCurveTypeEnum.OverVoltageAuxiliaryCurve
                retValue = _rules.SendAndSaveOverVoltCurve(tableNum, True, points, sendAndSaveDel, totalPoints, invalidValue)

            Case ICustomCurveApp.TableCurveTypeEnum.UnderVoltagePhaseCurve
                retValue = _rules.SendAndSaveUnderVoltCurve(tableNum, False, points, sendAndSaveDel, totalPoints, invalidValue)

            Case ICustomCurveApp.TableCurveTypeEnum.UnderVoltageAuxiliaryCurve
                retValue = _rules.SendAndSaveUnderVoltCurve(tableNum, True, points, sendAndSaveDel, totalPoints, invalidValue)

            Case Else
                Throw New ApplicationException("Invalid table type passed in.")
        End Select

        Return retValue

    End Function

    ''' <summary>
    ''' Gets the min and max range for the specified curve and axis.
    ''' </summary>
    ''' <param name="tableType">The table/curve type.</param>
    ''' <param name="tableNum">The table/curve number.</param>
    ''' <param name="axisType">The axis (x or y) to retrieve the range for.</param>
    ''' <returns>A simple Range {Min, Max}</returns>
    Public Function GetAxisRange(ByVal tableType As ICustomCurveApp.TableCurveTypeEnum, ByVal tableNum As Integer, ByVal axisType As ICustomCurveApp.AxisEnum) As ICustomCurveApp.Range Implements ICustomCurveApp.GetAxisRange
        ' Returns fixed axis limits for each curve type; only the thermal curve depends on
        ' tableNum. For thermal tables, any number below 4, including zero or a negative number,
        ' and table 4 share X 1.001 to 10 and Y 0.001 to 999. Table 5 uses X 0 to 250 and Y 0.001
        ' to 100, and any higher number throws. For example, thermal table 5 on the X axis gives
        ' the range 0 to 250.
        Dim retValue As ICustomCurveApp.Range

        Select Case tableType
            Case ICustomCurveApp.TableCurveTypeEnum.Phase51Curve
                If axisType = ICustomCurveApp.AxisEnum.XAxis Then
                    retValue = New ICustomCurveApp.Range With {.Minimum = 1.001, .Maximum = 40}
                Else
                    retValue = New ICustomCurveApp.Range With {.Minimum = 0.001, .Maximum = 999}
                End If

            ' The ground 51 curve and the 51 reset curve share one pair of ranges, with X limited
            ' to below 1.
            Case ICustomCurveApp.TableCurveTypeEnum.Ground51Curve, ICustomCurveApp.TableCurveTypeEnum._51ResetCurve
                If axisType = ICustomCurveApp.AxisEnum.XAxis Then
                    retValue = New ICustomCurveApp.Range With {.Minimum = 0.001, .Maximum = 0.999}
                Else
                    retValue = New ICustomCurveApp.Range With {.Minimum = 0.001, .Maximum = 999}
                End If

            Case ICustomCurveApp.TableCurveTypeEnum.ThermalCurve
                ' The tableNum below 4 and tableNum 4 branches return identical ranges, so both
                ' behave the same way.
                If (tableNum < 4) Then
                    If (axisType = ICustomCurveApp.AxisEnum.XAxis) Then
                        retValue = New ICustomCurveApp.Range With {.Minimum = 1.001, .Maximum = 10}
                    Else 'Y-Axis
                        retValue = New ICustomCurveApp.Range With {.Minimum = 0.001, .Maximum = 999}
                    End If
                ElseIf (tableNum = 4) Then
                    If (axisType = ICustomCurveApp.AxisEnum.XAxis) Then
                        retValue = New ICustomCurveApp.Range With {.Minimum = 1.001, .Maximum = 10}
                    Else 'Y-Axis
                        retValue = New ICustomCurveApp.Range With {.Minimum = 0.001, .Maximum = 999}
                    End If
                ElseIf (tableNum = 5) Then
                    If (axisType = ICustomCurveApp.AxisEnum.XAxis) Then
                        retValue = New ICustomCurveApp.Range With {.Minimum = 0, .Maximum = 250}
                    Else 'Y-Axis
                        retValue = New ICustomCurveApp.Range With {.Minimum = 0.001, .Maximum = 100}
                    End If
                Else
                    ' Both throw paths use the same localized message, whether the table number or
                    ' the curve type is out of range.
                    Throw New ApplicationException(ml_string(4371, "Invalid table type passed in."))
                End If

            Case ICustomCurveApp.TableCurveTypeEnum.OverVoltagePhaseCurve
                If axisType = ICustomCurveApp.AxisEnum.XAxis Then
                    retValue = New ICustomCurveApp.Range With {.Minimum = 1, .Maximum = 3}
                Else
                    retValue = New ICustomCurveApp.Range With {.Minimum = 0.001, .Maximum = 999}
                End If

            Case ICustomCurveApp.TableCurveTypeEnum.OverVoltageAuxiliaryCurve
                If axisType = ICustomCurveApp.AxisEnum.XAxis Then
                    retValue = New ICustomCurveApp.Range With {.Minimum = 0, .Maximum = 1}
                Else
                    retValue = New ICustomCurveApp.Range With {.Minimum = 0.001, .Maximum = 999}
                End If
            Case ICustomCurveApp.TableCurveTypeEnum.UnderVoltagePhaseCurve
                If axisType = ICustomCurveApp.AxisEnum.XAxis Then
                    retValue = New ICustomCurveApp.Range With {.Minimum = 0, .Maximum = 1}
                Else
                    retValue = New ICustomCurveApp.Range With {.Minimum = 0.001, .Maximum = 999}
                End If
            Case ICustomCurveApp.TableCurveTypeEnum.UnderVoltageAuxiliaryCurve
                If axisType = ICustomCurveApp.AxisEnum.XAxis Then
                    retValue = New ICustomCurveApp.Range With {.Minimum = 1, .Maximum = 3}
                Else
                    retValue = New ICustomCurveApp.Range With {.Minimum = 0.001, .Maximum = 999}
                End If

            Case Else
                Throw New ApplicationException(ml_string(4371, "Invalid table type passed in."))
        End Select

        Return retValue
    End Function

#End Region

#Region "Load Profile"
    ReadOnly Property ConfigKey() As String Implements ILoadProfileApp.ConfigKey
        Get
            'oscillography.LPR_CONFIG
            Return "401200003"
        End Get
    End Property

    ReadOnly Property DatKey() As String Implements ILoadProfileApp.DatKey
        Get
            'oscillography.LPR_DATA
            Return "401200004"
        End Get
    End Property

    ReadOnly Property TotalLogDataPoints() As Integer Implements ILoadProfileApp.TotalLogDataPoints
        Get
            ' Reuses MAX_TX_PACKET_SIZE (4000) as the number of load-profile data points.
            Return Domain.MAX_TX_PACKET_SIZE
        End Get
    End Property


    ReadOnly Property CyclesPerRecordKey() As String Implements ILoadProfileApp.CyclesPerRecordKey
        Get
            'Oscillography.Record_Length
            Return "600210000"
        End Get
    End Property

    ReadOnly Property MaxSamples() As Integer Implements ILoadProfileApp.MaxSamples
        Get
            ' The ^ operator produces the Double 16384.0, which is narrowed to the Integer 16384
            ' on return.
            Return 2 ^ 14
        End Get
    End Property

    ReadOnly Property NumRecordKey() As String Implements ILoadProfileApp.NumRecordKey
        Get
            'Oscillography.Num_Records
            Return "600210001"
        End Get
    End Property
#End Region

#Region "Implementation of IIO interface"
    ReadOnly Property InputBits() As Integer() Implements IIoApp.InputBits
        Get
            ' The bit indexes come from the tables that AppCommonBinaryPoints.Initialize set up in
            ' InitRules.
            Return AppCommonBinaryPoints.InputBits.ToArray
        End Get
    End Property

    ReadOnly Property InputLabels() As String() Implements IIoApp.InputLabels
        Get
            ' Each label property passes its AppCommonKeys key list to GetRTSettingValuesByKey,
            ' which returns the values as an array in the list's order.
            Return GetRTSettingValuesByKey(AppCommonKeys.InputLabels)
        End Get
    End Property

    ReadOnly Property OutputBits() As Integer() Implements IIoApp.OutputBits
        Get
            Return AppCommonBinaryPoints.OutputBits.ToArray
        End Get
    End Property

    ReadOnly Property OutputLabels() As String() Implements IIoApp.OutputLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.OutputLabels)
        End Get
    End Property

    ReadOnly Property InputOffLabels() As String() Implements IIoApp.InputOffLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.InputOffLabels)
        End Get
    End Property

    ReadOnly Property InputOnLabels() As String() Implements IIoApp.InputOnLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.InputOnLabels)
        End Get
    End Property

    ReadOnly Property OutputOffLabels() As String() Implements IIoApp.OutputOffLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.OutputOffLabels)
        End Get
    End Property

    ReadOnly Property OutputOnLabels() As String() Implements IIoApp.OutputOnLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.OutputOnLabels)
        End Get
    End Property

    ReadOnly Property ModEnableByStyleNumber() As Boolean
        Get
            ' Parameterless overload that applies the rule below to the Settings style number.
            Return Me.ModEnableByStyleNumber(Me.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings))
        End Get
    End Property

    ''' <summary>
    ''' True when character index 12 of the given style number is "2" or "4", or when index 11 is
    ''' "M". For example, a style with "M" at index 11 and "0" at index 12 returns True. A style
    ''' string shorter than 13 characters makes Substring throw ArgumentOutOfRangeException.
    ''' </summary>
    ReadOnly Property ModEnableByStyleNumber(ByVal styleNumber As String) As Boolean Implements IModbusMappingApp.ModEnableByStyleNumber
        Get
            Dim retVal As Boolean = False

            Dim dnpChar As String = styleNumber.Substring(12, 1)
            Dim rs485 As String = styleNumber.Substring(11, 1)

            If dnpChar = "2" OrElse dnpChar = "4" OrElse rs485 = "M" Then
                retVal = True
            End If

            Return retVal
        End Get
    End Property
#End Region

#Region "IModbusMapping"
    ReadOnly Property ModbusRules() As ModbusMappingRules Implements IModbusMappingApp.ModbusRules
        Get
            ' Returns the instance most recently created by InitializeModbusRules.
            Return _modbusRules
        End Get
    End Property

    Private Sub InitializeModbusRules()
        ' Note:  This gets initialized once in InitRules(), however, due to a DND file loading quirk we have to be able to
        ' re-initialize it later on.  All of the objects within ModbusMappingRules have been designed to be re-initialized
        ' without leaving old objects out there in the Dac.
        _modbusRules = New ModbusMappingRules(Me)
        ' A new ModbusMappingRules is created on every call, so any reference taken before a
        ' re-initialization keeps pointing at the old object.
        _modbusRules.Initialize(DatabaseFileNamenPath, Me.DatabaseStrings)
    End Sub
#End Region

#Region "IDnp3"
    ReadOnly Property DnpEnableByStyleNumber() As Boolean Implements IDnpApp.DnpEnableByStyleNumber
        Get
            ' Parameterless overload that checks the Settings style number.
            Return Me.DnpEnableByStyleNumber(StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings))
        End Get
    End Property

    ReadOnly Property DnpEnableByStyleNumber(ByVal styleNumber As String) As Boolean Implements IDnpApp.DnpEnableByStyleNumber
        Get
            ' Unlike ModEnableByStyleNumber, the decision is left entirely to the style chart
            ' rules.
            Return BE1_11StyleChartRules.IsDNPEnabled(styleNumber)
        End Get
    End Property

    ''' <summary>
    ''' Declared Private, but it implements IDnpApp.Rules, so callers can reach it only through that
    ''' interface.
    ''' </summary>
    Private ReadOnly Property DnpRules() As DnpRules Implements IDnpApp.Rules
        Get
            Return _dnpRules
        End Get
    End Property

    ''' <summary>
    ''' Maps three fixed binary point index ranges to user label settings. Indexes 2399 to 2414 map
    ''' to programmable alarms 1 to 16, 3616 to 3627 map to logic labels 1 to 12, and 5504 to 5515
    ''' map to programmable targets 1 to 12. For example, 2405 reads ProgrammableAlarm7_Name. An
    ''' unmatched index returns False and leaves label as it was. A matched index copies that
    ''' setting's Data into label and returns True.
    ''' </summary>
    Public Function GetCustomBinaryPointLabel(ByVal settings As SettingsCollection, ByVal bpi As Integer, ByRef label As String) As Boolean Implements IDnpApp.GetCustomBinaryPointLabel

        Dim key As String

        Select Case bpi
            Case 2399 'Programmable_Alarm_01	
                key = "UserProgrammableLabels.ProgrammableAlarm1_Name"
            Case 2400 'Programmable_Alarm_02	
                key = "UserProgrammableLabels.ProgrammableAlarm2_Name"
            Case 2401 'Programmable_Alarm_03	
                key = "UserProgrammableLabels.ProgrammableAlarm3_Name"
            Case 2402 'Programmable_Alarm_04	
                key = "UserProgrammableLabels.ProgrammableAlarm4_Name"
            Case 2403 'Programmable_Alarm_05	
                key = "UserProgrammableLabels.ProgrammableAlarm5_Name"
            Case 2404 'Programmable_Alarm_06	
                key = "UserProgrammableLabels.ProgrammableAlarm6_Name"
            Case 2405 'Programmable_Alarm_07	
                key = "UserProgrammableLabels.ProgrammableAlarm7_Name"
            Case 2406 'Programmable_Alarm_08	
                key = "UserProgrammableLabels.ProgrammableAlarm8_Name"
            Case 2407 'Programmable_Alarm_09	
                key = "UserProgrammableLabels.ProgrammableAlarm9_Name"
            Case 2408 'Programmable_Alarm_10	
                key = "UserProgrammableLabels.ProgrammableAlarm10_Name"
            Case 2409 'Programmable_Alarm_11	
                key = "UserProgrammableLabels.ProgrammableAlarm11_Name"
            Case 2410 'Programmable_Alarm_12	
                key = "UserProgrammableLabels.ProgrammableAlarm12_Name"
            Case 2411 'Programmable_Alarm_13	
                key = "UserProgrammableLabels.ProgrammableAlarm13_Name"
            Case 2412 'Programmable_Alarm_14	
                key = "UserProgrammableLabels.ProgrammableAlarm14_Name"
            Case 2413 'Programmable_Alarm_15	
                key = "UserProgrammableLabels.ProgrammableAlarm15_Name"
            Case 2414 'Programmable_Alarm_16	
                key = "UserProgrammableLabels.ProgrammableAlarm16_Name"
            Case 3616 'UserLogic_1_Label	
                key = "LogicLabels.LogicLabel1"
            Case 3617 'UserLogic_2_Label	
                key = "LogicLabels.LogicLabel2"
            Case 3618 'UserLogic_3_Label	
                key = "LogicLabels.LogicLabel3"
            Case 3619 'UserLogic_4_Label	
                key = "LogicLabels.LogicLabel4"
            Case 3620 'UserLogic_5_Label	
                key = "LogicLabels.LogicLabel5"
            Case 3621 'UserLogic_6_Label	
                key = "LogicLabels.LogicLabel6"
            Case 3622 'UserLogic_7_Label	
                key = "LogicLabels.LogicLabel7"
            Case 3623 'UserLogic_8_Label	
                key = "LogicLabels.LogicLabel8"
            Case 3624 'UserLogic_9_Label	
                key = "LogicLabels.LogicLabel9"
            Case 3625 'UserLogic_10_Label	
                key = "LogicLabels.LogicLabel10"
            Case 3626 'UserLogic_11_Label	
                key = "LogicLabels.LogicLabel11"
            Case 3627 'UserLogic_12_Label	
                key = "LogicLabels.LogicLabel12"
            Case 5504 'Programmable_Target_01	
                key = "UserProgrammableLabels.ProgrammableTarget1_Name"
            Case 5505 'Programmable_Target_02	
                key = "UserProgrammableLabels.ProgrammableTarget2_Name"
            Case 5506 'Programmable_Target_03	
                key = "UserProgrammableLabels.ProgrammableTarget3_Name"
            Case 5507 'Programmable_Target_04	
                key = "UserProgrammableLabels.ProgrammableTarget4_Name"
            Case 5508 'Programmable_Target_05	
                key = "UserProgrammableLabels.ProgrammableTarget5_Name"
            Case 5509 'Programmable_Target_06	
                key = "UserProgrammableLabels.ProgrammableTarget6_Name"
            Case 5510 'Programmable_Target_07	
                key = "UserProgrammableLabels.ProgrammableTarget7_Name"
            Case 5511 'Programmable_Target_08	
                key = "UserProgrammableLabels.ProgrammableTarget8_Name"
            Case 5512 'Programmable_Target_09	
                key = "UserProgrammableLabels.ProgrammableTarget9_Name"
            Case 5513 'Programmable_Target_10	
                key = "UserProgrammableLabels.ProgrammableTarget10_Name"
            Case 5514 'Programmable_Target_11	
                key = "UserProgrammableLabels.ProgrammableTarget11_Name"
            Case 5515 'Programmable_Target_12	
                key = "UserProgrammableLabels.ProgrammableTarget12_Name"
            Case Else
                Return False
        End Select

        ' Every matched case assigns a non-empty key, so label is set whenever the function
        ' returns True.
        If Not String.IsNullOrEmpty(key) Then
            label = settings(key).Data
        End If
        Return True
    End Function

    Private Sub InitializeDnpRules()
        ' Like the Modbus rules, this is built during InitRules from the database path and the
        ' string table.
        _dnpRules = New DnpRules(Me)
        _dnpRules.Initialize(DatabaseFileNamenPath, Me.DatabaseStrings)
    End Sub
#End Region

#Region "IFunctionDisabled"
    ''' <summary>
    ''' Immutable record of a function's availability. It holds the disable reason, the message to
    ''' show, the data collection the decision used, and an extra settings-derived string. Every
    ''' field is ReadOnly and set only by the constructor.
    ''' </summary>
    Public Class FunctionDisabledInfo
        Private ReadOnly _type As FDType = FDType.Enabled
        Private ReadOnly _msg As String = String.Empty
        Private ReadOnly _dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings
        Private ReadOnly _disabledBySettingsDataValue As String = String.Empty

        ''' <summary>
        ''' The message, the collection type and the settings data are optional, so new
        ''' FunctionDisabledInfo(FDType.Enabled) gives an enabled record with an empty message for
        ''' the Settings collection.
        ''' </summary>
        Sub New(type As FDType, Optional msg As String = "", Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings, Optional ByVal settingsDataValue As String = "")
            _type = type
            _msg = msg
            _dataType = dataType
            _disabledBySettingsDataValue = settingsDataValue
        End Sub

        Public Function GetDataType() As SettingsCollection.SettingCollectionTypeEnum
            Return _dataType
        End Function
        ''' <summary>
        ''' For the RTD and NAI functions this holds the module-disabled bitmask as text, from "0"
        ''' to "3". Power line carrier functions can set it to "0", and other functions leave it
        ''' empty.
        ''' </summary>
        Public ReadOnly Property DisabledBySettingsData() As String
            Get
                Return _disabledBySettingsDataValue
            End Get
        End Property

        Public ReadOnly Property DisabledByMsg() As String
            Get
                Return _msg
            End Get
        End Property

        ''' <summary>
        ''' DisabledBySettingsPartially also counts as disabled, because only FDType.Enabled is
        ''' treated as enabled.
        ''' </summary>
        Public Function IsDisabled() As Boolean
            Return Not IsEnabled()
        End Function
        Public Function IsEnabled() As Boolean
            Return _type = FDType.Enabled
        End Function
        ''' <summary>
        ''' True when the stored reason is one of the arguments. Called with no arguments, it
        ''' returns False.
        ''' </summary>
        Public Function IsDisabledByAnyOf(ParamArray fdtypes As FDType()) As Boolean
            For Each fdtype As FDType In fdtypes
                If _type = fdtype Then Return True
            Next
            Return False
        End Function

        Public Function GetDisableType() As FDType
            Return _type
        End Function
        Public Function IsDisabledByApp() As Boolean
            Return _type = FDType.DisabledByApp
        End Function
        Public Function IsDisabledByVersion() As Boolean
            Return _type = FDType.DisabledByVersion
        End Function
        Public Function IsDisabledByStyle() As Boolean
            Return _type = FDType.DisabledByStyle
        End Function
        Public Function IsDisabledBySettings() As Boolean
            Return _type = FDType.DisabledBySettings
        End Function
        ''' <summary>
        ''' Unlike the other checks, this one is a property, not a function. It is the only check
        ''' that is True for a partial disable.
        ''' </summary>
        Public ReadOnly Property IsPartiallyDisabledBySettings() As Boolean
            Get
                Return _type = FDType.DisabledBySettingsPartially
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Given the current state GUI Disable flags, and the info in the FunctionDisabledInfo, pop a UI message
    ''' to let the user know why the functio is disabled.
    ''' </summary>
    ''' <param name="bsc">The underlying BaseController for the Function being shown</param>
    ''' <param name="fdi">The FunctionDisableInfo</param>
    Public Sub DisplayFunctionDisabledMessageIfDisabled(ByVal bsc As BaseController, ByVal fdi As FunctionDisabledInfo)
        ' Enabled and partially disabled functions show nothing. App and version disables show the
        ' device name with its application letter for the record's data type. Style and settings
        ' disables show the record's own message, but only when that message is non-empty. The
        ' style case also passes the program's device name, while the settings case passes an
        ' empty string.
        Dim dataType = fdi.GetDataType()
        Select Case fdi.GetDisableType()
            Case FDType.Enabled, FDType.DisabledBySettingsPartially
                Return
            Case FDType.DisabledByApp, FDType.DisabledByVersion
                ' The CType throws InvalidCastException when the controller's App does not
                ' implement IFunctionDisabledApp.
                bsc.View.ShowFunctionDisabledMessage(CType(bsc.App, IFunctionDisabledApp).DeviceNameWithApplication(dataType), True)
            Case FDType.DisabledByStyle
                If (Not String.IsNullOrEmpty(fdi.DisabledByMsg)) Then
                    bsc.View.ShowFunctionDisabledMessage(fdi.DisabledByMsg, bsc.App.ProgramData.DeviceName, True)
                End If
            Case FDType.DisabledBySettings
                If (Not String.IsNullOrEmpty(fdi.DisabledByMsg)) Then
                    bsc.View.ShowFunctionDisabledMessage(fdi.DisabledByMsg, String.Empty, True)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The view-name matching in MeterCurrentPhasorKeys and MeterCurrentGraphTitle compares against
    ''' these member names as strings, so renaming a member changes which view suffix it matches.
    ''' </summary>
    Private Enum CTCircuitViewNameSuffixes 'see BaseGraph.ViewName()
        PriC '.ToString is used
        SecC '.ToString is used
        Pr2C '.ToString is used
        Se2C '.ToString is used
    End Enum

    ''' <summary>
    ''' Explicit values from 0 to 5. FunctionDisabledInfo and
    ''' DisplayFunctionDisabledMessageIfDisabled both branch on these members.
    ''' </summary>
    Public Enum FDType
        Enabled = 0
        DisabledByApp = 1
        DisabledByVersion = 2
        DisabledByStyle = 3
        DisabledBySettings = 4
        DisabledBySettingsPartially = 5
    End Enum


    Public Function GetMeterCurrentDisableType(ByVal secondCT As Boolean) As FunctionDisabledInfo

        'To determine the current CT view in which we are viewing.
        Dim dataType As SettingsCollection.SettingCollectionTypeEnum = If(ServiceManager.IsValidComms(), SettingsCollection.SettingCollectionTypeEnum.RealTime, SettingsCollection.SettingCollectionTypeEnum.Settings)

        'To determine the application option for the particular CT view in which we are viewing.
        Dim appOption As String = Me.ApplicationOption(dataType)

        'To determine the style number for the particular CT view in which we are viewing.
        Dim styleNum As String = Me.StyleNumber(dataType)

        ' Later checks use the CC value from the same collection as the style number and the
        ' application letter.
        Dim currentCC As Integer = Me.ActiveCCData(dataType).CCValue

        ' With secondCT False, none of the branches below change this, so the first CT view is
        ' always reported as Enabled.
        Dim disableType As FDType = FDType.Enabled

        Dim labelType As String = String.Empty

        Select Case dataType
            Case SettingsCollection.SettingCollectionTypeEnum.Settings
                labelType = GetFunctionDisabledByStyleMsg_Settings()
            Case SettingsCollection.SettingCollectionTypeEnum.RealTime
                labelType = GetFunctionDisabledByStyleMsg_Metering()
            Case Else
                ' Only Settings and RealTime are expected. In a release build, where Debug.Assert
                ' does nothing, any other type leaves the message empty.
                Debug.Assert(False)
        End Select

        Dim PrimaryOrSecondaryCTLabel As String = String.Empty

        ' If it is below CC08, then the Primary CT is Primary (M) which is designated as the first tab label.
        If (currentCC < 8) Then

            ' Below CC 8, a second CT view exists only for application option "M", and only when
            ' the style has separate phase and ground CT sets. Any other application option gets
            ' DisabledByApp. The And operator evaluates both style-chart calls even when the first
            ' one returns False.
            If (appOption = "M") And secondCT Then
                ' Check that we did not erroneously try to dual define the ground amongst the currents for the same meter
                If BE1_11StyleChartRules.HasMultipleSetsOfCTs(currentCC, styleNum) And BE1_11StyleChartRules.HasMultipleSetsOfGroundCTs(currentCC, styleNum) Then
                    ' The measuring element has unique CT inputs for this Style from those assigned to the protective elements (Multiple style letters B-H)
                    ' therefore, funtionality on this view is available.
                Else
                    disableType = FDType.DisabledByStyle
                End If
            ElseIf Not appOption = "M" And secondCT Then
                disableType = FDType.DisabledByApp
            End If
        Else
            'otherwise, the Primary CT is the Secondary (SINGLE). 
            If secondCT Then
                ' Check that we did not erroneously try to dual define the ground amongst the currents for the same meter
                If BE1_11StyleChartRules.HasMultipleSetsOfCTs(currentCC, styleNum) And BE1_11StyleChartRules.HasMultipleSetsOfGroundCTs(currentCC, styleNum) Then
                    ' The measuring element has unique CT inputs for this Style from those assigned to the protective elements (Multiple style letters B-H)
                    ' therefore, funtionality on this view is available.
                Else
                    disableType = FDType.DisabledByStyle
                End If
            End If

        End If

        ' The settings-data field is always empty for the metering CT decision.
        Return New FunctionDisabledInfo(disableType, labelType, dataType, "")
    End Function

    Public Function GetFunctionDisabledType(ByVal id As FunctionListEnum, Optional ByVal elementName As String = "", Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As FunctionDisabledInfo
        ' Public entry point that converts the enum to Integer, so the private worker can first
        ' confirm that the value is defined.
        Return _GetFunctionDisabledType(CInt(id), elementName, dataType)
    End Function


    ''' <summary>
    ''' Works out why a function, or one named element of it, is unavailable, based on the
    ''' application letter, the style-number characters at indexes 13 and 15, and the CC value. Each
    ''' Case changes retVal only to disable, so the default Enabled stays when no rule applies.
    ''' Several Cases check the Settings CC regardless of dataType, while others use the CC for
    ''' dataType, so the two collections can produce different answers.
    ''' </summary>
    Private Function _GetFunctionDisabledType(ByVal id As Integer, Optional ByVal elementName As String = "", Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As FunctionDisabledInfo

        Dim ApplicationName As String = ApplicationOption(dataType)
        ' Enabled is the default, so every path that does not set retVal reports the function as
        ' available.
        Dim retVal As FDType = FDType.Enabled ' So easy to add forgotten return value this way...

        ' Move from the bottom of this function in the Case FunctionDisabledByMsg Statement in the Bottom of this large case statement
        ' to override with Metering Views available and additional configuration in the future.
        Dim labelType As String = String.Empty
        Select Case dataType
            Case SettingsCollection.SettingCollectionTypeEnum.Settings
                labelType = GetFunctionDisabledByStyleMsg_Settings()
            Case SettingsCollection.SettingCollectionTypeEnum.RealTime
                labelType = GetFunctionDisabledByStyleMsg_Metering()
            Case Else
                Debug.Assert(False)
        End Select
        ' Filled only by the RTD and power line carrier branches. It ends up as the
        ' DisabledBySettingsData value of the returned record.
        Dim disabledBySettingsDataValue As String = String.Empty

        ' An integer that is not a defined FunctionListEnum value skips the whole Select and
        ' returns Enabled with the default message.
        If System.Enum.IsDefined(GetType(FunctionListEnum), id) Then
            Select Case CType(id, FunctionListEnum)

                ' Visual Basic's Select has no fall-through, so an empty Case such as None or
                ' Display returns Enabled and does not reach Case Else.
                Case FunctionListEnum.None
                Case FunctionListEnum.Display

                Case FunctionListEnum.Alarms
                    ' May be disabled if in Feeder App and CC <= 12.

                    If ApplicationName = "G" Then
                        ' Alarms enabled for all cases in G app.
                    ElseIf (ApplicationName = "F" OrElse ApplicationName = "T") AndAlso ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings).CCValue >= 13 Then
                        ' Alarms enabled for cases in CC >= 13 and Feeder or Transformer apps
                        Dim app As String = Me.StyleNumber(dataType).Substring(15, 1)

                        If ApplicationName = "F" Then
                            If app = "A" Then
                                'Available for all style options other than A
                            Else
                                retVal = FDType.DisabledByStyle
                            End If
                        ElseIf ApplicationName = "T" Then
                            ' Alarms enabled for Style B option only
                            If Not app = "B" Then
                                retVal = FDType.DisabledByStyle
                            End If
                        End If
                    Else
                        ' Alarms Mot Enabled otherwise, CC < 13 Or, M or I app
                        retVal = FDType.DisabledByApp
                    End If

                Case FunctionListEnum.Targets
                    ' Application "F" from Settings CC 13 onward is enabled only with "A" at index
                    ' 15, and "M" is disabled by app. Every other combination, including "F" below
                    ' CC 13 and "G", "T" or "I", stays Enabled.
                    If ApplicationName = "F" AndAlso ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings).CCValue >= 13 Then
                        ' TARGET settings enabled for cases in CC >= 13
                        Dim style As String = Me.StyleNumber(dataType).Substring(15, 1)
                        If style = "A" Then
                            'Available for all style options other than A
                        Else
                            retVal = FDType.DisabledByStyle
                        End If
                    ElseIf ApplicationName = "M" Then
                        retVal = FDType.DisabledByApp
                    End If

                Case FunctionListEnum.Protection
                    ' The style character is read before any application check, so a style number
                    ' shorter than 16 characters throws even for application "M".
                    Dim style As String = Me.StyleNumber(dataType).Substring(15, 1)

                    If ApplicationName = "M" Then
                        retVal = FDType.DisabledByApp
                    ElseIf ApplicationName = "T" Then
                        If ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings).CCValue >= 13 Then
                            If style = "B" Then
                                'Available for all style options other than A
                            Else
                                retVal = FDType.DisabledByStyle
                            End If
                        Else
                            retVal = FDType.DisabledByApp
                        End If
                    ElseIf ActiveCCData(dataType).CCValue >= 8 AndAlso
                                    ApplicationName = "G" AndAlso
                                    (style = "S" Or style = "T") Then
                        retVal = FDType.DisabledByStyle
                    End If

                Case FunctionListEnum.Motor
                    Dim style As String = Me.StyleNumber(dataType).Substring(15, 1)
                    ' Only application "G" can have the motor function, and only with "S" or "T"
                    ' at index 15. For example, "G" with "P" gives DisabledByStyle.
                    If ApplicationName <> "G" Then
                        retVal = FDType.DisabledByApp
                    ElseIf style = "S" Or style = "T" Then
                        'enabled
                    Else
                        retVal = FDType.DisabledByStyle
                    End If

                ' Logic outputs, load profile and fault recording have no rules here, so they are
                ' always Enabled.
                Case FunctionListEnum.Multiple_IO_Logic_Outputs
                Case FunctionListEnum.Load_Profile
                Case FunctionListEnum.Fault_Recording

                Case FunctionListEnum.BFI
                    'Note that this is using a style flag handled in a custom way.

                    If ApplicationName = "F" Then
                        Dim style As String = Me.StyleNumber(dataType).Substring(15, 1)
                        If style = "D" OrElse style = "A" Then
                            'enabled
                        Else
                            retVal = FDType.DisabledByStyle
                        End If
                    ElseIf ApplicationName = "T" Then
                        retVal = FDType.DisabledByApp
                    ElseIf ApplicationName = "M" Then
                        If elementName = "32-2" Then 'This view is BFI2
                            retVal = FDType.DisabledByApp
                        End If
                    End If

                Case FunctionListEnum.Sync_Check_25
                    ' Application "M" from Settings CC 11 onward keeps sync check only with "E" or
                    ' "U" at index 15. Any other letter except "G", including "M" below CC 11,
                    ' gets DisabledByApp.
                    If ApplicationName = "M" AndAlso ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings).CCValue >= 11 Then
                        Dim appStyle As String = Me.StyleNumber(dataType).Substring(15, 1)
                        If (appStyle = "E" Or appStyle = "U") Then
                        Else
                            retVal = FDType.DisabledByStyle
                        End If
                    ElseIf Not ApplicationName = "G" Then
                        retVal = FDType.DisabledByApp
                    End If


                Case FunctionListEnum.Transformer
                Case FunctionListEnum.RTDs, FunctionListEnum.RTDTypes, FunctionListEnum.NAI_Inputs
                    ' Below CC 8, applications other than "M" lose these functions entirely, with
                    ' settings data "0". Otherwise the two module-enable settings are combined
                    ' into a bitmask: bit 1 set means module 1 is off and bit 2 set means module 2
                    ' is off. For example, module 1 "0" with module 2 "1" gives 1, which is a
                    ' partial disable with data "1". A value of 3 disables the function and
                    ' replaces the message with the no-modules text.
                    If ActiveCCData(dataType).CCValue < 8 And ApplicationName <> "M" Then
                        retVal = FDType.DisabledByApp
                        disabledBySettingsDataValue = "0"
                    End If
                    If retVal = FDType.DisabledByApp Then
                        'leave it alone
                    Else
                        Dim d As Integer = 0
                        ' The module settings are read through GetSettingValueByKey, whatever
                        ' dataType was passed in.
                        If Me.GetSettingValueByKey(AppCommonKeys.RTDModule1Enabled) = "0" Then d = 1
                        If Me.GetSettingValueByKey(AppCommonKeys.RTDModule2Enabled) = "0" Then d = d Or 2
                        'or 1 for RTD1 0x00 to disable or RTD2 0x01 to disable, OR 3 to disable both RTD1 and RTD2 Module1
                        If d = 3 Then
                            retVal = FDType.DisabledBySettings
                            labelType = ml_string(4245, "This function is currently disabled since no Remote RTD Modules are enabled.")
                        ElseIf d > 0 Then
                            retVal = FDType.DisabledBySettingsPartially
                        End If
                        disabledBySettingsDataValue = d.ToString
                    End If

                Case FunctionListEnum.Temperature
                    ' Only application "M" keeps the temperature function; every other letter gets
                    ' DisabledByApp.
                    If ApplicationName = "M" Then
                    Else
                        retVal = FDType.DisabledByApp
                    End If

                Case FunctionListEnum.Monitor_Supervision
                    ' Only applications "I" and "G" keep monitoring and supervision.
                    If ApplicationName = "I" OrElse ApplicationName = "G" Then
                    Else
                        retVal = FDType.DisabledByApp
                    End If

                    'Note there is a special Style flag handler for CT Inputs for Measurement and protection for case 27.  This handler probably should deal with case 27 as well.
                Case FunctionListEnum.CT_Inputs
                    ' Applications "G" and "M" never have these CT inputs. Application "T" needs
                    ' Settings CC 13 or higher and "B" at index 15. "F" and "I" stay enabled.
                    If ApplicationName = "G" OrElse ApplicationName = "M" Then
                        retVal = FDType.DisabledByApp
                    ElseIf ApplicationName = "T" Then
                        If ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings).CCValue >= 13 Then
                            Dim style As String = Me.StyleNumber(dataType).Substring(15, 1)
                            If style = "B" Then
                                'Available for all style options other than A
                            Else
                                retVal = FDType.DisabledByStyle
                            End If
                        Else
                            retVal = FDType.DisabledByApp
                        End If
                    End If

                Case FunctionListEnum.Annunciator_Targets
                    ' Annunciator targets exist only for application "G".
                    If ApplicationName = "G" Then
                    Else
                        retVal = FDType.DisabledByApp
                    End If

                Case FunctionListEnum.Pulse_Output
                    ' Application "G" returns Enabled immediately, whatever the element. For
                    ' "87N-1" below the dataType CC 8, only "T" with "P" is enabled; from CC 8,
                    ' "T" accepts "P" or "B". For "87N-2", "T" with "P" or "B" is enabled. Other
                    ' applications on these two elements get DisabledByApp, and any other element
                    ' name stays Enabled.
                    Dim style As String = Me.StyleNumber(dataType).Substring(15, 1)
                    If ApplicationName = "G" Then
                    ElseIf elementName = "87N-1" Then
                        If ActiveCCData(dataType).CCValue < 8 Then
                            If ApplicationName = "T" Then
                                If style <> "P" Then
                                    retVal = FDType.DisabledByStyle
                                End If
                            Else
                                retVal = FDType.DisabledByApp
                            End If
                        Else
                            'This exists in CC08
                            If ApplicationName = "T" Then
                                If style = "P" OrElse style = "B" Then
                                    'Available for all style options other than A
                                Else
                                    retVal = FDType.DisabledByStyle
                                End If
                            ElseIf ApplicationName = "G" Then
                                If style = "P" Or style = "T" Then
                                    'Available for all style options other than A
                                Else
                                    retVal = FDType.DisabledByStyle
                                End If
                            Else
                                retVal = FDType.DisabledByApp
                            End If
                        End If
                    ElseIf elementName = "87N-2" Then
                        If ApplicationName = "T" Then
                            If style = "P" OrElse style = "B" Then
                                'Available for all style options other than A
                            Else
                                retVal = FDType.DisabledByStyle
                            End If
                        Else
                            retVal = FDType.DisabledByApp
                        End If
                    End If

                Case FunctionListEnum.Power_Line_Carrier_Input, FunctionListEnum.Power_Line_Carrier_Output
                    ' Below CC 8 these functions are disabled by app, with settings data "0". From
                    ' CC 8, application "M" is still disabled by app. The other applications need
                    ' "J" at style index 13, otherwise they get DisabledByStyle.
                    If ActiveCCData(dataType).CCValue < 8 Then
                        retVal = FDType.DisabledByApp
                        disabledBySettingsDataValue = "0"
                    Else
                        Dim strCode As String = Me.StyleNumber(dataType).Substring(13, 1)
                        If ApplicationName = "M" Then
                            retVal = FDType.DisabledByApp
                        ElseIf strCode = "J" Then
                            'Do nothing, this is just because we what this code to not be enabled until 06 in EF, 08 in G, 12 in M and F
                        Else
                            retVal = FDType.DisabledByStyle
                        End If
                    End If
                Case Else

                    'The rest of the style views follow a pattern.  Just test to see if using the FunctionDisabledByStyleN flag.
                    If Me.IsFunctionDisabledbyStyle(CType(id, FunctionListEnum), elementName, dataType) Then
                        retVal = FDType.DisabledByApp
                    End If


            End Select
        End If

        ' The message picked at the top is kept unless the RTD branch replaced it.
        Return New FunctionDisabledInfo(retVal, labelType, dataType, CStr(disabledBySettingsDataValue))
    End Function

    Public Shared Function GetFunctionDisabledByStyleMsg_Settings() As String
        ' Localized through ml_string, with the English text used as the fallback. Setting views
        ' receive this message.
        Return ml_string(4185, "This function is currently disabled by the current style number.")
    End Function

    Public Shared Function GetFunctionDisabledByStyleMsg_Metering() As String
        ' The metering-view counterpart, selected when the decision is based on RealTime data.
        Return ml_string(4372, "This metering view is not available due to the style number in the device.")
    End Function

    ''' <summary>
    ''' No Case assigns retVal, so this property currently returns False for every function,
    ''' application letter and data type. The per-function rules live in _GetFunctionDisabledType,
    ''' whose Case Else is the only caller shown here.
    ''' </summary>
    Public ReadOnly Property IsFunctionDisabledbyStyle(ByVal [function] As FunctionListEnum, Optional ByVal elementName As String = "", Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IFunctionDisabledApp.IsFunctionDisabledbyStyle
        Get
            'for All Views that have controllers with labels that are disabled by style number.
            Dim retVal As Boolean = False

            Dim appOption As String = Me.ApplicationOption(dataType)

            'Determine whether the function is available or not based on app option in the style number
            'This is tracked by the style letters. that have already popup messages from old code before we added this new way
            'of handling this. In the older code we may popup a message that says that this particular function is disabled
            ' based on the <x>th character in the style numbers of all "M" applications. On newer code, we do not pop this message up that says that
            ' the function is disabled based on style number. This was done so that our metering views do not have extra
            ' message popup before showing of views.

            'These functions are handled already above in _GetFunctionDisabledType, no need to check twice.  It's better to get just one message than none.

            Select Case [function]

                Case FunctionListEnum.None
                Case FunctionListEnum.Display

                    'Note that sections of the Meter have additional disable flags in the UI
                Case FunctionListEnum.Alarms
                Case FunctionListEnum.Targets
                Case FunctionListEnum.Protection
                Case FunctionListEnum.Motor
                Case FunctionListEnum.Multiple_IO_Logic_Outputs
                Case FunctionListEnum.Load_Profile
                Case FunctionListEnum.Fault_Recording

                    'Note that this static element is disabled for GenII style letters H or I if style letter H if selected,
                    'then Fast Meter and Fast Demand is disabled. The same thing is applied to I style only.
                Case FunctionListEnum.BFI
                Case FunctionListEnum.Sync_Check_25
                Case FunctionListEnum.Transformer

                    ' Moved to _GetFunctionDisabledType() because we want a more specific label rather than relying on the one at the bottom of this function.
                Case FunctionListEnum.RTDs, FunctionListEnum.NAI_Inputs

                Case FunctionListEnum.Temperature
                Case FunctionListEnum.Monitor_Supervision
                Case FunctionListEnum.CT_Inputs
                Case FunctionListEnum.Annunciator_Targets

                    'This controller does not have anything to disable by style however, it does have different views based on legacy, however
                    'these Different Power Line Carrier views do not have additional popup messages defined per style number.
                Case FunctionListEnum.Power_Line_Carrier_Input
                Case FunctionListEnum.Power_Line_Carrier_Output

                    'This is not disabled by style by default it is just left where the legacy view descried the trip icon as "Enabled".
                    'This is controlled by (bit 2 Or 3 Or 4 Or 5).
                    'The bits have following meanings
                    'Bit 0	ENBL.PR
                    'Bit 1	ENBL.S1
                    'Bit 2	ENBL.S2
                    'Bit 3	ENBL.US
                    'Bit 4	ENBL.LFOF
                    'Bit 5	ENBL.LFOC
                    'Bit 6	ENBL.R
                Case FunctionListEnum.Pulse_Output

                Case Else
                    'Normal way of handling this problem with no extra popup views.

            End Select

            Return retVal
        End Get
    End Property

    ReadOnly Property DeviceNameWithApplication(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As String Implements IFunctionDisabledApp.DeviceNameWithApplication
        Get
            ' Appends the application letter for the chosen collection to the device name. For
            ' example, a device named "ABC" with application "G" gives "ABCG".
            Dim app As String = ApplicationOption(dataType)
            Return $"{ProgramData.DeviceName}{app}"
        End Get
    End Property

#End Region 'IFunctionDisabled

#Region "IMeterPhasor"
    ''' <summary>
    ''' The list, scale, label and key properties below are parallel arrays indexed by phasor group:
    ''' 0 is phase-to-neutral, 1 is phase-to-phase, 2 is sequence and 3 is auxiliary voltage. Adding
    ''' a group means extending all four at the same index.
    ''' </summary>
    Public ReadOnly Property MeterPriVoltagePhasorList As String() Implements IMeterPhasorApp.MeterPriVoltagePhasorList
        Get
            Return {ml_string(4373, "Phase to Neutral Voltages"), ml_string(4374, "Phase to Phase Voltages"), ml_string(4375, "Sequence Voltages"), ml_string(4376, "Auxiliary Voltages")}
        End Get
    End Property

    ReadOnly Property MeterPriVoltagePhasorScale As IMeterPhasorApp.GraphScale() Implements IMeterPhasorApp.MeterPriVoltagePhasorScale
        Get
            ' Bounds 0 To 3 give four elements, one for each group in MeterPriVoltagePhasorList.
            Dim GraphScale(0 To 3) As IMeterPhasorApp.GraphScale

            GraphScale(0) = IMeterPhasorApp.GraphScale.Voltage
            GraphScale(1) = IMeterPhasorApp.GraphScale.LargeVoltage
            GraphScale(2) = IMeterPhasorApp.GraphScale.Voltage
            GraphScale(3) = IMeterPhasorApp.GraphScale.SmallVoltage

            Return GraphScale
        End Get
    End Property

    ReadOnly Property MeterPriVoltagePhasorLabels As String()() Implements IMeterPhasorApp.MeterPriVoltagePhasorLabels
        Get
            ' A jagged array: each group holds the phasor names drawn in that group, and the
            ' auxiliary group holds only Vx.
            Dim PhaseLabels(0 To 3)() As String
            PhaseLabels(0) = {"VA", "VB", "VC"}
            PhaseLabels(1) = {"VAB", "VBC", "VCA"}
            PhaseLabels(2) = {"V1", "V2", "3V0"}
            PhaseLabels(3) = {"Vx"}
            Return PhaseLabels
        End Get
    End Property

    ReadOnly Property MeterPriVoltagePhasorKeys As String()() Implements IMeterPhasorApp.MeterPriVoltagePhasorKeys
        Get
            ' Each group lists its keys as magnitude-then-angle pairs in label order, so a group
            ' with n labels has 2n keys. For example, Vx in group 3 maps to
            ' ThreePhaseBusMeter2.VA_Pri and its angle. The primary view uses the _Pri magnitude
            ' keys.
            Dim Keys(0 To 3)() As String
            Keys(0) = {"ThreePhaseBusMeter1.VA_Pri", "ThreePhaseBusMeter1.VA_Angle", "ThreePhaseBusMeter1.VB_Pri",
                "ThreePhaseBusMeter1.VB_Angle", "ThreePhaseBusMeter1.VC_Pri", "ThreePhaseBusMeter1.VC_Angle"}
            Keys(1) = {"ThreePhaseBusMeter1.VAB_Pri", "ThreePhaseBusMeter1.VAB_Angle", "ThreePhaseBusMeter1.VBC_Pri",
                "ThreePhaseBusMeter1.VBC_Angle", "ThreePhaseBusMeter1.VCA_Pri", "ThreePhaseBusMeter1.VCA_Angle"}
            Keys(2) = {"ThreePhaseBusMeter1.V1_Pri", "ThreePhaseBusMeter1.V1_Angle", "ThreePhaseBusMeter1.V2_Pri",
                "ThreePhaseBusMeter1.V2_Angle", "ThreePhaseBusMeter1.3V0_Pri", "ThreePhaseBusMeter1.3V0_Angle"}
            Keys(3) = {"ThreePhaseBusMeter2.VA_Pri", "ThreePhaseBusMeter2.VA_Angle"}
            Return Keys
        End Get
    End Property

    Public ReadOnly Property MeterSecVoltagePhasorList As String() Implements IMeterPhasorApp.MeterSecVoltagePhasorList
        Get
            Return {ml_string(4373, "Phase to Neutral Voltages"), ml_string(4374, "Phase to Phase Voltages"), ml_string(4375, "Sequence Voltages"), ml_string(4376, "Auxiliary Voltages")}
        End Get
    End Property

    ''' <summary>
    ''' Same scale layout as the primary voltage view, so both views draw each group at the same
    ''' scale.
    ''' </summary>
    ReadOnly Property MeterSecVoltagePhasorScale As IMeterPhasorApp.GraphScale() Implements IMeterPhasorApp.MeterSecVoltagePhasorScale
        Get
            Dim GraphScale(0 To 3) As IMeterPhasorApp.GraphScale

            GraphScale(0) = IMeterPhasorApp.GraphScale.Voltage
            GraphScale(1) = IMeterPhasorApp.GraphScale.LargeVoltage
            GraphScale(2) = IMeterPhasorApp.GraphScale.Voltage
            GraphScale(3) = IMeterPhasorApp.GraphScale.SmallVoltage

            Return GraphScale
        End Get
    End Property

    ReadOnly Property MeterSecVoltagePhasorLabels As String()() Implements IMeterPhasorApp.MeterSecVoltagePhasorLabels
        Get
            Dim PhaseLabels(0 To 3)() As String
            PhaseLabels(0) = {"VA", "VB", "VC"}
            PhaseLabels(1) = {"VAB", "VBC", "VCA"}
            PhaseLabels(2) = {"V1", "V2", "3V0"}
            PhaseLabels(3) = {"Vx"}
            Return PhaseLabels
        End Get
    End Property

    ReadOnly Property MeterSecVoltagePhasorKeys As String()() Implements IMeterPhasorApp.MeterSecVoltagePhasorKeys
        Get
            ' Same pairing as the primary keys, but the secondary view reads the _Mag magnitudes.
            ' The angle keys are shared with the primary view.
            Dim Keys(0 To 3)() As String
            Keys(0) = {"ThreePhaseBusMeter1.VA_Mag", "ThreePhaseBusMeter1.VA_Angle", "ThreePhaseBusMeter1.VB_Mag",
                "ThreePhaseBusMeter1.VB_Angle", "ThreePhaseBusMeter1.VC_Mag", "ThreePhaseBusMeter1.VC_Angle"}
            Keys(1) = {"ThreePhaseBusMeter1.VAB_Mag", "ThreePhaseBusMeter1.VAB_Angle", "ThreePhaseBusMeter1.VBC_Mag",
                "ThreePhaseBusMeter1.VBC_Angle", "ThreePhaseBusMeter1.VCA_Mag", "ThreePhaseBusMeter1.VCA_Angle"}
            Keys(2) = {"ThreePhaseBusMeter1.V1_Mag", "ThreePhaseBusMeter1.V1_Angle", "ThreePhaseBusMeter1.V2_Mag",
                "ThreePhaseBusMeter1.V2_Angle", "ThreePhaseBusMeter1.3V0_Mag", "ThreePhaseBusMeter1.3V0_Angle"}
            Keys(3) = {"ThreePhaseBusMeter2.VA_Mag", "ThreePhaseBusMeter2.VA_Angle"}
            Return Keys
        End Get
    End Property

    Public ReadOnly Property MeterPowerPhasorList As String() Implements IMeterPhasorApp.MeterPowerPhasorList
        Get
            Return {ml_string(349, "Power")}
        End Get
    End Property

    ReadOnly Property MeterPowerPhasorScale As IMeterPhasorApp.GraphScale() Implements IMeterPhasorApp.MeterPowerPhasorScale
        Get
            ' One power group, so the scale, label and key arrays each have a single element.
            Dim GraphScale(0) As IMeterPhasorApp.GraphScale

            GraphScale(0) = IMeterPhasorApp.GraphScale.Power

            Return GraphScale
        End Get
    End Property

    ReadOnly Property MeterPowerPhasorLabels As String()() Implements IMeterPhasorApp.MeterPowerPhasorLabels
        Get
            Dim PhaseLabels(0)() As String
            PhaseLabels(0) = {"A", "B", "C", "TOTAL"}
            Return PhaseLabels
        End Get
    End Property

    ReadOnly Property MeterPowerPhasorKeys As String()() Implements IMeterPhasorApp.MeterPowerPhasorKeys
        Get
            ' Watt and VAR keys alternate for phases A, B and C and then the totals, giving eight
            ' keys for the four labels A, B, C and TOTAL.
            Dim Keys(0)() As String
            Keys(0) = {"ThreePhaseBusMeter1.WATTA_AVG", "ThreePhaseBusMeter1.VARA_AVG", "ThreePhaseBusMeter1.WATTB_AVG",
                "ThreePhaseBusMeter1.VARB_AVG", "ThreePhaseBusMeter1.WATTC_AVG", "ThreePhaseBusMeter1.VARC_AVG",
                "ThreePhaseBusMeter1.TOTAL_WATTS_METER", "ThreePhaseBusMeter1.TOTAL_VARS_METER"}
            Return Keys
        End Get
    End Property

    ReadOnly Property MeterCTRatioCkt1Key As String Implements IMeterPhasorApp.MeterCTRatioCkt1Key
        Get
            ' Circuit 1 and circuit 2 both resolve to ThreePhaseBus1.CtPrimary, so both circuits
            ' are scaled by the same CT primary.
            Return "ThreePhaseBus1.CtPrimary"
        End Get
    End Property

    ReadOnly Property MeterCTRatioCkt2Key As String Implements IMeterPhasorApp.MeterCTRatioCkt2Key
        Get
            Return "ThreePhaseBus1.CtPrimary"
        End Get
    End Property

    ReadOnly Property MeterVTRatioKey As String Implements IMeterPhasorApp.MeterVTRatioKey
        Get
            Return "ThreePhaseBus1.PtPrimary"
        End Get
    End Property

    ReadOnly Property MeterINomCkt1Key As String Implements IMeterPhasorApp.MeterINomCkt1Key
        Get
            ' As with the CT ratio keys, both circuits share the same rated-current setting.
            Return "ThreePhaseBus1.Irated"
        End Get
    End Property

    ReadOnly Property MeterINomCkt2Key As String Implements IMeterPhasorApp.MeterINomCkt2Key
        Get
            Return "ThreePhaseBus1.Irated"
        End Get
    End Property

    ReadOnly Property MeterVNomKey As String Implements IMeterPhasorApp.MeterVNomKey
        Get
            Return "ThreePhaseBus1.Vrated"
        End Get
    End Property

    ReadOnly Property MeterVauxNomKey As String Implements IMeterPhasorApp.MeterVauxNomKey
        Get
            ' The auxiliary voltage nominal and ratio come from ThreePhaseBus2, matching the
            ' ThreePhaseBusMeter2 keys used for Vx.
            Return "ThreePhaseBus2.Vrated"
        End Get
    End Property

    ReadOnly Property MeterVTAuxRatioKey As String Implements IMeterPhasorApp.MeterVTAuxRatioKey
        Get
            Return "ThreePhaseBus2.PtPrimary"
        End Get
    End Property

    ReadOnly Property MeterCurrentPhasorList(viewNameSuffix As String) As String() Implements IMeterPhasorApp.MeterCurrentPhasorList
        Get
            ' The suffix is ignored, so every current view offers the same two groups, phase and
            ' sequence.
            Return {ml_string(150, "Phase Current"), ml_string(6544, "Sequence Current")}
        End Get
    End Property

    ReadOnly Property MeterCurrentPhasorScale(viewNameSuffix As String) As IMeterPhasorApp.GraphScale() Implements IMeterPhasorApp.MeterCurrentPhasorScale
        Get
            ' Returns a new two-element array whose elements keep the enum's default zero value.
            Return New IMeterPhasorApp.GraphScale(0 To 1) {}
        End Get
    End Property

    ReadOnly Property MeterCurrentPhasorLabels(viewNameSuffix As String) As String()() Implements IMeterPhasorApp.MeterCurrentPhasorLabels
        Get
            Dim PhaseLabels(0 To 1)() As String
            PhaseLabels(0) = {"IA", "IB", "IC"}
            PhaseLabels(1) = {"I1", "I2", "3I0"}
            Return PhaseLabels
        End Get
    End Property

    ReadOnly Property MeterCurrentPhasorKeys(viewNameSuffix As String) As String()() Implements IMeterPhasorApp.MeterCurrentPhasorKeys
        Get
            Dim Keys As String()()
            ' Bounds 0 To -1 create an empty array, so an unrecognized view suffix returns no keys
            ' and nothing is drawn.
            ReDim Keys(0 To -1)

            Select Case viewNameSuffix
                ' PriC and SecC read bus meter 1 with _Pri or _Mag magnitudes. Pr2C and Se2C read
                ' the PhaseCurrentMeter*2 groups, which keep magnitudes and angles under separate
                ' prefixes. The same magnitude-then-angle pairing applies throughout.
                Case CTCircuitViewNameSuffixes.PriC.ToString
                    ReDim Keys(0 To 1)
                    Keys(0) = {"ThreePhaseBusMeter1.IA_Pri", "ThreePhaseBusMeter1.IA_Angle", "ThreePhaseBusMeter1.IB_Pri",
                        "ThreePhaseBusMeter1.IB_Angle", "ThreePhaseBusMeter1.IC_Pri", "ThreePhaseBusMeter1.IC_Angle"}
                    Keys(1) = {"ThreePhaseBusMeter1.I1_Pri", "ThreePhaseBusMeter1.I1_Angle", "ThreePhaseBusMeter1.I2_Pri",
                        "ThreePhaseBusMeter1.I2_Angle", "ThreePhaseBusMeter1.3I0_Pri", "ThreePhaseBusMeter1.3I0_Angle"}

                Case CTCircuitViewNameSuffixes.SecC.ToString
                    ReDim Keys(0 To 1)
                    Keys(0) = {"ThreePhaseBusMeter1.IA_Mag", "ThreePhaseBusMeter1.IA_Angle", "ThreePhaseBusMeter1.IB_Mag",
                        "ThreePhaseBusMeter1.IB_Angle", "ThreePhaseBusMeter1.IC_Mag", "ThreePhaseBusMeter1.IC_Angle"}
                    Keys(1) = {"ThreePhaseBusMeter1.I1_Mag", "ThreePhaseBusMeter1.I1_Angle", "ThreePhaseBusMeter1.I2_Mag",
                        "ThreePhaseBusMeter1.I2_Angle", "ThreePhaseBusMeter1.3I0_Mag", "ThreePhaseBusMeter1.3I0_Angle"}

                Case CTCircuitViewNameSuffixes.Pr2C.ToString
                    ReDim Keys(0 To 1)
                    Keys(0) = {"PhaseCurrentMeterPri2.IA", "PhaseCurrentMeterAng2.IA", "PhaseCurrentMeterPri2.IB",
                        "PhaseCurrentMeterAng2.IB", "PhaseCurrentMeterPri2.IC", "PhaseCurrentMeterAng2.IC"}
                    Keys(1) = {"PhaseCurrentMeterPri2.I1", "PhaseCurrentMeterAng2.I1", "PhaseCurrentMeterPri2.I2",
                        "PhaseCurrentMeterAng2.I2", "PhaseCurrentMeterPri2.3I0", "PhaseCurrentMeterAng2.3I0"}

                Case CTCircuitViewNameSuffixes.Se2C.ToString
                    ReDim Keys(0 To 1)
                    Keys(0) = {"PhaseCurrentMeterMag2.IA", "PhaseCurrentMeterAng2.IA", "PhaseCurrentMeterMag2.IB",
                        "PhaseCurrentMeterAng2.IB", "PhaseCurrentMeterMag2.IC", "PhaseCurrentMeterAng2.IC"}
                    Keys(1) = {"PhaseCurrentMeterMag2.I1", "PhaseCurrentMeterAng2.I1", "PhaseCurrentMeterMag2.I2",
                        "PhaseCurrentMeterAng2.I2", "PhaseCurrentMeterMag2.3I0", "PhaseCurrentMeterAng2.3I0"}

            End Select

            Return Keys
        End Get
    End Property

    ReadOnly Property MeterCurrentGraphTitle(viewNameSuffix As String) As String Implements IMeterPhasorApp.MeterCurrentGraphTitle
        Get
            Dim ret As String

            Select Case viewNameSuffix
                Case CTCircuitViewNameSuffixes.PriC.ToString
                    ' The CT1 suffix is added only for application "M". The data source is
                    ' RealTime while connected and Settings otherwise, the same choice
                    ' GetMeterCurrentDisableType makes.
                    If ApplicationOption(If(ServiceManager.IsValidComms(), SettingsCollection.SettingCollectionTypeEnum.RealTime, SettingsCollection.SettingCollectionTypeEnum.Settings)) = "M" Then
                        ret = ml_string(4377, "Primary Current (CT1)")
                    Else
                        ret = ml_string(4378, "Primary Current")
                    End If
                    Return ret
                Case CTCircuitViewNameSuffixes.Pr2C.ToString
                    Return ml_string(4379, "Primary Current (CT2)")
                Case CTCircuitViewNameSuffixes.SecC.ToString
                    If ApplicationOption(If(ServiceManager.IsValidComms(), SettingsCollection.SettingCollectionTypeEnum.RealTime, SettingsCollection.SettingCollectionTypeEnum.Settings)) = "M" Then
                        ret = ml_string(4380, "Secondary Current (CT1)")
                    Else
                        ret = ml_string(4381, "Secondary Current")
                    End If
                    Return ret
                Case CTCircuitViewNameSuffixes.Se2C.ToString
                    Return ml_string(4382, "Secondary Current (CT2)")
                ' Unknown suffixes give an empty title, not an exception.
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property
#End Region

#Region "IConversionHelpers - Common RelayApp implementation of Enumerations and conversion methods related to measuring/protection elements."

    Public Function GetBusCTSelection() As IConversionHelpers.BusCTCircuit Implements IConversionHelpers.GetBusCTSelection
        ' The stored source code is converted with Convert.ToInt32 and cast to BusCTCircuit, so
        ' the setting's codes must match that enum's values.
        Return CType(Convert.ToInt32(GetSettingValue("Bus1.PhaseCurrSource")), IConversionHelpers.BusCTCircuit)
    End Function

    Public Function GetCTRatio(ct As IConversionHelpers.CTCircuit) As Double Implements IConversionHelpers.GetCTRatio
        ' Unsupported circuits fall back to a ratio of 1 and log at verbose level, so a caller
        ' multiplying by the result sees unscaled values. The screens name each circuit in their own words.
        Dim retVal As Double = 1
        ' Primary-side aliases such as CT1, Phase1, Line, Bus1 and ProtectionGroupCT read
        ' ThreePhaseBus1.CtPrimary. For example, CT2 falls to the next branch and reads
        ' PhaseCurrConfig2.Ratio. The four lists share no member, so the order of the checks does
        ' not change the result.
        If ct = IConversionHelpers.CTCircuit.Primary OrElse ct = IConversionHelpers.CTCircuit.PhaseCircuit1 OrElse {IConversionHelpers.CTCircuit.IA, IConversionHelpers.CTCircuit.CT1, IConversionHelpers.CTCircuit.CTC1, IConversionHelpers.CTCircuit.Phase1, IConversionHelpers.CTCircuit.Current1, IConversionHelpers.CTCircuit.Line, IConversionHelpers.CTCircuit.Bus1, IConversionHelpers.CTCircuit.ProtectionGroupCT}.Contains(ct) Then
            retVal = Convert.ToDouble(GetSettingValue("ThreePhaseBus1.CtPrimary"))
        ElseIf ct = IConversionHelpers.CTCircuit.Secondary OrElse ct = IConversionHelpers.CTCircuit.PhaseCircuit2 OrElse {IConversionHelpers.CTCircuit.IB, IConversionHelpers.CTCircuit.CT2, IConversionHelpers.CTCircuit.CTC2, IConversionHelpers.CTCircuit.Phase2, IConversionHelpers.CTCircuit.Current2, IConversionHelpers.CTCircuit.Bus, IConversionHelpers.CTCircuit.Bus2}.Contains(ct) Then
            retVal = Convert.ToDouble(GetSettingValue("PhaseCurrConfig2.Ratio"))
        ElseIf ct = IConversionHelpers.CTCircuit.Ground OrElse {IConversionHelpers.CTCircuit.Ground1, IConversionHelpers.CTCircuit.IGT1, IConversionHelpers.CTCircuit.OptionalCurrent1}.Contains(ct) Then
            retVal = Convert.ToDouble(GetSettingValue("System_Configure.GroundCT"))
        ElseIf ct = IConversionHelpers.CTCircuit.Auxiliary OrElse {IConversionHelpers.CTCircuit.Ground2, IConversionHelpers.CTCircuit.IGT2, IConversionHelpers.CTCircuit.OptionalCurrent2}.Contains(ct) Then
            retVal = Convert.ToDouble(GetSettingValue("AuxCurrConfig2.Ratio"))
        Else
            log.VerboseFormat("GetCTRatio - The ct parameter '{0}' is not supported.", ct.ToString)
        End If
        Return retVal
    End Function

    Public Function GetNominalFrequency() As Double Implements IConversionHelpers.GetNominalFrequency
        Return Convert.ToDouble(GetSettingValue("System_Configure.NOM_FREQ"))
    End Function

    Public Function GetVTRatio(vt As IConversionHelpers.VTCircuit) As Double Implements IConversionHelpers.GetVTRatio
        ' The phase VT (VT1A, VTC1, VT1Phase, Line, ...) or the aux VT (Vx modes' VT3Phase, the bus VT); any other returns 1.
        Dim retVal As Double = 1
        ' Unlike GetCTRatio, an unmatched circuit returns 1 without being logged. For example,
        ' VTCircuit.Bus reads ThreePhaseBus2.PtPrimary.
        If vt = IConversionHelpers.VTCircuit.Primary OrElse {IConversionHelpers.VTCircuit.PhaseCircuit1, IConversionHelpers.VTCircuit.VT1A, IConversionHelpers.VTCircuit.VTC1, IConversionHelpers.VTCircuit.VT1Phase, IConversionHelpers.VTCircuit.Phase, IConversionHelpers.VTCircuit.Line, IConversionHelpers.VTCircuit.Voltage1}.Contains(vt) Then
            retVal = Convert.ToDouble(GetSettingValue("ThreePhaseBus1.PtPrimary"))
        ElseIf vt = IConversionHelpers.VTCircuit.Auxiliary OrElse {IConversionHelpers.VTCircuit.AuxCircuit1, IConversionHelpers.VTCircuit.VT3Phase, IConversionHelpers.VTCircuit.Bus}.Contains(vt) Then
            retVal = Convert.ToDouble(GetSettingValue("ThreePhaseBus2.PtPrimary"))
        End If
        Return retVal
    End Function
#End Region

#Region " Property Overrides "
    Public Overrides ReadOnly Property NUM_SETTING_GROUPS As Integer
        Get
            ' Four setting groups, numbered 0 to 3, matching the Group0 to Group3 settings written
            ' in ModifyDefaultsToMatchDeviceStyle.
            Return 4
        End Get
    End Property

    Public Overrides ReadOnly Property MaxTxPacketSize As Integer
        Get
            Return Domain.MAX_TX_PACKET_SIZE
        End Get
    End Property

    Public Overrides ReadOnly Property MaxBpiBulkTransferSize As Integer
        Get
            Return BPI_BULK_TRANSFER_MAX_BUFFER_SIZE
        End Get
    End Property

    Public Overrides Function GetRTThreadTimeoutMsec(connMethod As IConnection.ConnectionMethod) As Integer
        ' The connection method is ignored, so every connection type gets the same timeout.
        Return Domain.DEFAULT_METERING_RT_THREAD_TIMOUT
    End Function

    Protected Overrides Function CreateConnection(ByVal connMethod As IConnection.ConnectionMethod, ByVal deviceParams As Communications.DeviceDirectory) As Boolean
        ' Passes the same real-time timeout used by GetRTThreadTimeoutMsec, so the thread timeout
        ' and the connection agree.
        Return ServiceManager.CreateConnection(connMethod, deviceParams, False, Nothing, False, Domain.DEFAULT_METERING_RT_THREAD_TIMOUT)
    End Function

    Public Overrides ReadOnly Property CustomAppRules() As DeviceLibrary.ICustomAppRules
        Get
            Return _rules
        End Get
    End Property

    Public Overrides ReadOnly Property Security() As DeviceLibrary.ISecurity
        Get
            Return _security
        End Get
    End Property

    Public Overrides ReadOnly Property ApplicationOption(ByVal styleNumber As String) As String
        Get
            ' The application letter is the eighth character (index 7) of the style number. A
            ' shorter string makes Substring throw ArgumentOutOfRangeException.
            Return styleNumber.Substring(7, 1)
        End Get
    End Property

    Public Overrides ReadOnly Property CheckBootCCOnFirmwareUpload() As Boolean
        Get
            ' Always True, so the boot CC is checked during every firmware upload.
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property DatabaseStrings() As DataLibrary.IDatabaseStrings
        Get
            Return _databaseStrings
        End Get
    End Property

    Public Overrides ReadOnly Property SystemUnits(Optional ByVal settingType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As MainLibrary.IApplication.SystemUnitModes
        Get
            ' Passes this device's system-units key to the base overload, which reads it from the
            ' requested collection.
            Return MyBase.SystemUnits(AppCommonKeys.SystemUnits, settingType)
        End Get
    End Property

    Public Overrides ReadOnly Property ProgramData() As MainLibrary.IProgramData
        Get
            Return _programData
        End Get
    End Property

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

    ''' <summary>
    '''  Return true if the we should show the languages in the Options screen or get language info for the file summary. 
    '''     In some apps, except BE1-11, the language file is used to convert values for things like target descriptions, etc.
    '''     In that case, this should return True
    ''' </summary>
    Public Overloads Overrides ReadOnly Property UseLanguageInfo(Optional ByVal forceRead As Boolean = False) As Boolean
        Get
            ' Always False, whatever forceRead is, so no language information is used.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Return true if the we should show the languages in the Options screen or get language info for the file summary. 
    '''   In some apps, except BE1-11, the language file is set on the device as a setting with ltf file
    '''   extension has real time key nd setting key. In that case, this should return true
    ''' </summary>
    Public Overloads Overrides ReadOnly Property UseFontInfo(Optional ByVal forceRead As Boolean = False) As Boolean
        Get
            ' Also always False, so no font information is used either.
            Return False
        End Get
    End Property

#End Region

#Region "Settings names for report defaults. Overrides for custom names."

    ''' <summary>
    ''' Returns the name of the setting that holds the 'Device ID' value.
    ''' </summary>
    Public Overrides ReadOnly Property DeviceIDSettingName() As String
        Get
            ' These three names point the shared report code at this device's ID, station and user
            ' settings.
            Return "DeviceName"
        End Get
    End Property

    ''' <summary>
    ''' Returns the name of the setting that holds the 'Station ID' value.
    ''' </summary>
    Public Overrides ReadOnly Property StationIDSettingName() As String
        Get
            Return "StationName"
        End Get
    End Property


    ''' <summary>
    ''' Returns the name of the setting that holds the 'User ID' value.
    ''' </summary>
    Public Overrides ReadOnly Property UserIDSettingName() As String
        Get
            Return "UserProgrammableLabels.UserID"
        End Get
    End Property


#End Region

#Region "Reflashing"

    Public Overrides Function AllowMultipleFirmwareFileSelection(ByRef fileFilter() As String) As Boolean
        ' Single-file selection only. The fileFilter array is left untouched.
        Return False
    End Function

#End Region

#Region "Methods"

    Protected Overrides Sub CommDownloadSettingsCommand()
        ' The base download runs first, so the alarm columns are rebuilt from the CC data of the
        ' settings that were just downloaded.
        MyBase.CommDownloadSettingsCommand()
        InitializeAlarmRules()
    End Sub

    Protected Overrides Sub DestroyObjects()
        ' After this, Rules, CustomAppRules, Security, Version and DatabaseStrings return Nothing.
        ' Program data, the attributes helper and the grid and protocol rules are not cleared.
        _security = Nothing
        _rules = Nothing
        _mainMDIViewController = Nothing
        _version = Nothing
        _databaseStrings = Nothing
    End Sub

    Protected Overrides Sub FileOpenCommand()
        ' Same order as the download: the file is loaded first, and then the alarm grid is rebuilt
        ' for that file's CC level.
        MyBase.FileOpenCommand()
        InitializeAlarmRules()
    End Sub

    Public Overrides Function GetDeviceLogicRules() As IDeviceLogicRules
        ' A new logic-rules object is created and initialized on every call, so callers do not
        ' share state.
        Dim logicRules As DeviceLogicRules = New DeviceLogicRules
        logicRules.Initialize(Me)
        Return logicRules
    End Function

#Region "Implementation of ElementAttributes"
    Public Overrides Function GetConfigurationMembership(settingName As String, attributeName As String) As String
        ' Throws NullReferenceException if called before InitRules has created the helper.
        Return _attributesHelper.GetConfigurationMembership(settingName, attributeName)
    End Function
#End Region

    ''' <summary>
    ''' Retrieves the application specific setting information needed to export to a text file.
    ''' </summary>
    ''' <param name="setting">Setting item being written.</param>
    ''' <param name="screenObj">Screen object associated with the setting.</param>
    ''' <returns>String containing the human readable version of the data value.</returns>
    Protected Overrides Function GetCustomSettingExportData(ByVal setting As SettingsCollection.SettingItem, ByVal screenObj As ScreenObjectCollection.ScreenObjectItem) As String

        ' Tries two lookups before falling back to the base class: first by screen object ID, then
        ' by setting name. A case that finds nothing does not return, so control continues to the
        ' next lookup and finally to MyBase.
        Select Case screenObj.ObjectID
            Case "_67NView_______1:ui67N_IG", "_67NView_______1:ui67N_Q", "_67NView_______1:ui67N_V", _
                 "_67NView_______2:ui67N_IG", "_67NView_______2:ui67N_Q", "_67NView_______2:ui67N_V"
                ' Since these controls all bind to the same setting but are actually three settings in one (Start I, Q, or V) each screen object ID 
                ' needs to find the list mapping that matches the current setting.

                For Each listValue As DataLibrary.ListMapping In screenObj.ListMappings
                    ' Each of these six controls shares one setting, so the export text is the
                    ' list mapping whose enum value matches the stored data. With no match, the
                    ' export falls through to the later checks.
                    If listValue.EnumValue.ToString = setting.Data Then
                        Return listValue.Description
                    End If
                Next

            Case "SOEConfigView__:uiSOEPoints"
                ' This value is a space delmited list of numerical binary point indexes that were set in the Streaming Content Selection screen.
                ' We need to translate each binary point index into its equivilant command text.
                Dim indexes() As Integer = BinaryUtils.GetSetBitsFromByteArray(setting.Data, BinaryUtils.BitOrderingEnum.LsbFirst)
                Dim value As String = String.Empty

                Dim firstIndex As Boolean = True
                For Each index As Integer In indexes
                    If firstIndex Then
                        firstIndex = False
                        value = GetDescFromSettingNameRef(Dac.BinaryPoints(index).Description, SettingsCollection.SettingCollectionTypeEnum.Settings)
                    Else
                        value = String.Format("{0}, {1}", value, GetDescFromSettingNameRef(Dac.BinaryPoints(index).Description, SettingsCollection.SettingCollectionTypeEnum.Settings))
                    End If
                Next

                ' An empty bit field, or descriptions that are all blank, export as "None" instead
                ' of an empty cell.
                If String.IsNullOrWhiteSpace(value) Then
                    value = "None"
                End If

                Return value
            Case Else 'Do nothing
        End Select

        Select Case setting.Name

            Case "RTDConfiguration_1.RTD1", "RTDConfiguration_2.RTD1", "RTDConfiguration_3.RTD1", "RTDConfiguration_4.RTD1", _
                "RTDConfiguration_5.RTD1", "RTDConfiguration_6.RTD1", "RTDConfiguration_7.RTD1"
                'the report for RTD's wants to show a list of the enabled RTDs, rather than a list of numbers.
                Dim rtds() As Integer = BinaryUtils.GetSetBitsFromByteArray( _
                                        Basler.Utilities.BinaryUtils.Int32ToByteArray(Int32.Parse(setting.Data), False), BinaryUtils.BitOrderingEnum.MsbFirst)

                Dim RtdDescriptions As String = String.Empty

                Dim firstRTD1Index As Boolean = True
                Dim firstRTD2Index As Boolean = True
                For Each Rtd As Integer In rtds

                    If Rtd <= 11 Then
                        If firstRTD1Index Then
                            RtdDescriptions = String.Format("RTD Module 1: RTD {0}", Rtd + 1)
                            firstRTD1Index = False
                        Else
                            RtdDescriptions = String.Format("{0}, RTD {1}", RtdDescriptions, Rtd + 1)
                        End If
                    Else
                        If firstRTD2Index Then
                            If RtdDescriptions.Length > 0 Then
                                RtdDescriptions = String.Format("{0} --- ", RtdDescriptions)
                            End If
                            ' The placeholders are deliberately reversed, so the text built so far
                            ' ({1}) comes before the new module 2 entry ({0}).
                            RtdDescriptions = String.Format("{1}RTD Module 2: RTD {0}", Rtd - 11, RtdDescriptions)
                            firstRTD2Index = False
                        Else
                            RtdDescriptions = String.Format("{0}, RTD {1}", RtdDescriptions, Rtd - 11)
                        End If
                    End If

                Next

                ' When no RTD bit is set, the string stays empty and export falls through to the
                ' base class.
                If RtdDescriptions.Length > 0 Then Return RtdDescriptions

            Case Else 'Do nothing
        End Select

        'Let the MyBase sort it out if the screen object ID did not evaluate to anything earlier.
        Return MyBase.GetCustomSettingExportData(setting, screenObj)

    End Function

    Protected Overrides Sub InitSpecialRTThreadDelaysMs()
        ' Only modem connections get an extra real-time thread delay, 750 ms; this override adds
        ' no delay for any other method.
        _specialRTThreadDelaysMs.Add(IConnection.ConnectionMethod.Modem, 750)
    End Sub

    Protected Overrides Sub ModifyDefaultsToMatchDeviceStyle(ByVal deviceStyleNum As String)
        'Devices with package A,C or A,C must use a value of CT=1 or else IXSATRO warns that currents are high for secondary inputs.
        If StyleParser.IsAnyStyleSelected(deviceStyleNum, BE1_11Style.PhaseCT_1_CT11AmpNominalCT2NA, BE1_11Style.PhaseCT_2_CT11AmpNominaCT21AmpNominal) Then
            SaveSetting("ThreePhaseBus1.Irated", "1")
            SaveSetting("PhaseCurrConfig2.Rated", "1")

            ' Primary 'Secondary' setting for Motor FLA also follows main settings
            SaveSetting("MotorConfig.FullLoadAmps", "0.2")
        End If

        If BE1_11StyleChartRules.Is61850Enabled(deviceStyleNum) Then
            ' Motor styles preset the _32 element, and other non-transformer styles preset the
            ' _132 element. Transformer styles preset neither.
            If StyleParser.IsStyleSelected(deviceStyleNum, BE1_11Style.Application_M_Motor) Then
                SaveSetting("_32.Over_Under.Group0", "1")
                SaveSetting("_32.Over_Under.Group1", "1")
                SaveSetting("_32.Over_Under.Group2", "1")
                SaveSetting("_32.Over_Under.Group3", "1")
            ElseIf Not StyleParser.IsStyleSelected(deviceStyleNum, BE1_11Style.Application_T_Transformer) Then
                SaveSetting("_132.Over_Under.Group0", "1")
                SaveSetting("_132.Over_Under.Group1", "1")
                SaveSetting("_132.Over_Under.Group2", "1")
                SaveSetting("_132.Over_Under.Group3", "1")
            End If

            ' Voltage-restraint mode is preset only for styles that are neither motor nor
            ' transformer, for both the 551P and 651P elements in all four groups.
            If Not StyleParser.IsAnyStyleSelected(deviceStyleNum, BE1_11Style.Application_M_Motor, BE1_11Style.Application_T_Transformer) Then
                SaveSetting("_551P.Voltage_Restraint_Mode.Group0", "1")
                SaveSetting("_551P.Voltage_Restraint_Mode.Group1", "1")
                SaveSetting("_551P.Voltage_Restraint_Mode.Group2", "1")
                SaveSetting("_551P.Voltage_Restraint_Mode.Group3", "1")
                SaveSetting("_651P.Voltage_Restraint_Mode.Group0", "1")
                SaveSetting("_651P.Voltage_Restraint_Mode.Group1", "1")
                SaveSetting("_651P.Voltage_Restraint_Mode.Group2", "1")
                SaveSetting("_651P.Voltage_Restraint_Mode.Group3", "1")
            End If
        End If

        If StyleParser.IsStyleSelected(deviceStyleNum, BE1_11Style.Application_M_Motor) Then
            ' This uses the RealTime CC, so the value read back from the device decides whether
            ' the build configuration is queried.
            If ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RealTime).CCValue >= 12 Then

                Dim value1 As String = String.Empty
                Rules.ReadSettingKey("600230011", DeviceDataType.UINT16, "Build Configuration", value1)
                ' Only the lowest bit of the build configuration is kept. For example, a reading
                ' of "3" gives 1, so no default logic is loaded. If value1 stays empty,
                ' Convert.ToInt32 throws FormatException.
                Dim Mapp As Integer = Convert.ToInt32(value1) And &H1
                SaveSetting("BuildConfig.MOverlayStyle", Mapp.ToString)
                If Mapp = 0 Then
                    ' Loads the "M_V1" default logic from the database only when that bit is 0.
                    ' The Using block closes the database afterwards.
                    Using db As New MainDatabase(DatabaseFileNamenPath)
                        Dac.SettingsFileData.LogicData.LoadDefaultLogic(db, "M_V1")
                    End Using
                End If
            End If

        End If

    End Sub
#End Region

#Region "ShellController interaction"
    'Desc: Make changes in this method if you want the Shell functionality changed.
    Public Overrides Sub ProcessShellCommand(ByVal command As ShellCommands.Command, Optional ByVal e As ComponentModel.CancelEventArgs = Nothing)
        Select Case command
            ' Both report commands collect the tree addresses of every
            ' MeterDigitalPointsController item and build the same printed metering report. The
            ' parent address is added once, before the first item. For example, a first item
            ' "A.B.C" adds "A.B" and then "A.B.C". An address with no dot would make Substring
            ' throw.
            Case MainLibrary.ShellCommands.Command.FileCreateRealTimeMeterReport, MainLibrary.ShellCommands.Command.FileCreateDefaultMeterReport
                ' Get report rules regardless of command, so encapsulate it.
                Dim repRules As TreeReportBuilder = New TreeReportBuilder(Me)
                Dim addresses As List(Of String) = New List(Of String)
                'Remove the last dot notation to remove the tag name
                Dim isFirst As Boolean = True 'Just want to add Tag Name once.
                'Populating views
                For Each tvi As TreeViewCollection.TreeViewItem In Dac.MeteringTreeView.Values
                    If tvi.ControllerName = "MeterDigitalPointsController" Then
                        If isFirst Then
                            addresses.Add(tvi.TreeAddress.Substring(0, tvi.TreeAddress.LastIndexOf("."c)))
                            isFirst = False
                        End If
                        addresses.Add(tvi.TreeAddress)
                    End If
                Next
                ' Both branches make the same CreateMeteringReport call with Print, so the two
                ' commands currently produce the same output.
                If command = MainLibrary.ShellCommands.Command.FileCreateRealTimeMeterReport Then
                    repRules.CreateMeteringReport(MainLibrary.Report.Command.Print, addresses.ToArray)
                Else
                    repRules.CreateMeteringReport(MainLibrary.Report.Command.Print, addresses.ToArray)
                End If

            Case Else
                ' Every other shell command is left to the base class.
                MyBase.ProcessShellCommand(command, e)

        End Select

    End Sub
#End Region

#Region "Load Factory Defaults"

    Public Overrides ReadOnly Property SupportsLoadFactoryDefaults() As Boolean
        Get
            ' Offline, loading factory defaults is always offered; when connected, the device must
            ' report CC 10 or higher.
            If Me.IsConnected Then
                If GetRealTimeCCData.CCValue >= 10 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property UnitHasFactoryDefaults() As Boolean
        Get
            ' Without a communications object or device info, this reports False and does not
            ' throw.
            If ServiceManager.Comm IsNot Nothing AndAlso ServiceManager.Comm.DeviceInfo IsNot Nothing Then
                Return ServiceManager.Comm.DeviceInfo.UnitHasDefaultsLoaded
            Else
                Return False
            End If
        End Get
    End Property

#End Region

#Region "Remote RTD Modules"

    ''' <summary>
    ''' Converts each output's stored device value into its display text through the screen object's
    ''' parallel combo arrays. If the stored value is not in ComboDeviceData, IndexOf returns -1 and
    ''' the lookup throws IndexOutOfRangeException.
    ''' </summary>
    Private Function GetRemoteModuleOutputLabels(labelKeys As String()) As String()

        Dim labels As New List(Of String)

        For Each labelKey As String In labelKeys
            Dim objectID As String = Dac.SettingKeys(labelKey).ObjectId
            ' The screen object is resolved for the Settings CC data, so the combo choices match
            ' the settings version.
            Dim objectItem As ScreenObjectCollection.ScreenObjectItem = Dac.ScreenObjects(objectID, ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings))
            Dim deviceValue As String = GetSettingValueByKey(labelKey)
            Dim index As Integer = Array.IndexOf(objectItem.ComboDeviceData, deviceValue)
            Dim displayValue As String = objectItem.ComboProgramData(index)
            labels.Add(displayValue)
        Next

        Return labels.ToArray
    End Function

#End Region

#Region "Private Helper Methods"

    ''' <summary>
    ''' Asks for a CSV file name and then writes one file per application letter, such as pts_F.csv,
    ''' pts_I.csv and so on in the chosen folder. Each row is "index,description", sorted by
    ''' description. Any exception, including a duplicate description within one application's list,
    ''' is caught and shown as a generic error; files written before the failure stay on disk.
    ''' </summary>
    Private Sub GenerateBinaryPointData(sender As Object, e As ItemClickEventArgs)
        'Create list of Enabled Style Types
        Try
            ' The five application letters for which files are written, one file each.
            Dim fullstyles As New List(Of String) From {"F", "I", "G", "T", "M"}
            Dim dir As String
            Dim defaultFName As String
            Dim appCode As String

            ' Let the user pick the file.
            Using dlg As SaveFileDialog = New SaveFileDialog
                dlg.Filter = ml_string(4384, "CSV files (*.csv)|*.csv|All files (*.*)|*.*")
                dlg.FilterIndex = 1
                dlg.InitialDirectory = DeviceMRUList.GetMRUPath(ProgramData.DeviceName, DeviceMRUList.KeyTypes.Report)
                dlg.Title = "Save Binary Point Data for Manual."
                If dlg.ShowDialog = DialogResult.OK Then
                    ' Remember the file name and path.
                    DeviceMRUList.UpdateMRUPath(ProgramData.DeviceName, DeviceMRUList.KeyTypes.Report, System.IO.Path.GetDirectoryName(dlg.FileName))
                    dir = System.IO.Path.GetDirectoryName(dlg.FileName)
                    defaultFName = System.IO.Path.GetFileNameWithoutExtension(dlg.FileName)
                Else
                    ' Returning inside the Using block still disposes the dialog.
                    Return 'Exit if user hit cancel.
                End If
            End Using

            ' Write one file for each application style.
            For Each appCode In fullstyles

                Dim binaryPoints As New SortedList(Of String, String)

                Using db As New MainDatabase(DatabaseFileNamenPath)
                    ' Rows are read in BPI order, so count is each row's position in the table.
                    Using reader As IDataReader = db.ReadData(db.ReadAllDataFromTableOrderedCommand("AllBinaryPoints", "BPI"))
                        Dim count As Integer = 0
                        Do While reader.Read
                            ' Make sure this data is in the list for the application we are running as. The Reserved bits do not have data.
                            Dim desc As String = reader.Item("Description").ToString
                            ' A row is skipped when its description is "RESERVED" in any letter
                            ' case, or when its IMApplicationField text contains the current
                            ' application letter.
                            If desc.ToUpper = "RESERVED" OrElse reader.Item("IMApplicationField").ToString.Contains(appCode) Then
                                ' Do not add this point.
                            Else
                                ' Create all of the columns based on the sort order.
                                desc = UpdateDescription(desc)
                                ' The updated description is the SortedList key, so the output is
                                ' ordered by the text shown. A second point with the same text
                                ' makes Add throw ArgumentException.
                                binaryPoints.Add(desc, String.Format("{0},{1}", count, desc))
                            End If
                            ' The counter also advances for skipped rows, so the first CSV column
                            ' stays aligned with the table position.
                            count = count + 1
                        Loop
                    End Using
                End Using

                'Writing to csv files
                Using writer As New StreamWriter(Path.Combine(dir, String.Format("{0}_{1}.csv", defaultFName, appCode)))
                    For Each binaryItem As String In binaryPoints.Values
                        writer.WriteLine(binaryItem)
                    Next
                    ' Disposing the writer at the end of Using would flush and close it too, so
                    ' the explicit calls only make the order visible.
                    writer.Flush()
                    writer.Close()
                End Using
            Next
            MessageBox.Show("Binary Points have been written to the files.")
        Catch ex As Exception
            MessageBox.Show("An error was generated trying to save the Binary Points to the files.")
        End Try
    End Sub

    ''' <summary>
    ''' Makes binary point descriptions readable in three stages. Placeholder label names are
    ''' replaced with localized defaults, then "Irig" or "Dnp" are upper-cased, then the dash is
    ''' removed from output-override alarm names. Stages two and three work on the original
    ''' description, so a match there replaces any earlier result.
    ''' </summary>
    Private Function UpdateDescription(ByVal description As String) As String

        'Update Programmable Labels
        Dim newDescription As String = description
        Select Case description
            Case "**UserProgrammableLabels.ProgrammableAlarm1_Name**"
                newDescription = ml_string(4387, "Programmable Alarm 1")
            Case "**UserProgrammableLabels.ProgrammableAlarm10_Name**"
                newDescription = ml_string(4389, "Programmable Alarm 10")
            Case "**UserProgrammableLabels.ProgrammableAlarm11_Name**"
                newDescription = ml_string(4390, "Programmable Alarm 11")
            Case "**UserProgrammableLabels.ProgrammableAlarm12_Name**"
                newDescription = ml_string(4391, "Programmable Alarm 12")
            Case "**UserProgrammableLabels.ProgrammableAlarm13_Name**"
                newDescription = ml_string(4392, "Programmable Alarm 13")
            Case "**UserProgrammableLabels.ProgrammableAlarm14_Name**"
                newDescription = ml_string(4393, "Programmable Alarm 14")
            Case "**UserProgrammableLabels.ProgrammableAlarm15_Name**"
                newDescription = ml_string(4394, "Programmable Alarm 15")
            Case "**UserProgrammableLabels.ProgrammableAlarm16_Name**"
                newDescription = ml_string(4395, "Programmable Alarm 16")
            Case "**UserProgrammableLabels.ProgrammableAlarm2_Name**"
                newDescription = ml_string(4396, "Programmable Alarm 2")
            Case "**UserProgrammableLabels.ProgrammableAlarm3_Name**"
                newDescription = ml_string(4397, "Programmable Alarm 3")
            Case "**UserProgrammableLabels.ProgrammableAlarm4_Name**"
                newDescription = ml_string(4398, "Programmable Alarm 4")
            Case "**UserProgrammableLabels.ProgrammableAlarm5_Name**"
                newDescription = ml_string(4399, "Programmable Alarm 5")
            Case "**UserProgrammableLabels.ProgrammableAlarm6_Name**"
                newDescription = ml_string(4400, "Programmable Alarm 6")
            Case "**UserProgrammableLabels.ProgrammableAlarm7_Name**"
                newDescription = ml_string(4401, "Programmable Alarm 7")
            Case "**UserProgrammableLabels.ProgrammableAlarm8_Name**"
                newDescription = ml_string(4402, "Programmable Alarm 8")
            Case "**UserProgrammableLabels.ProgrammableAlarm9_Name**"
                newDescription = ml_string(4403, "Programmable Alarm 9")

            Case "**UserProgrammableLabels.ProgrammableTarget1_Name**"
                newDescription = ml_string(12888, "User Programmable Target 1")
            Case "**UserProgrammableLabels.ProgrammableTarget2_Name**"
                newDescription = ml_string(12889, "User Programmable Target 2")
            Case "**UserProgrammableLabels.ProgrammableTarget3_Name**"
                newDescription = ml_string(12890, "User Programmable Target 3")
            Case "**UserProgrammableLabels.ProgrammableTarget4_Name**"
                newDescription = ml_string(12891, "User Programmable Target 4")
            Case "**UserProgrammableLabels.ProgrammableTarget5_Name**"
                newDescription = ml_string(12892, "User Programmable Target 5")
            Case "**UserProgrammableLabels.ProgrammableTarget6_Name**"
                newDescription = ml_string(12893, "User Programmable Target 6")
            Case "**UserProgrammableLabels.ProgrammableTarget7_Name**"
                newDescription = ml_string(12894, "User Programmable Target 7")
            Case "**UserProgrammableLabels.ProgrammableTarget8_Name**"
                newDescription = ml_string(12895, "User Programmable Target 8")
            Case "**UserProgrammableLabels.ProgrammableTarget9_Name**"
                newDescription = ml_string(12896, "User Programmable Target 9")
            Case "**UserProgrammableLabels.ProgrammableTarget10_Name**"
                newDescription = ml_string(12897, "User Programmable Target 10")
            Case "**UserProgrammableLabels.ProgrammableTarget11_Name**"
                newDescription = ml_string(12898, "User Programmable Target 11")
            Case "**UserProgrammableLabels.ProgrammableTarget12_Name**"
                newDescription = ml_string(12899, "User Programmable Target 12")
        End Select

        'Update Software Abbreviations
        If description.Contains("Irig") Then
            ' Only the first matching abbreviation is changed. A description containing "Irig" is
            ' never checked for "Dnp".
            newDescription = description.Replace("Irig", "IRIG")
        ElseIf description.Contains("Dnp") Then
            newDescription = description.Replace("Dnp", "DNP")
        End If

        'Update punctuation
        Dim regExp As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("^Output [0-9]+ - Output Override Enabled Alarm$")
        If regExp.IsMatch(description) Then
            newDescription = description.Replace(" - ", " ")
        End If

        Return newDescription
    End Function

#End Region

#Region "IRTDRemoteModules"
    Public ReadOnly Property Module1AnalogInputLabels() As String() Implements IRTDRemoteModules.Module1AnalogInputLabels
        Get
            ' Input labels are the raw setting values, in AppCommonKeys order; only output labels
            ' go through the combo mapping.
            Dim labels As New List(Of String)
            For Each labelKey As String In AppCommonKeys.Module1AnalogInputLabels
                labels.Add(GetSettingValueByKey(labelKey))
            Next
            Return labels.ToArray
        End Get
    End Property

    Public ReadOnly Property Module1AnalogInputTypes() As IRTDRemoteModules.AnalogTypes() Implements IRTDRemoteModules.Module1AnalogInputTypes
        Get
            Dim types As New List(Of IRTDRemoteModules.AnalogTypes)
            For Each typeKey As String In AppCommonKeys.Module1AnalogInputTypes
                ' The stored text is converted to the enum by its numeric value, so a non-numeric
                ' type setting throws InvalidCastException.
                types.Add(CType(GetSettingValueByKey(typeKey), IRTDRemoteModules.AnalogTypes))
            Next
            Return types.ToArray
        End Get
    End Property

    Public ReadOnly Property Module1AnalogOutputLables() As String() Implements IRTDRemoteModules.Module1AnalogOutputLables
        Get
            ' Output labels use the combo mapping, so they show display text, not device codes.
            Return GetRemoteModuleOutputLabels(AppCommonKeys.Module1AnalogOutputLabels)
        End Get
    End Property

    Public ReadOnly Property Module1AnalogOutputTypes() As IRTDRemoteModules.AnalogTypes() Implements IRTDRemoteModules.Module1AnalogOutputTypes
        Get
            Dim types As New List(Of IRTDRemoteModules.AnalogTypes)
            For Each typeKey As String In AppCommonKeys.Module1AnalogOutputTypes
                types.Add(CType(GetSettingValueByKey(typeKey), IRTDRemoteModules.AnalogTypes))
            Next
            Return types.ToArray
        End Get
    End Property

    Public ReadOnly Property Module2AnalogInputLabels() As String() Implements IRTDRemoteModules.Module2AnalogInputLabels
        Get
            Dim labels As New List(Of String)
            For Each labelKey As String In AppCommonKeys.Module2AnalogInputLabels
                labels.Add(GetSettingValueByKey(labelKey))
            Next
            Return labels.ToArray
        End Get
    End Property

    Public ReadOnly Property Module2AnalogInputTypes() As IRTDRemoteModules.AnalogTypes() Implements IRTDRemoteModules.Module2AnalogInputTypes
        Get
            ' Same conversion as the module 1 types, read from the module 2 keys.
            Dim types As New List(Of IRTDRemoteModules.AnalogTypes)
            For Each typeKey As String In AppCommonKeys.Module2AnalogInputTypes
                types.Add(CType(GetSettingValueByKey(typeKey), IRTDRemoteModules.AnalogTypes))
            Next
            Return types.ToArray
        End Get
    End Property

    Public ReadOnly Property Module2AnalogOutputLables() As String() Implements IRTDRemoteModules.Module2AnalogOutputLables
        Get
            Return GetRemoteModuleOutputLabels(AppCommonKeys.Module2AnalogOutputLabels)
        End Get
    End Property

    Public ReadOnly Property Module2AnalogOutputTypes() As IRTDRemoteModules.AnalogTypes() Implements IRTDRemoteModules.Module2AnalogOutputTypes
        Get
            Dim types As New List(Of IRTDRemoteModules.AnalogTypes)
            For Each typeKey As String In AppCommonKeys.Module2AnalogOutputTypes
                types.Add(CType(GetSettingValueByKey(typeKey), IRTDRemoteModules.AnalogTypes))
            Next
            Return types.ToArray
        End Get
    End Property

    Public ReadOnly Property RTDGroupLabels() As String() Implements IRTDRemoteModules.RTDGroupLabels
        Get
            ' Group labels are returned as stored, in the order of AppCommonKeys.RTDGroupLabels.
            Dim labels As New List(Of String)
            For Each labelKeys As String In AppCommonKeys.RTDGroupLabels
                labels.Add(GetSettingValueByKey(labelKeys))
            Next

            Return labels.ToArray
        End Get
    End Property

#End Region

#Region "IMotorReport Implementation"
    Public Sub GetMotorReportKeys(keys As List(Of String), keyTypes As List(Of DeviceDataType)) Implements IMotorReportApp.GetMotorReportKeys
        ' Appends 21 keys and 21 data types to the caller's lists without clearing them. Position
        ' i in keyTypes describes position i in keys, for example "341000006" pairs with UINT8, so
        ' both lists must be edited together.
        keys.AddRange(New String() {"341000009",
                                    "341000010",
                                    "341000011",
                                    "341000022",
                                    "341000006",
                                    "341000033",
                                    "341000034",
                                    "341000024",
                                    "341000025",
                                    "341000028",
                                    "341000029",
                                    "341000030",
                                    "341000031",
                                    "341000032",
                                    "341000035",
                                    "341000036",
                                    "341000037",
                                    "341000038",
                                    "341000039",
                                    "341000040",
                                    "341000041"
                                })

        ' Four IEEESingle, one UINT8, two UINT16, seven UINT32 and seven IEEESingle entries,
        ' matching the key order above.
        keyTypes.AddRange(New DeviceDataType() {DeviceDataType.IEEESingle,
                                    DeviceDataType.IEEESingle,
                                    DeviceDataType.IEEESingle,
                                    DeviceDataType.IEEESingle,
                                    DeviceDataType.UINT8,
                                    DeviceDataType.UINT16,
                                    DeviceDataType.UINT16,
                                    DeviceDataType.UINT32,
                                    DeviceDataType.UINT32,
                                    DeviceDataType.UINT32,
                                    DeviceDataType.UINT32,
                                    DeviceDataType.UINT32,
                                    DeviceDataType.UINT32,
                                    DeviceDataType.UINT32,
                                    DeviceDataType.IEEESingle,
                                    DeviceDataType.IEEESingle,
                                    DeviceDataType.IEEESingle,
                                    DeviceDataType.IEEESingle,
                                    DeviceDataType.IEEESingle,
                                    DeviceDataType.IEEESingle,
                                    DeviceDataType.IEEESingle
                                })
    End Sub
#End Region

#Region "Calculate Taps"
    Public Function CalculateTaps(owner As System.Windows.Forms.ContainerControl, sendandSaveDel As BaseDomain.SendAndSaveDelegate) As Boolean Implements I87TapApp.CalculateTaps

        ' Get the CT1 value.
        Dim type As AutoTapCalculator.CircuitType
        ' A DualRatio phase CT, meaning any style character at index 8 other than "1" or "2",
        ' selects the 5 A calculation; SingleRatio selects 1 A.
        If PhaseCtMode(1) = ICtApp.CtMode.DualRatio Then
            type = AutoTapCalculator.CircuitType._5A
        Else
            type = AutoTapCalculator.CircuitType._1A
        End If

        ' Get the options from the device data.
        Dim tapCalc As AutoTapCalculator = New AutoTapCalculator(GetSettingValueByKey(AppCommonKeys.MVAKey), type)

        ' Format data into a CircuitData object
        Dim con As AutoTapCalculator.CTConnectionType
        Dim diff As AutoTapCalculator.DiffCircuitType
        ' A connection setting of "0" means Delta and any other value means WYE. The con and diff
        ' variables are reused for circuit 2 after circuit 1's data has been built.
        If GetSettingValueByKey(AppCommonKeys.CTConnectionCkt1Key) = "0" Then
            con = AutoTapCalculator.CTConnectionType.Delta
        Else
            con = AutoTapCalculator.CTConnectionType.WYE
        End If
        diff = CType(GetSettingValueByKey(AppCommonKeys.DiffCircuitCkt1Key), AutoTapCalculator.DiffCircuitType)
        Dim circuit1 As AutoTapCalculator.CircuitData = New AutoTapCalculator.CircuitData(GetSettingValueByKey(AppCommonKeys.KVRatingCkt1Key), con, GetSettingValueByKey(AppCommonKeys.CTRatioCkt1Key), diff)

        If GetSettingValueByKey(AppCommonKeys.CTConnectionCkt2Key) = "0" Then
            con = AutoTapCalculator.CTConnectionType.Delta
        Else
            con = AutoTapCalculator.CTConnectionType.WYE
        End If
        diff = CType(GetSettingValueByKey(AppCommonKeys.DiffCircuitCkt2Key), AutoTapCalculator.DiffCircuitType)
        Dim circuit2 As AutoTapCalculator.CircuitData = New AutoTapCalculator.CircuitData(GetSettingValueByKey(AppCommonKeys.KVRatingCkt2Key), con, GetSettingValueByKey(AppCommonKeys.CTRatioCkt2Key), diff)


        Dim tap1 As Double
        Dim tap2 As Double
        ' On success, both taps are formatted to two decimals with the same precision argument and
        ' then either queued or saved. On failure, the calculator's error text is shown and the
        ' method returns False without changing any setting.
        If tapCalc.CalculateTaps(circuit1, circuit2, tap1, tap2) Then

            ' Check that we calculated the taps
            If (sendandSaveDel IsNot Nothing) Then
                ' If we are sending the entire file rather than individual messages, then we need to call the 
                ' indicated delegate to have any messages queued for sending.

                Dim vals As ArrayList = New ArrayList
                ' vals and keys are parallel ArrayLists, so tap 1 pairs with TapCkt1Key and tap 2
                ' with TapCkt2Key.
                vals.Add(FormatUtils.Format(tap1, "#0.00", 0.01))
                vals.Add(FormatUtils.Format(tap2, "#0.00", 0.01))

                Dim keys As ArrayList = New ArrayList
                keys.Add(AppCommonKeys.TapCkt1Key)
                keys.Add(AppCommonKeys.TapCkt2Key)

                ' With a delegate, the two values are handed over together instead of being
                ' written one setting at a time.
                sendandSaveDel.Invoke(vals, keys, True, False)

            Else
                ' Set the values in the device data since it is smart enough to do
                ' compares and access data/byte types for us.
                SaveSettingByKey(AppCommonKeys.TapCkt1Key, FormatUtils.Format(tap1, "#0.00", 0.01))
                ' Without a delegate, each tap is saved straight into the loaded settings by key.
                SaveSettingByKey(AppCommonKeys.TapCkt2Key, FormatUtils.Format(tap2, "#0.00", 0.01))
            End If


            Return True
        Else
            ' Display an error.
            CustomMessageBoxController.ShowMessage(owner, tapCalc.ErrorMessage.ToString, "", ml_string(4404, "Auto Tap Calculation Error"), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, False, True)
            Return False

        End If

    End Function

#End Region

End Class
