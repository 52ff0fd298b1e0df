' Answers the shared framework's device questions for this controller. It returns fixed setting
' keys, reads stored settings and user preferences, and computes derived values such as sample
' rates, rated current and setpoint limits. Most members go through base-class lookups and hold no
' state apart from a few fields filled by the Init overrides. Regulation helpers turn a rated
' value and percentage limits into a range, write it into in-memory screen-object attributes, then
' pull the stored setpoint back inside it. Incoming device data enters through the SaveSetting
' override and is split between the runtime and configuration stores.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.LogicLibrary2
Imports DevExpress.XtraBars

Imports System.Reflection
Imports System.Windows.Forms
Imports System.Text
Imports ZedGraph
Imports Basler.Utilities
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.CustomControls.ControlHelpers
Imports Basler.TracerX
Imports Basler.ConfigSettings
Imports Basler.IXSATRO.DECS_150.ElementAttributesHelper

''' <summary>
''' Device domain for the DECS-150. It maps the shared IXSATRO interfaces to this device's setting
''' keys, style-number rules, real-time graph settings and regulation ranges.
''' </summary>
Public Class Domain
    Inherits BaseDomain
    Implements IDECS_150, IRTM, IRegulation, IAutoTune, IEthernetApp, IFunctionDisabledApp, ICustomCurveApp, IIoGenApp,
        IConfigElement, IConfigProtect, I25App, IAlarmListApp, Basler.IXSATRO.MainLibrary.IRegisteredMetering, IUFLimiter

    ''' <summary>
    ''' Named logger used by the catch blocks in this class; those blocks log the exception and
    ''' carry on instead of rethrowing it.
    ''' </summary>
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DECS-150.Domain")

    ' Max packet size allowed by the device; in bytes
    Public Const MAX_TX_PACKET_SIZE As Integer = 512
    
    ' Max BPI bulk transfer buffer size; in bytes
    Public Const BPI_BULK_TRANSFER_MAX_BUFFER_SIZE As Integer = 30

    ' Strings for the graph
    Public Const GPH_DLGFILTER As String = "IxsaTro Graph Files (*.bcg)|*.bcg|All Files (*.*)|*.*"
    ''' <summary>
    ''' Title for the graph save dialog; it is paired with GPH_DLGFILTER, whose alternating
    ''' description|pattern entries offer the .bcg extension first and all files second.
    ''' </summary>
    Public Const GPH_DLGTITLESAVE As String = "Save Graph File File As..."
    Public Const GPH_DLGTITLEOPEN As String = "Open Graph File..."

    ''' <summary>
    ''' Ten-second value in milliseconds, passed to ServiceManager.CreateConnection and also
    ''' returned by GetRTThreadTimeoutMsec for every connection method, so both use the same
    ''' timeout.
    ''' </summary>
    Private Const DEFAULT_METERING_RT_THREAD_TIMOUT As Integer = 10000

    ''' <summary>
    ''' Created with the instance and handed out by the MainMDIViewController override;
    ''' DestroyObjects sets it to Nothing, after which that property returns Nothing.
    ''' </summary>
    Private _mainMDIViewController As IMainMDIViewController = New MainMDIViewController()

    ''' <summary>
    ''' Filled by InitVersionInfo and returned by the Version override; it stays Nothing until that
    ''' override has run.
    ''' </summary>
    Private _version As Utilities.VersionUtils.BaslerVersion
    ''' <summary>
    ''' Created with the instance but initialized only in InitRules; the same object is exposed as
    ''' both Rules and CustomAppRules.
    ''' </summary>
    Private _rules As New AppRules
    ''' <summary>
    ''' Set by InitSecurity and exposed through the Security override.
    ''' </summary>
    Private _security As AppSecurity
    Private _programData As IProgramData = New ProgramData()
    Private _databaseStrings As New DatabaseStrings
    ''' <summary>
    ''' The alarm grid data and its rules are rebuilt together by InitializeAlarmRules, so
    ''' AlarmRules returns Nothing before the first call.
    ''' </summary>
    Private _alarmCollection As GridSettingsCollection
    Private _alarmRules As GridSettingsRules
    ''' <summary>
    ''' Created in InitRules; GetConfigurationMembership forwards to it, so that method needs
    ''' InitRules to have run first.
    ''' </summary>
    Private _attributesHelper As ElementAttributesHelper

    ''' <summary>
    ''' Setting names of the style-number characters, looked up by position:
    ''' IsFunctionDisabledbyStyle reads positions 0, 1, 2, 5, 6, 7 and 8, and CurrentOutput parses
    ''' position 8 as an enum member name.
    ''' </summary>
    Public Shared STYLE_NUMBER_NAMES() As String = {"StyleNumber.CT", "StyleNumber.Controls",
        "StyleNumber.Protection", "StyleNumber.USB", "StyleNumber.Orientation", "StyleNumber.Option6",
        "StyleNumber.Option7", "StyleNumber.Option8", "StyleNumber.Option9"}


#Region "IDECS_150"

    ''' <summary>
    ''' Reads the style character stored under "StyleNumber.Option9" and parses it as a
    ''' CurrentOutputType member name. Enum.Parse throws when the stored text matches no member, so
    ''' that text must be one of the enum's names.
    ''' </summary>
    Public ReadOnly Property CurrentOutput() As IDECS_150.CurrentOutputType Implements IDECS_150.CurrentOutput

        Get
            Dim value As String
            value = GetSettingValue(STYLE_NUMBER_NAMES(8))
            Return [Enum].Parse(GetType(IDECS_150.CurrentOutputType), value)
        End Get
    End Property

#End Region

#Region "IRegulation"

    ''' <summary>
    ''' Returns a fixed bitmap name; nothing is looked up.
    ''' </summary>
    Protected ReadOnly Property AllBitsMapName() As String
        Get
            Return "AllBitsBitmap"
        End Get
    End Property

    ''' <summary>
    ''' Plain auto-property that is False until set; DeviceInUsbPowerMode combines it with the
    ''' connection state.
    ''' </summary>
    Public Property UsbPowerMode() As Boolean Implements IDECS_150.UsbPowerMode
    ''' <summary>
    ''' True only when UsbPowerMode is set and the device is connected. And evaluates both operands,
    ''' so IsConnected is read even when the flag is False.
    ''' </summary>
    Public Function DeviceInUsbPowerMode() As Boolean Implements IDECS_150.DeviceInUsbPowerMode
        If (UsbPowerMode And Me.IsConnected) Then
            Return True
        End If
        Return False
    End Function
#End Region

#Region "Configuration Storage Check - IRTM"

    ''' <summary>
    ''' The real-time-monitor getters and setters below pass straight through to the RealTimeMonitor
    ''' section of the persisted user settings. None of them validates or converts, so whatever
    ''' value a caller stores comes back unchanged.
    ''' </summary>
    Public Function GetHistoryDurationInMin() As Integer Implements IRTM.GetHistoryDurationInMin
        Return UserSettings.Get.DECS150.RealTimeMonitor.HistoryDuration
    End Function

    Public Sub SetHistoryDurationInMin(duration As Integer) Implements IRTM.SetHistoryDurationInMin
        UserSettings.Get.DECS150.RealTimeMonitor.HistoryDuration = duration
    End Sub

    ''' <summary>
    ''' Poll period kept in user settings; it is separate from the device-side sample time used in
    ''' GetSampleRateInSec and from the fixed auto-tune poll rate.
    ''' </summary>
    Public Function GetPollRateInMs() As Integer Implements IRTM.GetPollRateInMs
        Return UserSettings.Get.DECS150.RealTimeMonitor.PollRate
    End Function

    Public Sub SetPollRateInMs(rate As Integer) Implements IRTM.SetPollRateInMs
        UserSettings.Get.DECS150.RealTimeMonitor.PollRate = rate
    End Sub


    Public Function GetGraphHeight() As Integer Implements IRTM.GetGraphHeight
        Return UserSettings.Get.DECS150.RealTimeMonitor.GraphHeight
    End Function

    Public Sub SetGraphHeight(height As Integer) Implements IRTM.SetGraphHeight
        UserSettings.Get.DECS150.RealTimeMonitor.GraphHeight = height
    End Sub

    Public Function GetAutoSizeEnabled() As Boolean Implements IRTM.GetAutoSizeEnabled
        Return UserSettings.Get.DECS150.RealTimeMonitor.AutoSizeEnabled
    End Function

    Public Sub SetAutoSizeEnabled(enable As Boolean) Implements IRTM.SetAutoSizeEnabled
        UserSettings.Get.DECS150.RealTimeMonitor.AutoSizeEnabled = enable
    End Sub

    ''' <summary>
    ''' The layout style is kept as a raw integer; this class attaches no meaning to its values.
    ''' </summary>
    Public Function GetLayoutStyle() As Integer Implements IRTM.GetLayoutStyle
        Return UserSettings.Get.DECS150.RealTimeMonitor.LayoutStyle
    End Function

    Public Sub SetLayoutStyle(style As Integer) Implements IRTM.SetLayoutStyle
        UserSettings.Get.DECS150.RealTimeMonitor.LayoutStyle = style
    End Sub

    Public Function GetNumGraphsDisplayed() As Integer Implements IRTM.GetNumGraphsDisplayed
        Return UserSettings.Get.DECS150.RealTimeMonitor.NumGraphsDisplayed
    End Function

    Public Sub SetNumGraphsDisplayed(count As Integer) Implements IRTM.SetNumGraphsDisplayed
        UserSettings.Get.DECS150.RealTimeMonitor.NumGraphsDisplayed = count
    End Sub

    Public Function GetCursorsEnabled() As Boolean Implements IRTM.GetCursorsEnabled
        Return UserSettings.Get.DECS150.RealTimeMonitor.CursorsEnabled
    End Function

    Public Sub SetCursorsEnabled(enable As Boolean) Implements IRTM.SetCursorsEnabled
        UserSettings.Get.DECS150.RealTimeMonitor.CursorsEnabled = enable
    End Sub

    Public Function GetSyncGraphsEnabled() As Boolean Implements IRTM.GetSyncGraphsEnabled
        Return UserSettings.Get.DECS150.RealTimeMonitor.SyncGraphsEnabled
    End Function

    Public Sub SetSyncGraphsEnabled(enable As Boolean) Implements IRTM.SetSyncGraphsEnabled
        UserSettings.Get.DECS150.RealTimeMonitor.SyncGraphsEnabled = enable
    End Sub


#End Region

    ''' <summary>
    ''' Always False for this device.
    ''' </summary>
    Public Function ShowFVR() As Boolean Implements IRTM.ShowFVR
        Return False
    End Function

    ''' <summary>
    ''' Resolves the setting name to its key at call time through GetSettingKey, unlike the fixed
    ''' key strings used elsewhere in this class.
    ''' </summary>
    Public Function GetReadDataPointsKey() As String Implements IRTM.GetReadDataPointsKey
        Return GetSettingKey("RealTimeMonitor.ReadBuffer")
    End Function

    Public Function GetTimeDivisionKey() As String Implements IRTM.GetTimeDivisionKey
        Return GetSettingKey("RealTimeMonitor.TimeDiv")
    End Function

    ''' <summary>
    ''' Seconds between real-time samples: a quarter of one cycle at the nominal frequency,
    ''' multiplied by the device sample-time setting. For example, 60 Hz and a sample time of 5 give
    ''' 1/60/4×5 ≈ 0.0208 s. The frequency comes from the configuration store and the multiplier
    ''' from the runtime store. A non-numeric frequency makes CSng throw, and a zero frequency makes
    ''' the Single division yield infinity.
    ''' </summary>
    Public Function GetSampleRateInSec() As Single Implements IRTM.GetSampleRateInSec
        Dim nominalFreq As String = GetSettingValueByKey(AppCommonKeys.NominalFrequency)
        Dim sampleTime As Integer = GetRTSettingValue("RealTimeMonitor.RealTimeMonitorSampleTime_GG")
        Return 1 / CSng(nominalFreq) / 4 * sampleTime
    End Function

    ''' <summary>
    ''' Must agree with GetRTMParamSettingValue, which maps only indexes 0 to 3.
    ''' </summary>
    Public Function GetNumberOfGraphs() As Integer Implements IRTM.GetNumberOfGraphs
        Return 4
    End Function

    ''' <summary>
    ''' Index 0 to 3 selects the parameter chosen for graph 1 to 4; any other index yields 0 without
    ''' reading a setting. CInt throws if the stored selection is not numeric.
    ''' </summary>
    Public Function GetRTMParamSettingValue(ParamIndex As Integer) As Integer Implements IRTM.GetRTMParamSettingValue
        
        Select Case ParamIndex
            Case 0 ' Graph1 
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection1"))
            Case 1 ' Graph2 
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection2"))
            Case 2 ' Graph3 
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection3"))
            Case 3 ' Graph4
                Return CInt(GetSettingValue("RealTimeMonitor.ParameterSelection4"))
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' True only while the device is connected and in live mode. If reading either property throws,
    ''' the exception is swallowed and the method returns False.
    ''' </summary>
    Public Function IsRTMResponseTestsAvailable() As Boolean Implements IRTM.IsRTMResponseTestsAvailable
        Try
            Return (IsConnected And IsLiveMode)
        Catch ex As Exception
            Return False
        End Try
    End Function
  
    ''' <summary>
    ''' The three response tests are always reported as enabled; the connection check is separate,
    ''' in IsRTMResponseTestsAvailable.
    ''' </summary>
    Public Function IsFreqResponseEnabled() As Boolean Implements IRTM.IsFreqResponseEnabled
        Return True
    End Function

    Public Function IsStepResponseEnabled() As Boolean Implements IRTM.IsStepResponseEnabled
        Return True
    End Function

    Public Function IsTimeResponseEnabled() As Boolean Implements IRTM.IsTimeResponseEnabled
        Return True
    End Function

    ''' <summary>
    ''' Builds the graph parameter list from the RTMParameterMappingItems table, one entry per row,
    ''' using a command built from the table name and the ParameterDeviceData column. The database
    ''' is opened for each call and disposed by Using. Any failure is logged and the entries read
    ''' before it are returned, so the caller gets a partial list instead of an exception.
    ''' </summary>
    Public Function LoadParameterDeviceData() As List(Of IRTM.ParameterDeviceData) Implements IRTM.LoadParameterDeviceData

        Dim retValue As New List(Of IRTM.ParameterDeviceData)

        Using db As New MainDatabase(DatabaseFileNamenPath)
            With db
                Try
                    Using dtrData As IDataReader = .ReadData(.ReadAllDataFromTableOrderedCommand("RTMParameterMappingItems", "ParameterDeviceData"))

                        While dtrData.Read()
                            Dim pdd As IRTM.ParameterDeviceData
                            pdd = New IRTM.ParameterDeviceData

                            pdd.DeviceDataID = Convert.ToInt32(dtrData("ParameterDeviceData"))
                            pdd.ParamName = Convert.ToString(dtrData("Parameter"))

                            'optional, only for analog data
                            If CStr(dtrData("YAxisMax")) <> "" And CStr(dtrData("YAxisMin")) <> "" Then
                                pdd.YMax = Convert.ToDouble(FormatUtils.SetDecimalSeparator(CStr(dtrData("YAxisMax"))))
                                pdd.YMin = Convert.ToDouble(FormatUtils.SetDecimalSeparator(CStr(dtrData("YAxisMin"))))
                            End If

                            retValue.Add(pdd)
                        End While
                    End Using

                Catch ex As Exception
                   
                    log.Error(ex)
                    Return retValue
                End Try
            End With
        End Using

        Return retValue
    End Function
    ''' <summary>
    ''' Only parameter index 17 gets a custom axis label; every other index returns Nothing. The
    ''' label undoes the transform that SpecialPointsProcessing applies to the plotted points. An
    ''' axis value of 0.75 shows 0.25 (1 − v), and −0.75 shows −0.25 (−(v + 2) + 1). Zero shows
    ''' "1.0/-1.0" because both 1 and −1 plot there.
    ''' </summary>
    Public Function GetSpecialScaleLabel(selectedParameterIndex As Integer, min As Double, max As Double, val As Double, idx As Integer) As String _
         Implements IRTM.GetSpecialScaleLabel
        If selectedParameterIndex = 17 Then ' GovGroup Load Angle
            If val > 0 Then
                Dim translatedVal As Double = (-1 * val) + 1
                Return Format(translatedVal, "f2")
            ElseIf val = 0 Then
                Return "1.0/-1.0"
            ElseIf val < 0 Then
                Dim translatedVal As Double = val + 2
                translatedVal = -1 * translatedVal
                translatedVal = translatedVal + 1
                Return Format(translatedVal, "f2")
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' For parameter index 17 each point's Y is remapped: negatives first gain 2, then every value
    ''' is negated and gains 1. A reading of 0.25 plots at 0.75 and −0.25 at −0.75, while both 1 and
    ''' −1 plot at 0. The result puts ±1 in the centre and readings near 0 at the top and bottom
    ''' edges. Other indexes leave the points untouched.
    ''' </summary>
    Public Sub SpecialPointsProcessing(selectedParameterIndex As Integer, pts As List(Of ZGphPoint)) Implements IRTM.SpecialPointsProcessing
        If selectedParameterIndex = 17 Then ' GovGroup Load Angle
            For Each p As ZGphPoint In pts
                If p.Y < 0 Then
                    p.Y += 2
                End If
                p.Y = -1 * p.Y
                p.Y += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns four flags, each 0 or 1, derived from four binary points read through the
    ''' controller. The list starts all zero and keeps its length of four in every path. Any
    ''' exception comes from the reads, which happen before any flag is set, so a failed read logs
    ''' the error and returns all zeros.
    ''' </summary>
    Public Function GetDESCMode(bc As BaseController) As List(Of Integer) Implements IRegulation.GetDESCMode
        Dim ret As New List(Of Integer)
        ret.Add(0)
        ret.Add(0)
        ret.Add(0)
        ret.Add(0)
        Try
            Dim manualActive As Integer = bc.GetBpiValue(AppCommonBinaryPoints.ManualAutoBPI)
            Dim fcrActive As Integer = bc.GetBpiValue(AppCommonBinaryPoints.FCRActiveBPI)
            Dim varActive As Integer = bc.GetBpiValue(AppCommonBinaryPoints.VARActiveBPI)
            Dim pfActive As Integer = bc.GetBpiValue(AppCommonBinaryPoints.PFActiveBPI)

            ' With the manual point active, only index 1 can be set, and only when the FCR point
            ' is active too; otherwise the list stays all zero.
            If manualActive > 0 Then
                If fcrActive > 0 Then
                    ret(1) = 1
                End If
            Else
                ' In the other branch, index 0 is set when neither the VAR nor the PF point is
                ' active. Otherwise VAR and PF are flagged independently, so indexes 2 and 3 can
                ' both be 1 at once.
                If pfActive = 0 And varActive = 0 Then
                    ret(0) = 1
                Else
                    If varActive > 0 Then
                        ret(2) = 1
                    End If

                    If pfActive > 0 Then
                        ret(3) = 1
                    End If

                End If
            End If
            Return ret


        Catch ex As Exception
            log.Error(ex)
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Picks the key set for the mode and forwards it. Each AVR, FCR and VAR variant shares its
    ''' group's rated, minimum and maximum keys and differs only in the setpoint key. The PF modes
    ''' have no rated key and use the band-based PF check instead. A mode not listed here does
    ''' nothing.
    ''' </summary>
    Public Sub UpdateSetpointRange(view As BaseView, ctrl As Control, mode As IRegulation.SetpointMode) Implements IRegulation.UpdateSetpointRange
        Select Case mode

            Case IRegulation.SetpointMode.AVR
                UpdateSetpointRange(view, ctrl, "200000008", "501000004",
                   "200000014", "200000015")
            Case IRegulation.SetpointMode.AVR_PP1
                UpdateSetpointRange(view, ctrl, "200000011", "501000004",
                      "200000014", "200000015")
            Case IRegulation.SetpointMode.AVR_PP2
                UpdateSetpointRange(view, ctrl, "200000013", "501000004",
                     "200000014", "200000015")
            Case IRegulation.SetpointMode.AVR_PP3
                UpdateSetpointRange(view, ctrl, "200000053", "501000004",
                    "200000014", "200000015")

            Case IRegulation.SetpointMode.FCR
                UpdateSetpointRange(view, ctrl, "200000000", "507000001",
                                    "200000006", "200000007")
            Case IRegulation.SetpointMode.FCR_PP1
                UpdateSetpointRange(view, ctrl, "200000003", "507000001",
                                    "200000006", "200000007")
            Case IRegulation.SetpointMode.FCR_PP2
                UpdateSetpointRange(view, ctrl, "200000005", "507000001",
                                    "200000006", "200000007")
            Case IRegulation.SetpointMode.FCR_PP3
                UpdateSetpointRange(view, ctrl, "200000051", "507000001",
                                    "200000006", "200000007")
            Case IRegulation.SetpointMode.VAR
                UpdateSetpointRange(view, ctrl, "200000016", "505000002",
                                    "200000022", "200000023")
            Case IRegulation.SetpointMode.VAR_PP1
                UpdateSetpointRange(view, ctrl, "200000019", "505000002",
                                   "200000022", "200000023")
            Case IRegulation.SetpointMode.VAR_PP2
                UpdateSetpointRange(view, ctrl, "200000021", "505000002",
                                  "200000022", "200000023")
            Case IRegulation.SetpointMode.VAR_PP3
                UpdateSetpointRange(view, ctrl, "200000055", "505000002",
                                    "200000022", "200000023")

            Case IRegulation.SetpointMode.PF
                UpdatePFSetpointRange(view, ctrl, "200000024", "200000030", "200000031")
            Case IRegulation.SetpointMode.PF_PP1
                UpdatePFSetpointRange(view, ctrl, "200000027", "200000030", "200000031")
            Case IRegulation.SetpointMode.PF_PP2
                UpdatePFSetpointRange(view, ctrl, "200000029", "200000030", "200000031")
            Case IRegulation.SetpointMode.PF_PP3
                UpdatePFSetpointRange(view, ctrl, "200000057", "200000030", "200000031")

        End Select
    End Sub
    ''' <summary>
    ''' Acts only when the control's runtime type name is exactly one of the two numeric text box
    ''' types; any other control, including a subclass, is skipped. Errors such as non-numeric
    ''' stored values are logged, not raised.
    ''' </summary>
    Public Sub UpdateSetpointRange(view As BaseView, ctrl As Control, SetpointKey As String, RatedKey As String,
          SetpointMinKey As String, SetpointMaxKey As String) Implements IRegulation.UpdateSetpointRange
        Try
            Dim ctrlTypeName As String = ctrl.GetType.ToString
            If ctrlTypeName = "Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel" _
                OrElse ctrlTypeName = "Basler.IXSATRO.CustomControls.NumericTextBox" Then
                Dim settingRange As New IRegulation.Range
                ' Limits are percentages of the rated value, rounded to the setpoint's own format.
                ' For example, a rated value of 480 with a minimum of 70 and a maximum of 110
                ' gives 336 and 528.
                settingRange.Min = FormatUtils.Format(CDbl(GetSettingValueByKey(RatedKey)) * CDbl(GetSettingValueByKey(SetpointMinKey)) / 100, GetSettingFormat(SetpointKey), "0")
                settingRange.Max = FormatUtils.Format(CDbl(GetSettingValueByKey(RatedKey)) * CDbl(GetSettingValueByKey(SetpointMaxKey)) / 100, GetSettingFormat(SetpointKey), "0")
                ' Update the screen object in memory
                Dim ctrlObj As ScreenObjectCollection.ScreenObjectItem = GetScreenObject(view.Name, ctrl.Name, view.ViewNameSuffix)
                UpdateObjDefMinMaxInMemory(ctrlObj, settingRange.Min, settingRange.Max)
                ' Check and update setting value if setting is out of new range
                Dim settingValue As Single = FormatUtils.Format(CSng(GetSettingValueByKey(SetpointKey)), GetSettingFormat(SetpointKey), "0")
                ' The stored setpoint is clamped to the bound it crosses: 540 against a maximum of
                ' 528 is saved as 528. A value already inside the range causes no write.
                If settingValue < settingRange.Min Then
                    SaveSettingByKey(SetpointKey, settingRange.Min.ToString)
                ElseIf settingValue > settingRange.Max Then
                    SaveSettingByKey(SetpointKey, settingRange.Max.ToString)
                End If
            End If

        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Same range computation and clamp as the control-based overload, but the screen object is
    ''' found by setting key in the active configuration data rather than by view and control name,
    ''' so no form is needed. Here the stored value is compared as a Double, where the other
    ''' overload uses a Single.
    ''' </summary>
    Public Sub UpdateSetpointRangeByKey(SetpointKey As String, RatedKey As String, SetpointMinKey As String,
          SetpointMaxKey As String) Implements IRegulation.UpdateSetpointRangeByKey
        Try
            Dim settingRange As New IRegulation.Range
            settingRange.Min = FormatUtils.Format(CDbl(GetSettingValueByKey(RatedKey)) * CDbl(GetSettingValueByKey(SetpointMinKey)) / 100, GetSettingFormat(SetpointKey), "0")
            settingRange.Max = FormatUtils.Format(CDbl(GetSettingValueByKey(RatedKey)) * CDbl(GetSettingValueByKey(SetpointMaxKey)) / 100, GetSettingFormat(SetpointKey), "0")
            ' Update the screen object in memory
            Dim ctrlObj As ScreenObjectCollection.ScreenObjectItem = Dac.GetWorkObject(SetpointKey, ActiveCCData)
            UpdateObjDefMinMaxInMemory(ctrlObj, settingRange.Min, settingRange.Max)
            ' Check and update setting value if setting is out of new range
            Dim settingValue As Double = FormatUtils.Format(CDbl(GetSettingValueByKey(SetpointKey)), GetSettingFormat(SetpointKey), "0")
            If settingValue < settingRange.Min Then
                SaveSettingByKey(SetpointKey, settingRange.Min.ToString)
            ElseIf settingValue > settingRange.Max Then
                SaveSettingByKey(SetpointKey, settingRange.Max.ToString)
            End If


        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Checks the text currently in the control, not the stored setting, against the two bands from
    ''' GetPFSetpointRange. The control is passed where an INumericControl is expected, so a control
    ''' without that interface raises a cast error, which the Catch logs. Empty or non-numeric text
    ''' is left alone. A numeric value outside both bands is replaced by saving "1" under
    ''' SetpointKey; the control's text itself is not changed here.
    ''' </summary>
    Public Sub UpdatePFSetpointRange(view As BaseView, ctrl As Control, SetpointKey As String, SetpointMinKey As String, SetpointMaxKey As String) Implements IRegulation.UpdatePFSetpointRange
        Try
            ' Get setpoint range
            Dim settingRange As IRegulation.PFRange = GetPFSetpointRange(ctrl, SetpointMinKey, SetpointMaxKey)

            ' Update setpoint setting value if setting is out of new range
            Dim setpointValue As String = ctrl.Text

            If (setpointValue <> "") Then
                If IsNumeric(setpointValue) Then
                    ' And and AndAlso bind tighter than Or, so this reads: below the lower band,
                    ' or strictly between the two bands, or above the upper band. With bands
                    ' −1…−0.5 and 0.5…1, the values 0.2 and 1.1 fail, while −0.7, −0.5 and 0.5
                    ' pass. Or does not short-circuit, so every conversion runs.
                    If (Convert.ToSingle(setpointValue) < Convert.ToSingle(settingRange.LowerBand.Min) Or
                       Convert.ToSingle(settingRange.LowerBand.Max) < Convert.ToSingle(setpointValue) AndAlso Convert.ToSingle(setpointValue) < Convert.ToSingle(settingRange.UpperBand.Min) Or
                       Convert.ToSingle(setpointValue) > Convert.ToSingle(settingRange.UpperBand.Max)) Then

                        ' Setpoint is not within one of the ranges, so set it to 1
                        SaveSettingByKey(SetpointKey, "1")
                    End If
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Keeps the min control's existing minimum and sets its maximum to the current value of the
    ''' paired max setting, so the lower-limit field cannot go above the upper limit. Only the
    ''' in-memory attributes change; no setting is written, and the setting text is converted to
    ''' Double implicitly.
    ''' </summary>
    Public Sub UpdateMinRange(view As BaseView, minCtrl As Control, SetpointMaxKey As String) Implements IRegulation.UpdateMinRange
        ' Get Default min/max value
        Dim ctrlObj As ScreenObjectCollection.ScreenObjectItem = GetScreenObject(view.Name, minCtrl.Name, view.ViewNameSuffix)
        UpdateObjDefMinMaxInMemory(ctrlObj, ctrlObj.ElementAttribute("").Minimum, GetSettingValueByKey(SetpointMaxKey))
    End Sub

    ''' <summary>
    ''' Mirror of UpdateMinRange: it keeps the control's own maximum and raises or lowers its
    ''' minimum to the paired min setting.
    ''' </summary>
    Public Sub UpdateMaxRange(view As BaseView, maxCtrl As Control, SetpointMinKey As String) Implements IRegulation.UpdateMaxRange
        ' Get Default min/max value
        Dim ctrlObj As ScreenObjectCollection.ScreenObjectItem = GetScreenObject(view.Name, maxCtrl.Name, view.ViewNameSuffix)
        UpdateObjDefMinMaxInMemory(ctrlObj, GetSettingValueByKey(SetpointMinKey), ctrlObj.ElementAttribute("").Maximum)
    End Sub

    ''' <summary>
    ''' Fixed bands of −1 to −0.5 and 0.5 to 1, leaving the open interval between −0.5 and 0.5
    ''' invalid; ValidateRatedPF uses them.
    ''' </summary>
    Public Function GetDefaultPFRange() As IRegulation.PFRange Implements IRegulation.GetDefaultPFRange
        Dim Range As New IRegulation.PFRange
        Range.LowerBand.Min = -1
        Range.LowerBand.Max = -0.5
        Range.UpperBand.Min = 0.5
        Range.UpperBand.Max = +1
        Return Range
    End Function

    ''' <summary>
    ''' The outer ends come from the control's device limits and the inner ends from two settings.
    ''' The value under SetpointPFMaxKey closes the lower band, and the value under SetpointPFMinKey
    ''' opens the upper band. With device limits −1 and 1 and settings −0.6 and 0.6, the valid
    ''' values are −1…−0.6 and 0.6…1.
    ''' </summary>
    Public Function GetPFSetpointRange(ctl As INumericControl, SetpointPFMinKey As String, SetpointPFMaxKey As String) As IRegulation.PFRange Implements IRegulation.GetPFSetpointRange
        Dim Range As New IRegulation.PFRange
        Range.LowerBand.Min = ctl.DeviceNumMin
        Range.LowerBand.Max = GetSettingValueByKey(SetpointPFMaxKey)
        Range.UpperBand.Min = GetSettingValueByKey(SetpointPFMinKey)
        Range.UpperBand.Max = ctl.DeviceNumMax
        Return Range
    End Function

    ''' <summary>
    ''' Applies the same three-part test as UpdatePFSetpointRange to the control's text. On failure
    ''' it cancels validation and attaches the message from BuildErrorMessage. The text must convert
    ''' with Convert.ToSingle, since there is no numeric check before the comparisons.
    ''' </summary>
    Public Sub ValidatePFSetpoint(ctl As INumericControl, SetpointPFMinKey As String, SetpointPFMaxKey As String, e As ValidatingEventArgs) Implements IRegulation.ValidatePFSetpoint
        Dim Range As IRegulation.PFRange = GetPFSetpointRange(ctl, SetpointPFMinKey, SetpointPFMaxKey)
        Dim PFSetPointValue As String = ctl.Text
        If (Convert.ToSingle(PFSetPointValue) < Convert.ToSingle(Range.LowerBand.Min) Or
           Convert.ToSingle(Range.LowerBand.Max) < Convert.ToSingle(PFSetPointValue) AndAlso Convert.ToSingle(PFSetPointValue) < Convert.ToSingle(Range.UpperBand.Min) Or
           Convert.ToSingle(PFSetPointValue) > Convert.ToSingle(Range.UpperBand.Max)) Then
            e.Cancel = True
            e.ShowErrorMessage = True
            Dim errMsg As String = BuildErrorMessage(Range, ctl)
            e.ErrorMessage = errMsg
        End If

    End Sub

    ''' <summary>
    ''' Same test against the fixed default bands, for the rated power factor rather than a
    ''' setpoint.
    ''' </summary>
    Public Sub ValidateRatedPF(ctl As INumericControl, e As ValidatingEventArgs) Implements IRegulation.ValidateRatedPF
        Dim Range As IRegulation.PFRange = GetDefaultPFRange()
        Dim PFSetPointValue As String = ctl.Text
        If (Convert.ToSingle(PFSetPointValue) < Convert.ToSingle(Range.LowerBand.Min) Or
           Convert.ToSingle(Range.LowerBand.Max) < Convert.ToSingle(PFSetPointValue) AndAlso Convert.ToSingle(PFSetPointValue) < Convert.ToSingle(Range.UpperBand.Min) Or
           Convert.ToSingle(PFSetPointValue) > Convert.ToSingle(Range.UpperBand.Max)) Then
            e.Cancel = True
            e.ShowErrorMessage = True
            Dim errMsg As String = BuildErrorMessage(Range, ctl)
            e.ErrorMessage = errMsg
        End If
    End Sub

    Public Function GetRatedVoltage(type As IRegulation.RatingType) As Double Implements IRegulation.GetRatedVoltage
        Select Case type
            Case IRegulation.RatingType.Generator
                Return Convert.ToDouble(GetSettingValue("GenVoltConfig.Rated Primary LL"))
            Case IRegulation.RatingType.Bus
                Return Convert.ToDouble(GetSettingValue("BusVoltConfig.Rated Primary LL"))
            Case IRegulation.RatingType.Field
                Return Convert.ToDouble(GetSettingValue("VFieldConfig.Rated Field Volt FullLoad"))
            Case Else
                Return Convert.ToDouble(GetSettingValue("GenVoltConfig.Rated Primary LL"))
        End Select
    End Function

    ''' <summary>
    ''' Generator current is derived, not stored: value(505000002)×1000 ÷ (value(501000004)×√3), the
    ''' three-phase current relation. For 500 and 480 this gives 500000 ÷ 831.4 ≈ 601.4. Bus has no
    ''' case of its own and takes the generator formula through Case Else; Field reads a stored
    ''' setting.
    ''' </summary>
    Public Function GetRatedCurrent(type As IRegulation.RatingType) As Double Implements IRegulation.GetRatedCurrent
        Select Case type
            Case IRegulation.RatingType.Generator
                Return CDbl(GetSettingValueByKey("505000002")) * 1000 / (CDbl(GetSettingValueByKey("501000004")) * Math.Sqrt(3))
            Case IRegulation.RatingType.Field
                Return Convert.ToDouble(GetSettingValue("IFieldConfig.Rated Field Curr FullLoad"))
            Case Else
                Return CDbl(GetSettingValueByKey("505000002")) * 1000 / (CDbl(GetSettingValueByKey("501000004")) * Math.Sqrt(3))
        End Select
    End Function

    Public Function GetRatedKVA() As Double Implements IRegulation.GetRatedKVA
        Return Convert.ToDouble(GetSettingValue("GenBusConfig.RatedKVA"))
    End Function

    Public Function GetRatedKW() As Double Implements IRegulation.GetRatedKW
        Return Convert.ToDouble(GetSettingValue("GenBusConfig.RatedKW"))
    End Function

    Public Function GetNominalFrequency() As Double Implements IRegulation.GetNominalFrequency
        Return Convert.ToDouble(GetSettingValue("SystemConfig.NOM_FREQ"))
    End Function

    ''' <summary>
    ''' Builds a multi-line message. It starts with the rejected text, then adds one reason line
    ''' chosen by the control's current error type, with no line for any other type. Both bands
    ''' follow, upper band first, and finally the step size when the increment is numeric. With the
    ''' default bands it lists "0.5 to 1", then "or", then "-1 to -0.5".
    ''' </summary>
    Public Function BuildErrorMessage(pfRange As IRegulation.PFRange, ctrl As INumericControl) As String Implements IRegulation.BuildErrorMessage

        Dim errorMesg As New StringBuilder
        errorMesg.Append(String.Format(MLString.ml_string(6987, "Value [{0}] is invalid!"), ctrl.Text) & vbCrLf & vbCrLf)
        Select Case ctrl.GetErrorType

            Case NumericErrorType.Increment
                errorMesg.Append(MLString.ml_string(6988, "The input value has an invalid increment.") & vbCrLf & vbCrLf)

            Case NumericErrorType.OutOfRange
                errorMesg.Append(MLString.ml_string(6989, "The input value is out of range!") & vbCrLf & vbCrLf)

            Case NumericErrorType.NonNumeric
                errorMesg.Append(MLString.ml_string(6990, "The input is not numeric!") & vbCrLf & vbCrLf)
        End Select

        With ctrl
            errorMesg.Append(MLString.ml_string(6991, "Select a value between:") & vbCrLf & vbCrLf)
            errorMesg.Append(pfRange.UpperBand.Min & MLString.ml_string(6992, " to ") & pfRange.UpperBand.Max & vbCrLf)
            errorMesg.Append(MLString.ml_string(6993, "or") & vbCrLf)
            errorMesg.Append(pfRange.LowerBand.Min & MLString.ml_string(6992, " to ") & pfRange.LowerBand.Max & vbCrLf & vbCrLf)
            If IsNumeric(.DeviceNumIncrement) Then
                errorMesg.Append(String.Format(MLString.ml_string(6994, "Step Value: {0}"), .DeviceNumIncrement) & vbCrLf)
            End If
        End With
        Return errorMesg.ToString
    End Function

#Region "IAutoTune"
    ''' <summary>
    ''' Always allows auto-tuning and returns an empty reason; the meter controller is not
    ''' consulted.
    ''' </summary>
    Public Function CanStartAutoTune(bc As BaseMeterController, ByRef reason As String) As Boolean Implements IAutoTune.CanStartAutoTune
        reason = String.Empty
        Return True
    End Function

    ''' <summary>
    ''' Private, so reachable only through the IRegulation interface; it always reports the
    ''' generator field.
    ''' </summary>
    Private ReadOnly Property FieldSelection As IRegulation.FieldType Implements IRegulation.FieldSelection
        Get
            Return IRegulation.FieldType.GenField
        End Get
    End Property

    ''' <summary>
    ''' The three auto-tune keys are resolved by setting name at call time through GetSettingKey.
    ''' </summary>
    Public Function GetSelfTuneModeKey() As String Implements IAutoTune.GetSelfTuneModeKey
        Return GetSettingKey("SelfTuningParams.Self Tune Mode")
    End Function
    Public Function GetVtDataKey() As String Implements IAutoTune.GetVtDataKey
        Return GetSettingKey("SelfTuningData.Vt Data Stream")
    End Function
    Public Function GetVrDataKey() As String Implements IAutoTune.GetVrDataKey
        Return GetSettingKey("SelfTuningData.Vr Data Stream")
    End Function
    ''' <summary>
    ''' A quarter of one nominal cycle in seconds, for example 1/50/4 = 0.005 s at 50 Hz. It is the
    ''' same formula as GetRTMSampleRate but reads the frequency separately.
    ''' </summary>
    Public Function GetAutoTuneSampleRateInSec() As Single Implements IAutoTune.GetAutoTuneSampleRateInSec
        Dim frequency As String = GetSettingValueByKey(AppCommonKeys.NominalFrequency)
        Return 1 / CSng(frequency) / 4
    End Function

    ''' <summary>
    ''' Fixed 100 ms, independent of the poll rate stored in user settings.
    ''' </summary>
    Public Function GetAutoTunePollRateInMs() As Integer Implements IAutoTune.GetAutoTunePollRateInMs
        Return 100
    End Function

    ''' <summary>
    ''' Writes the limits only into the element attribute under the empty name; if that attribute is
    ''' missing, the call does nothing. workObject itself must not be Nothing. Changes stay in
    ''' memory, and callers that must keep the stored value in range clamp it afterwards themselves.
    ''' </summary>
    Public Sub UpdateObjDefMinMaxInMemory(workObject As ScreenObjectCollection.ScreenObjectItem, Min As Double, Max As Double)
        If Not workObject.ElementAttribute("") Is Nothing Then
            With workObject.ElementAttribute("")
                .Minimum = Min
                .Maximum = Max
            End With
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Overloads the base Rules member with the concrete AppRules type; the setter replaces the
    ''' object that CustomAppRules also returns.
    ''' </summary>
    Public Overloads Property Rules() As AppRules
        Get
            Return _rules
        End Get
        Set(Value As AppRules)
            _rules = Value
        End Set
    End Property

#Region "IRTM"

    ''' <summary>
    ''' Quarter-cycle period without the sample-time multiplier that GetSampleRateInSec applies.
    ''' </summary>
    Public Function GetRTMSampleRate() As Single
        Dim nominalFreq As String = GetSettingValueByKey(AppCommonKeys.NominalFrequency)
        Return 1 / CSng(nominalFreq) / 4
    End Function

#End Region

#Region "IAutoTune - continue"

    ''' <summary>
    ''' Delegates so that the auto-tune and real-time base rates stay identical.
    ''' </summary>
    Public Function GetAutoTuneSampleRate() As Single
        Return GetRTMSampleRate()
    End Function

#End Region

#Region "Labels"

    ''' <summary>
    ''' Read afresh from the runtime store on each access; NumInputs and NumOutputs fetch the whole
    ''' array again just to count it.
    ''' </summary>
    Public ReadOnly Property InputLabels() As String() Implements IConfigInputOutputElement.InputLabels
        Get
            ' Build the input labels from the setting values on the screen            
            Return GetRTSettingValuesByKey(AppCommonKeys.InputLabels)
        End Get
    End Property

    Public ReadOnly Property OutputLabels() As String() Implements IConfigInputOutputElement.OutputLabels
        Get
            ' Build the output labels from the setting values on the screen            
            Return GetRTSettingValuesByKey(AppCommonKeys.OutputLabels)
        End Get
    End Property

    Public ReadOnly Property NumInputs As Integer Implements IConfigInputOutputElement.NumInputs
        Get
            Return InputLabels().Length
        End Get
    End Property

    Public ReadOnly Property NumOutputs As Integer Implements IConfigInputOutputElement.NumOutputs
        Get
            Return OutputLabels().Length
        End Get
    End Property

#End Region

#Region "Inherited"

    ''' <summary>
    ''' Passes this domain to AppSecurity; Security returns Nothing until this has run.
    ''' </summary>
    Protected Overrides Sub InitSecurity()
        _security = New AppSecurity(Me)
    End Sub

    ''' <summary>
    ''' Uses the version of the assembly that contains this class, wrapped in a BaslerVersion.
    ''' </summary>
    Protected Overrides Sub InitVersionInfo()
        Dim name As AssemblyName = Assembly.GetExecutingAssembly().GetName()
        Dim version = New Utilities.VersionUtils.BaslerVersion(name.Version, 3)
        _version = version
        name = Nothing
        version = Nothing
    End Sub

    ''' <summary>
    ''' Registers two diagnostic entries, each bound to a private handler in this class:
    ''' ShowSystemTable and ShowRegisteredMetering.
    ''' </summary>
    Protected Overrides Sub InitAppSpecificTests()
        MyBase.AddAppSpecificTest(New EventsController.AppSpecificTest(
                              "Show System Table", AddressOf ShowSystemTable, False, False))
        MyBase.AddAppSpecificTest(New EventsController.AppSpecificTest("Registered Metering Test", AddressOf ShowRegisteredMetering, False, False))
    End Sub

    ''' <summary>
    ''' Runs binary-point setup before rule setup, then builds the alarm rules and the attributes
    ''' helper. AlarmRules and GetConfigurationMembership depend on those last two fields.
    ''' </summary>
    Protected Overrides Sub InitRules()
        AppCommonBinaryPoints.Initialize(Me)
        _rules.Initialize(Me)

        ' Initialize Alarm List
        InitializeAlarmRules()

        _attributesHelper = New ElementAttributesHelper(Me)

    End Sub

#End Region

#Region "IEthernetApp"

    ''' <summary>
    ''' Fixed Ethernet setting keys; unlike the metering keys, they do not vary with the connection
    ''' method.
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
    ''' No DNS keys are provided; callers receive Nothing rather than an empty array.
    ''' </summary>
    Public ReadOnly Property GetDNSkeys As String() Implements IEthernetApp.GetDNSkeys
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Save and activate use the shared CommonKeys values instead of device-specific keys.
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
    ''' True means the function is turned off for the current style. Each case reads one style
    ''' character by position in STYLE_NUMBER_NAMES and compares it with a letter or digit.
    ''' elementName and dataType are not used, and unlisted functions return False. For example,
    ''' position 1 must hold "P" for Power to stay enabled.
    ''' </summary>
    Public ReadOnly Property IsFunctionDisabledbyStyle([function] As FunctionListEnum,
                                                      Optional elementName As String = "",
                                                      Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.None) As Boolean _
                                                        Implements IFunctionDisabledApp.IsFunctionDisabledbyStyle
        Get
            Dim ret As Boolean = False

            Select Case [function]

                Case FunctionListEnum.All
                    ret = True

                ' SecondAutoRegulation and SecondStageRegulation test the same character in
                ' opposite ways, so for any value at position 2 exactly one of them is disabled.
                Case FunctionListEnum.SecondAutoRegulation
                    Dim StyleNumPosition As Integer = 2
                    If GetSettingValue(Domain.STYLE_NUMBER_NAMES(StyleNumPosition)) = "A" Then
                        ret = True
                    End If

                Case FunctionListEnum.SecondStageRegulation
                    Dim StyleNumPosition As Integer = 2
                    If GetSettingValue(Domain.STYLE_NUMBER_NAMES(StyleNumPosition)) <> "A" Then
                        ret = True
                    End If

                ' Controls is reported as disabled for every style.
                Case FunctionListEnum.Controls
                    Dim StyleNumPosition As Integer = 0
                    GetSettingValue(Domain.STYLE_NUMBER_NAMES(StyleNumPosition))
                    ret = True

                Case FunctionListEnum.Power
                    Dim StyleNumPosition As Integer = 1
                    If GetSettingValue(Domain.STYLE_NUMBER_NAMES(StyleNumPosition)) <> "P" Then
                        ret = True
                    End If

                Case FunctionListEnum.USB
                    Dim StyleNumPosition As Integer = 5
                    If GetSettingValue(Domain.STYLE_NUMBER_NAMES(StyleNumPosition)) <> "2" Then
                        ret = True
                    End If

                Case FunctionListEnum.Orientation
                    Dim StyleNumPosition As Integer = 6
                    If GetSettingValue(Domain.STYLE_NUMBER_NAMES(StyleNumPosition)) <> "B" Then
                        ret = True
                    End If
                Case FunctionListEnum.RTD
                    Dim StyleNumPosition As Integer = 7
                    If GetSettingValue(Domain.STYLE_NUMBER_NAMES(StyleNumPosition)) <> "2" Then
                        ret = True
                    End If
                ' ChassisStyle reads the same position-8 character that CurrentOutput parses as an
                ' enum name.
                Case FunctionListEnum.ChassisStyle
                    Dim StyleNumPosition As Integer = 8
                    If GetSettingValue(Domain.STYLE_NUMBER_NAMES(StyleNumPosition)) <> "S" Then
                        ret = True
                    End If
            End Select

            Return ret
        End Get
    End Property

    ''' <summary>
    ''' Always empty for this device, whatever data type is passed.
    ''' </summary>
    Public ReadOnly Property DeviceNameWithApplication(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.None) As String Implements IFunctionDisabledApp.DeviceNameWithApplication
        Get
            Return ""
        End Get
    End Property
#End Region

#Region "ICustomCurveApp"

    ''' <summary>
    ''' The custom-curve members do nothing for this device: loading yields Nothing, sending reports
    ''' False, and GetAxisRange throws on every call.
    ''' </summary>
    Public Function LoadCurveFromMemory(tableType As ICustomCurveApp.TableCurveTypeEnum, tableNum As Integer, taginfo As String) As PointPairList Implements ICustomCurveApp.LoadCurveFromMemory
        Return Nothing
    End Function

    Public Function SendAndSaveCurve(tableType As ICustomCurveApp.TableCurveTypeEnum,
                                     tableNum As Integer, points As PointPairList, sendAndSaveDel As BaseDomain.SendAndSaveDelegate, totalPoints As Integer, invalidValue As String) As Boolean _
                                     Implements ICustomCurveApp.SendAndSaveCurve
        Return False
    End Function

    Public Function GetAxisRange(tableType As ICustomCurveApp.TableCurveTypeEnum, tableNum As Integer, axisType As ICustomCurveApp.AxisEnum) As ICustomCurveApp.Range Implements ICustomCurveApp.GetAxisRange
        Throw New ApplicationException(MLString.ml_string(6995, "Invalid table type passed in."))
    End Function

#End Region

#Region "IRegisteredMetering"

    ''' <summary>
    ''' Starts True; the property setter below acts only when the value changes.
    ''' </summary>
    Private _enableRegisteredMetering As Boolean = True
    ''' <summary>
    ''' Turning the flag on calls Connect on the registered meter controller, and turning it off
    ''' calls Reset. Assigning the current value again triggers neither. The field is updated before
    ''' the call, so SupportsRegisteredMetering already reflects the new value while Connect or
    ''' Reset runs.
    ''' </summary>
    Friend Property EnableRegisteredMetering As Boolean Implements IDECS_150.EnableRegisteredMetering
        Get
            Return _enableRegisteredMetering
        End Get
        Set(value As Boolean)
            Dim oldValue As Boolean = _enableRegisteredMetering
            _enableRegisteredMetering = value
            If Not value.Equals(oldValue) Then
                If value Then
                    RegisteredMeterController.Connect()
                Else
                    RegisteredMeterController.Reset()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Opens the registered-metering dialog modally, owned by the main view and given this domain;
    ''' Using disposes it when it closes.
    ''' </summary>
    Private Sub ShowRegisteredMetering(ByVal sender As Object, ByVal e As ItemClickEventArgs)

        Using dlg As New RegisteredMeteringDialog
            dlg.ShowDialog(MainMDIViewController.View, Me)
        End Using

    End Sub

    ''' <summary>
    ''' Every connection-dependent metering key follows this pattern: a serial form 6002402xx and a
    ''' USB form 6002401xx that share the last two digits. When the device is disconnected, or
    ''' connected any other way, the getter returns an empty string.
    ''' </summary>
    Public ReadOnly Property AddFastMeteringKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.AddFastMeteringKey
        Get
            If IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.Serial
                        Return "600240208"
                    Case IConnection.ConnectionMethod.USB
                        Return "600240108"
                End Select
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property AddFastMeteringHighKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.AddFastMeteringHighKey
        Get
            If IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.Serial
                        Return "600240209"
                    Case IConnection.ConnectionMethod.USB
                        Return "600240109"
                End Select
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property AddFastMeteringLowKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.AddFastMeteringLowKey
        Get
            If IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.Serial
                        Return "600240211"
                    Case IConnection.ConnectionMethod.USB
                        Return "600240111"
                End Select
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property AddFastMeteringMedKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.AddFastMeteringMedKey
        Get
            If IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.Serial
                        Return "600240210"
                    Case IConnection.ConnectionMethod.USB
                        Return "600240110"
                End Select
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ClearFastMeteringKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.ClearFastMeteringKey
        Get
            If IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.Serial
                        Return "600240204"
                    Case IConnection.ConnectionMethod.USB
                        Return "600240104"
                End Select
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property RemoveFastMeteringKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.RemoveFastMeteringKey
        Get
            If IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.Serial
                        Return "600240212"
                    Case IConnection.ConnectionMethod.USB
                        Return "600240112"
                End Select
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property RemoveFastMeteringHighKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.RemoveFastMeteringHighKey
        Get
            If IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.Serial
                        Return "600240213"
                    Case IConnection.ConnectionMethod.USB
                        Return "600240113"
                End Select
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property RemoveFastMeteringLowKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.RemoveFastMeteringLowKey
        Get
            If IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.Serial
                        Return "600240215"
                    Case IConnection.ConnectionMethod.USB
                        Return "600240115"
                End Select
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property RemoveFastMeteringMedKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.RemoveFastMeteringMedKey
        Get
            If IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.Serial
                        Return "600240214"
                    Case IConnection.ConnectionMethod.USB
                        Return "600240114"
                End Select
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ResetFastMeteringKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.ResetFastMeteringKey
        Get
            If IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.Serial
                        Return "600240200"
                    Case IConnection.ConnectionMethod.USB
                        Return "600240100"
                End Select
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Mirrors EnableRegisteredMetering, so toggling that property also changes what this reports.
    ''' </summary>
    Public ReadOnly Property SupportsRegisteredMetering As Boolean Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.SupportsRegisteredMetering
        Get
            Return EnableRegisteredMetering
        End Get
    End Property

    ''' <summary>
    ''' Clears earlier registrations and registers the current metering views, then adds three
    ''' global keys at high priority.
    ''' </summary>
    Public Sub InitializeRegisteredMetering() Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.InitializeRegisteredMetering

        RegisteredMeterController.ClearRegisteredMetering()
        RegisteredMeterController.RegisterMeteringViews(MainMdiViewController.MeteringControllers.Controllers)

        Dim globalKeys As New List(Of String)
        globalKeys.Add("600230000")
        globalKeys.Add(AppCommonKeys.FREQ)
        globalKeys.Add(AppCommonKeys.ACTUAL_RATED_SPEED_RPM)
        RegisteredMeterController.RegisterGlobalKeys(globalKeys, RegisteredMeteringController.MeteringPriority.High)

    End Sub

#End Region

#Region "IUFLimiter"

    ''' <summary>
    ''' Fixed key returned to the IUFLimiter interface.
    ''' </summary>
    Public ReadOnly Property UFLowLimiterKey As String Implements IUFLimiter.UFLowLimiterKey
        Get
            Return "200050030"
        End Get
    End Property

#End Region

#Region "RegisteredBinaryPoints"

    ''' <summary>
    ''' Auto-property that defaults to True; unlike EnableRegisteredMetering, changing it triggers
    ''' no connect or reset.
    ''' </summary>
    Friend Property EnableRegisteredBinaryPoints As Boolean = True Implements IDECS_150.EnableRegisteredBinaryPoints

    ''' <summary>
    ''' This key and ReadBinaryPointsKey are fixed and returned even when disconnected, unlike the
    ''' map and register keys, which depend on the connection method.
    ''' </summary>
    Public ReadOnly Property AllBinaryPointsKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.AllBinaryPointsKey
        Get
            Return "600160007"
        End Get
    End Property

    Public ReadOnly Property ClearBinaryPointMapKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.ClearBinaryPointMapKey
        Get
            If IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.Serial
                        Return "600240217"
                    Case IConnection.ConnectionMethod.USB
                        Return "600240117"
                End Select
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ReadBinaryPointsKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.ReadBinaryPointsKey
        Get
            Return "600240000"
        End Get
    End Property

    Public ReadOnly Property RegisterBinaryPointsKey As String Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.RegisterBinaryPointsKey
        Get
            If IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.Serial
                        Return "600240216"
                    Case IConnection.ConnectionMethod.USB
                        Return "600240116"
                End Select
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property SupportsRegisteredBinaryPoints As Boolean Implements Basler.IXSATRO.MainLibrary.IRegisteredMetering.SupportsRegisteredBinaryPoints
        Get
            Return EnableRegisteredBinaryPoints
        End Get
    End Property

#End Region

#Region "IConfigElement"
    ''' <summary>
    ''' The parameterless form passes SettingCollectionTypeEnum.None, so it reads configuration
    ''' values, not runtime ones.
    ''' </summary>
    Public ReadOnly Property ConfigurableElementLabels As String() Implements IConfigElement.ConfigurableElementLabels
        Get
            Return Me.ConfigurableElementLabels(SettingsCollection.SettingCollectionTypeEnum.None)
        End Get
    End Property

    ''' <summary>
    ''' Only Runtime selects the runtime store; every other type, None included, reads configuration
    ''' values.
    ''' </summary>
    Public ReadOnly Property ConfigurableElementLabels(dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As String() Implements IDECS_150.ConfigurableElementLabels
        Get
            If dataType = SettingsCollection.SettingCollectionTypeEnum.Runtime Then
                Return GetRTSettingValuesByKey(AppCommonKeys.ConfigurableElementLabels)
            Else
                Return GetSettingValuesByKey(AppCommonKeys.ConfigurableElementLabels)
            End If
        End Get
    End Property

#End Region

#Region "IConfigProtect"
    ''' <summary>
    ''' The parameterless protection labels read the runtime store, whereas the parameterless
    ''' element labels above read configuration values.
    ''' </summary>
    Public ReadOnly Property ConfigurableProtectionLabels As String() Implements IConfigProtect.ConfigurableProtectionLabels
        Get
            Return GetRTSettingValuesByKey(AppCommonKeys.ConfigProtectionLabels)
        End Get
    End Property

    Public ReadOnly Property ConfigurableProtectionLabels(dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As String()
        Get
            If dataType = SettingsCollection.SettingCollectionTypeEnum.Runtime Then
                Return GetRTSettingValuesByKey(AppCommonKeys.ConfigProtectionLabels)
            Else
                Return GetSettingValuesByKey(AppCommonKeys.ConfigProtectionLabels)
            End If
        End Get
    End Property
#End Region

#Region "Overrides"
    ''' <summary>
    ''' Reports no setting groups for this device.
    ''' </summary>
    Public Overrides ReadOnly Property NUM_SETTING_GROUPS As Integer
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' The transfer limits given to the base class come from the constants at the top of the class.
    ''' </summary>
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

    ''' <summary>
    ''' Name of the setting that identifies the device; SaveSetting compares incoming runtime data
    ''' against it to decide when to refresh the main window caption.
    ''' </summary>
    Public Overrides ReadOnly Property DeviceIDSettingName As String
        Get
            Return "DeviceName"
        End Get
    End Property

    Public Overrides ReadOnly Property DatabaseStrings As IDatabaseStrings
        Get
            Return _databaseStrings
        End Get
    End Property

    ''' <summary>
    ''' Passes the shared system-units key to the base lookup together with the caller's store
    ''' selection.
    ''' </summary>
    Public Overloads Overrides ReadOnly Property SystemUnits(Optional settingType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.None) As IApplication.SystemUnitModes
        Get
            Return MyBase.SystemUnits(AppCommonKeys.SystemUnits, settingType)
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

    Public Overrides ReadOnly Property Version As Utilities.VersionUtils.BaslerVersion
        Get
            Return _version
        End Get
    End Property

    ''' <summary>
    ''' Language and font information are not used, and forceRead has no effect.
    ''' </summary>
    Public Overrides ReadOnly Property UseLanguageInfo(Optional forceRead As Boolean = False) As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property UseFontInfo(Optional forceRead As Boolean = False) As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Opens the connection through ServiceManager with the ten-second real-time timeout; the other
    ''' arguments are fixed False and Nothing values.
    ''' </summary>
    Protected Overrides Function CreateConnection(connMethod As IConnection.ConnectionMethod,
                                                  deviceParams As DeviceDirectory) As Boolean

        Return ServiceManager.CreateConnection(connMethod, deviceParams, False, Nothing, False,
                                               DEFAULT_METERING_RT_THREAD_TIMOUT)

    End Function

    ''' <summary>
    ''' Releases the main objects; afterwards Security, Rules, CustomAppRules, Version and
    ''' DatabaseStrings return Nothing.
    ''' </summary>
    Protected Overrides Sub DestroyObjects()
        _security = Nothing
        _rules = Nothing
        _mainMDIViewController = Nothing
        _version = Nothing
        _databaseStrings = Nothing
    End Sub

    ''' <summary>
    ''' Same timeout for every connection method; connMethod is ignored.
    ''' </summary>
    Public Overrides Function GetRTThreadTimeoutMsec(connMethod As IConnection.ConnectionMethod) As Integer
        Return DEFAULT_METERING_RT_THREAD_TIMOUT
    End Function

    ''' <summary>
    ''' Adds a 750 ms delay entry for serial and one for USB; no other method gets an entry here.
    ''' </summary>
    Protected Overrides Sub InitSpecialRTThreadDelaysMs()
        _specialRTThreadDelaysMs.Add(IConnection.ConnectionMethod.Serial, 750)
        _specialRTThreadDelaysMs.Add(IConnection.ConnectionMethod.USB, 750)
    End Sub

    ''' <summary>
    ''' Offers a single firmware filter entry and returns False, declining multi-file firmware
    ''' selection.
    ''' </summary>
    Public Overrides Function AllowMultipleFirmwareFileSelection(ByRef fileFilter() As String) As Boolean
        fileFilter = {"DECS-150 Firmware"}
        Return False
    End Function

    ''' <summary>
    ''' When connected by a method other than USB, the base upload starts without a prompt. In every
    ''' other case, including no connection, a message asks the user to keep only one such USB
    ''' device attached, and the upload goes ahead unless Cancel is chosen. OrElse shows the message
    ''' only when the first test is False. When disconnected, ConnectMethod is never read.
    ''' </summary>
    Protected Overrides Sub CommUploadDeviceFilesCommand()

        If (Not IsConnected OrElse ServiceManager.Comm.ConnectMethod <> IConnection.ConnectionMethod.USB) AndAlso IsConnected _
            OrElse Utilities.CustomMessageBoxController.ShowMessage(
                                                                               MLString.ml_string(8094, "If you wish to upload firmware to the DECS-150 using USB, please verify that only one Basler USB Device is connected."),
                                                                               "", "IXSATROPlus®", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, False, True) <> DialogResult.Cancel Then

            MyBase.CommUploadDeviceFilesCommand()

        End If

    End Sub

    ''' <summary>
    ''' Builds and initializes a fresh DeviceLogicRules on each call; nothing is cached.
    ''' </summary>
    Public Overrides Function GetDeviceLogicRules() As IDeviceLogicRules
        Dim logicRules As New DeviceLogicRules
        logicRules.Initialize(Me)
        Return logicRules
    End Function

#End Region

#Region "Configuration Attribute"

    ''' <summary>
    ''' Delegates to the helper created in InitRules, so it needs InitRules to have run.
    ''' </summary>
    Public Overrides Function GetConfigurationMembership(settingName As String, attributeName As String) As String

        Return _attributesHelper.GetConfigurationMembership(settingName, attributeName)

    End Function
#End Region

#Region "ProtocolControllerEvents"

    ''' <summary>
    ''' Receives raw bytes for a device address and stores them as text. An address missing from
    ''' Dac.SettingKeys is dropped, and so is one whose object ID has no screen object in the active
    ''' configuration data. Drops and exceptions are logged only for non-realtime data, so realtime
    ''' traffic for unknown addresses passes silently.
    ''' </summary>
    Protected Overrides Sub SaveSetting(address As String, value() As Byte, isRealTimeSetting As Boolean)

        Try

            If Not Dac.SettingKeys.ContainsKey(address) Then
                If (Not isRealTimeSetting) Then
                    log.VerboseFormat("Error Saving Setting, Invalid Key: {0}", address)
                End If
                Return
            End If

            Dim objId As String = Dac.SettingKeys(address).ObjectId

            Dim ctrl As ScreenObjectCollection.ScreenObjectItem = Dac.ScreenObjects(objId, ActiveCCData)

            If ctrl Is Nothing Then
                If (Not isRealTimeSetting) Then
                    log.VerboseFormat("Error Saving Setting, Invalid Object ID: {0}", objId)
                End If
                Return
            End If

            Dim settingName As String
            Dim dataType As DeviceDataType

            ' A screen object can carry a different key from the incoming address; in that case
            ' the name and data type are looked up by address instead of taken from the object.
            If ctrl.SettingKey <> address Then
                settingName = GetSettingName(address)
                dataType = GetSettingDataType(address)
            Else
                settingName = ctrl.SettingName
                dataType = ctrl.SettingDataType
            End If

            ' The bytes are rendered as hex and then decoded to text according to the setting's
            ' data type.
            Dim settingValue As String = BinaryUtils.ConvertHexToAscii(BinaryUtils.ByteArrayToHex(value), dataType, True)

            If (isRealTimeSetting) Then

                ' Compared before SaveRTSetting, because afterwards the stored value would already
                ' equal the new one; the caption is refreshed only when the device name actually
                ' changes. AndAlso limits the RTSettings lookup to the device-name setting.
                Dim updateDeviceID As Boolean = (settingName = DeviceIDSettingName _
                    AndAlso Dac.RTSettings(settingName).Data <> settingValue)

                SaveRTSetting(settingName, settingValue)

                If (updateDeviceID) Then
                    SetMainFormCaption()
                End If

            Else

                ' Configuration data goes through the two-argument, name-based SaveSetting, not
                ' back into this override.
                SaveSetting(settingName, settingValue)

            End If


        Catch ex As Exception
            If (Not isRealTimeSetting) Then
                log.Error("Key: {0}, Value: {1}; {2}", address, BinaryUtils.ByteArrayToHex(value), ex.Message)
                log.Error(ex)
            End If
        End Try

    End Sub

#End Region

#Region "Diagnostic - System Table"

    ''' <summary>
    ''' Creates a report controller for the system table and adds it to MeterControllers. It then
    ''' docks the view on the right of the metering panel and sets its titles. Each click opens
    ''' another instance.
    ''' </summary>
    Private Sub ShowSystemTable(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        Dim reportsTitle As String = MLString.ml_string(4479, "System Table")
        Dim mc = CType(New ReportController, BaseMeterController)
        mc.Initialize(Me, "STF", reportsTitle, "ReportView", "ReportController")

        Dim view As BaseView = mc.View

        view.ToolTipText = reportsTitle
        MeterControllers.Add(mc)

        view.Show(MainMDIViewController.View.uiMeteringDockPanel, WeifenLuo.WinFormsUI.Docking.DockState.DockRight)

        view.Text = reportsTitle
        view.TabText = reportsTitle
        view.Tag = String.Empty

    End Sub

#End Region


#Region "I25"
    ''' <summary>
    ''' Returns a new array of five setting names on each access.
    ''' </summary>
    Public ReadOnly Property _25EnableList As String() Implements I25App._25EnableList
        Get
            Return {"MainGroupPhaseAngle", "SensingGroupAngleComp", "MainGroupSlipFreq", "MainGroupVoltageDiff", "MainGroupVs>Vd"}
        End Get
    End Property
#End Region

#Region "IAlarmListApp"

    Public ReadOnly Property AlarmRules As GridSettingsRules Implements IAlarmListApp.AlarmRules
        Get
            Return _alarmRules
        End Get
    End Property

    ''' <summary>
    ''' Loads the alarm collection from the AlarmSettings table against the device's binary points.
    ''' The rules get one grid column built from four fixed keys under the Report heading, plus the
    ''' Alarm Name label. Each call replaces both fields.
    ''' </summary>
    Public Sub InitializeAlarmRules(Optional currentCCData As DeviceCCData = Nothing) Implements IAlarmListApp.InitializeAlarmRules
        If currentCCData Is Nothing Then
            currentCCData = ActiveCCData
        End If

        Dim TitleString = MLString.ml_string(4480, "Alarm Settings")
        Dim BaseSettingGroupName = "DynamicAlarms"
        _alarmCollection = New GridSettingsCollection(Me, TitleString, BaseSettingGroupName)
        _alarmCollection.LoadDatabaseList(DatabaseFileNamenPath, "AlarmSettings", Dac.BinaryPoints)
        Dim x(0) As GridSettingColumn
        Dim AlarmNameStr = MLString.ml_string(4482, "Alarm Name")
        Dim ReportStr = MLString.ml_string(4483, "Report")
        x(0) = New GridSettingColumn("600290002", "600290000", "600290005", "600290006", ReportStr)
        _alarmRules = New GridSettingsRules(_alarmCollection, x, Me, BaseSettingGroupName, AlarmNameStr)

    End Sub

#End Region

End Class
