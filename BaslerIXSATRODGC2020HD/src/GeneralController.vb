' Controllers for general settings screens that enable or disable controls from plugin queries
' about device configuration. These queries include tie breaker mode, ECU and DTC support, fuel
' level function, sender type, analog input mode and battery charger CAN types. Most controllers
' refresh their state in ControlsUpdated. The analog input controller also registers a rule on its
' mode selector and maps its view suffix to an input number during Initialize. The counter name
' validator replaces a blank name with "0".
Imports Basler.Comm
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.LogicLibrary
Imports AnalogInputMode = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.AnalogInputMode
Imports AnalogInputs = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.AnalogInputs
Imports BatteryChargerCanbusTypes = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.BatteryChargerCanbusTypes
Imports FuelLevelFunctions = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.FuelLevelFunctions
Imports Senders = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.Senders
Imports System.ComponentModel

#Region "AppAutoTrackingController"

''' <summary>
''' Auto tracking is disabled when AUTO_SYNC_CHECK is disabled by style, and the device-settings
''' message is always the one shown.
''' </summary>
Public Class AppAutoTrackingController : Inherits ScreenLibrary.AutoTrackingController

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.AUTO_SYNC_CHECK)
    End Function

End Class

#End Region

#Region "Alarm Settings Controller"

Public Class AlarmSettingsController : Inherits AppController

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.ALARM_SETTINGS)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

    ''' <summary>
    ''' Reads the plugin's ECU support on every access, so the coolant level controls follow the
    ''' current configuration.
    ''' </summary>
    Private ReadOnly Property CheckEcuSupport() As Boolean
        Get
            Return Plugin.EcuSupport()
        End Get
    End Property

    Private Sub CheckDtcSupport()
        ' Active DTC alarms need DTC support and also need no tie breaker to be configured.
        SetEnabled("ActiveDTC", Not Plugin.TieBreakerConfigured() AndAlso Plugin.DtcSupport())
    End Sub

    Private Sub CheckFuelLevelFunction()
        ' Low fuel level is enabled only when the fuel level function is Fuel_Level and no tie
        ' breaker is configured.
        Dim enabled As Boolean = (Plugin.FuelLevelFunction = FuelLevelFunctions.Fuel_Level) _
                                    AndAlso Not Plugin.TieBreakerConfigured()
        SetEnabled("LowFuelLvl", enabled)
    End Sub

    Private Enum UnitsDisplayUnits As Integer
        English
        Metric
    End Enum

    Private Sub SetupLoCoolLevelGroup()

        View.ControlTable("LowCoolLvl").Enabled = CheckEcuSupport
        View.ControlTable("CANBusLowCoolLvl").Enabled = CheckEcuSupport
    End Sub

    Private Sub AlarmSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckFuelLevelFunction()
        SetupLoCoolLevelGroup()
        CheckDtcSupport()
    End Sub

End Class

#End Region

#Region "AnalogCurrentInputsConroller"

''' <summary>
''' Analog input screen: one controller class serves four views, and each view shows either the
''' voltage or the current range limits depending on the input mode.
''' </summary>
Public Class AnalogInputsController : Inherits AppController

    #Region "Range control"

    Private _viewType As AnalogInputs
    Private ReadOnly _allControls() As String
    Private ReadOnly _currentControls() As String
    Private ReadOnly _voltageControls() As String


    Public Sub New()
        _allControls = {"InputRange",
                           "InputThreshold1",
                           "InputThreshold2",
                           "InputThreshold3",
                           "InputThreshold4",
                           "InputSetupLabel",
                           "InputSetupArmingDelay",
                           "InputSetupHysteresis",
                           "InputSetupOutOfRangeAlarmType"}

        _currentControls = {"InputRangeCurrMax", "InputRangeCurrMin"}
        _voltageControls = {"InputRangeVoltMax", "InputRangeVoltMin"}
    End Sub

    Protected Overloads Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        ' Maps the view suffix "1" to "4" to the matching input; any other suffix leaves _viewType
        ' unchanged.
        Select Case viewNameSuffix
            Case 1.ToString()
                _viewType = AnalogInputs.AnalogInput1
            Case 2.ToString()
                _viewType = AnalogInputs.AnalogInput2
            Case 3.ToString()
                _viewType = AnalogInputs.AnalogInput3
            Case 4.ToString()
                _viewType = AnalogInputs.AnalogInput4
        End Select
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage(), String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Select Case _viewType
            ' Inputs 3 and 4 are usable only when the sender type is Analog; inputs 1 and 2 are
            ' never disabled here.
            Case AnalogInputs.AnalogInput3, AnalogInputs.AnalogInput4
                Return Not Plugin.SenderType.Equals(Senders.Analog)
            Case Else
                Return False
        End Select
    End Function

    Private Sub CheckBreakerConfiguration()

        Dim enabled As Boolean = Not Plugin.TieBreakerConfigured()
        ' In tie breaker mode only the arming delay is disabled; the other controls keep their
        ' state.
        View.ControlTable("InputSetupArmingDelay").Enabled = enabled
    End Sub

    ''' <summary>
    ''' Enables all controls, then disables the range pair that does not fit the mode. For example,
    ''' Voltage disables the current max and min.
    ''' </summary>
    Private Sub CheckEnabledState()
        Select Case Plugin.AnalogInputType(_viewType)
            Case AnalogInputMode.Voltage
                SetEnabledAllControls(_allControls, True)
                SetEnabled(_currentControls, False)
                ' Re-applied because SetEnabledAllControls has just enabled the arming delay.
                CheckBreakerConfiguration()
            Case AnalogInputMode.Current
                SetEnabledAllControls(_allControls, True)
                SetEnabled(_voltageControls, False)
                ' For any mode other than Voltage or Current, nothing is changed.
                CheckBreakerConfiguration()
        End Select

    End Sub

    Private Sub AnalogInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("InputSetupMode", AddressOf CheckEnabledState)
    End Sub

    Private Sub AnalogInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckEnabledState()
        ' Called again so the arming delay state is applied even when the mode matched neither
        ' case.
        CheckBreakerConfiguration()
    End Sub

#End Region

End Class

#End Region

#Region "Battery Charger Prealarm Settings Controller"

Public Class BatteryChargerPrealarmController : Inherits AppController

    Private Sub BatteryChargerController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        ' Pre-alarms for charger 1 are enabled for any CAN type other than None; charger 2 is
        ' handled the same way below.
        Dim enabled As Boolean = Not Plugin.BatteryCharger1CanbusType() = BatteryChargerCanbusTypes.None
        View.ControlTable("PreAlarm1AcDisconnected").Enabled = enabled
        View.ControlTable("PreAlarm1BatteryFailure").Enabled = enabled
        View.ControlTable("PreAlarm1ChargerFail").Enabled = enabled
        View.ControlTable("PreAlarm1CommsFail").Enabled = enabled

        enabled = Not Plugin.BatteryCharger2CanbusType() = BatteryChargerCanbusTypes.None
        View.ControlTable("PreAlarm2AcDisconnected").Enabled = enabled
        View.ControlTable("PreAlarm2BatteryFailure").Enabled = enabled
        View.ControlTable("PreAlarm2ChargerFail").Enabled = enabled
        View.ControlTable("PreAlarm2CommsFail").Enabled = enabled

    End Sub

End Class

#End Region

#Region "Battery Charger Prealarm Settings Controller"

Public Class BatteryChargerSensPrealarmController : Inherits AppController

    Private Sub BatteryChargerController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        ' These pre-alarms apply only to the Sens CAN type, so the test is equality rather than
        ' "not None".
        Dim enabled As Boolean = Plugin.BatteryCharger1CanbusType() = BatteryChargerCanbusTypes.Sens
        View.ControlTable("SensPreAlarm1HighOutputVoltage").Enabled = enabled
        View.ControlTable("SensPreAlarm1InvalidSettings").Enabled = enabled
        View.ControlTable("SensPreAlarm1LowCrankingVoltage").Enabled = enabled
        View.ControlTable("SensPreAlarm1LowOutputVoltage").Enabled = enabled
        View.ControlTable("SensPreAlarm1SingleUnitFail").Enabled = enabled
        View.ControlTable("SensPreAlarm1ThermalLimit").Enabled = enabled

        enabled = Plugin.BatteryCharger2CanbusType() = BatteryChargerCanbusTypes.Sens
        View.ControlTable("SensPreAlarm2HighOutputVoltage").Enabled = enabled
        View.ControlTable("SensPreAlarm2InvalidSettings").Enabled = enabled
        View.ControlTable("SensPreAlarm2LowCrankingVoltage").Enabled = enabled
        View.ControlTable("SensPreAlarm2LowOutputVoltage").Enabled = enabled
        View.ControlTable("SensPreAlarm2SingleUnitFail").Enabled = enabled
        View.ControlTable("SensPreAlarm2ThermalLimit").Enabled = enabled

    End Sub

End Class

#End Region

#Region "LogicCountersController"

Public Class LogicCountersController : Inherits AppController

    ''' <summary>
    ''' Stored in place of an empty or whitespace counter name.
    ''' </summary>
    Const EMPTY_TIME_NAME As String = "0"

    Protected Overloads Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Private Sub CounterName_Validating(ByVal sender As Object, ByVal e As CancelEventArgs)
        Dim txtCntCtl As BaslerTextBoxAndLabel = CType(sender, BaslerTextBoxAndLabel)
        ' A blank name is replaced with "0" and validated again, so the control never keeps an
        ' empty value; a non-blank name is left as entered.
        If String.IsNullOrWhiteSpace(txtCntCtl.Text) Then
            txtCntCtl.Text = EMPTY_TIME_NAME
            txtCntCtl.ValidateData(e)
        End If
    End Sub

End Class

#End Region
