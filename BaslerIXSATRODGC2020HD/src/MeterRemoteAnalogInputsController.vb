' Drives the remote analog input metering screen for one of four modules, chosen by the view name
' suffix. Initialize casts the application to IAEMex and records the module enum, its number and
' its function value. Later steps read those fields: the point names built when generated controls
' are added, the labels reapplied on each controls update, the device-present check that disables
' controls, the function-style check and the extra metering keys. For each of the eight inputs, a
' status, an alarm and a pre-alarm container are each bound either to an out-of-range LED or to
' four threshold LEDs.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Remote Analog Inputs Controller
''' </summary>
Public Class MeterRemoteAnalogInputsController
  Inherits AppMeterController

#Region "Fields"

  ''' <summary>
  ''' Set in Initialize by casting the app argument. It is used for the module labels and the
  ''' device-present lookup.
  ''' </summary>
  Private _aemApp As IAEMex
  ''' <summary>
  ''' Stays Unknown, with _aemModuleNumber at 0, when the suffix is not "1" to "4", because the
  ''' Select Case in Initialize has no Case Else.
  ''' </summary>
  Private _aemModule As IAEMex.AemModules = IAEMex.AemModules.Unknown
  Private _aemModuleNumber As Integer = 0
  ''' <summary>
  ''' Holds the enum's default value until Initialize picks one of REMOTE_ANALOG_1 to
  ''' REMOTE_ANALOG_4.
  ''' </summary>
  Private _function As FunctionListEnum

#End Region

#Region "Initialization"
  ''' <summary>
  ''' Constructor
  ''' </summary>
  Public Sub New()
    ' Call the base class constructor.
    MyBase.new()
  End Sub

  ''' <summary>
  ''' Initialization method that takes the view suffix, and calls the base
  ''' <see cref="Initialize"/> method with the complete view name.
  ''' </summary>
  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    ' DirectCast raises InvalidCastException if app does not implement IAEMex, so this screen
    ' needs an application that does.
    _aemApp = DirectCast(app, IAEMex)

    'create the correct enum for _aemModule based on the viewnameSuffix
    Select Case viewNameSuffix
      ' For example, suffix "3" selects Aem3, module number 3 and REMOTE_ANALOG_3. The number 3 is
      ' later formatted into point names such as AEM3_PROTECTION5_THRESH1_TRIP.
      Case "1"
        _aemModule = IAEMex.AemModules.Aem1
        _aemModuleNumber = 1
        _function = FunctionListEnum.REMOTE_ANALOG_1
      Case "2"
        _aemModule = IAEMex.AemModules.Aem2
        _aemModuleNumber = 2
        _function = FunctionListEnum.REMOTE_ANALOG_2
      Case "3"
        _aemModule = IAEMex.AemModules.Aem3
        _aemModuleNumber = 3
        _function = FunctionListEnum.REMOTE_ANALOG_3
      Case "4"
        _aemModule = IAEMex.AemModules.Aem4
        _aemModuleNumber = 4
        _function = FunctionListEnum.REMOTE_ANALOG_4
    End Select

    ' The fields are assigned before the base call, so anything the base initialization triggers
    ' already sees the chosen module.
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub
#End Region

#Region "Event Handlers"

  ''' <summary>
  ''' For module 2, input 5, the status container binds AEM2_AEM_INPUT_5_OUT_OF_RANGE to
  ''' Input5StatusOutOfRange and AEM2_PROTECTION5_THRESH1_TRIP to the first of four threshold LEDs.
  ''' The alarm and pre-alarm containers follow the same pattern, using the _ALARM and _PREALARM
  ''' point names.
  ''' </summary>
  Private Sub MeterAnalogInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    Try
      'setup AEM inputs
      For aemInput As Integer = 1 To 8
        Me.SetStatusBitNumber(String.Format("Input{0}", aemInput), Me.App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_AEM_INPUT_{1}_OUT_OF_RANGE", _aemModuleNumber, aemInput)))
        ' Passing False sends SetContainerBitNumbers down its threshold branch. That branch binds
        ' the THRESH1 index, and the indices 4, 8 and 12 above it, to the four threshold LEDs.
        Me.SetStatusBitNumber(String.Format("Input{0}", aemInput), Me.App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_PROTECTION{1}_THRESH1_TRIP", _aemModuleNumber, aemInput)), False)
        Me.SetAlarmBitNumber(String.Format("Input{0}", aemInput), Me.App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_AEM_INPUT_{1}_OUT_OF_RANGE_ALARM", _aemModuleNumber, aemInput)))
        Me.SetAlarmBitNumber(String.Format("Input{0}", aemInput), Me.App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_PROTECTION{1}_THRESH1_ALARM", _aemModuleNumber, aemInput)), False)
        Me.SetPreAlarmBitNumber(String.Format("Input{0}", aemInput), Me.App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_AEM_INPUT_{1}_OUT_OF_RANGE_PREALARM", _aemModuleNumber, aemInput)))
        Me.SetPreAlarmBitNumber(String.Format("Input{0}", aemInput), Me.App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_PROTECTION{1}_THRESH1_PREALARM", _aemModuleNumber, aemInput)), False)
      Next

    Catch ex As Exception
      ' Rethrow the exception.
      Throw
    End Try
  End Sub

  'set programmable labels

  Private Sub MeterAnalogInputsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
    ' Runs on every ControlsUpdated event, whatever initializedState is, and reapplies the labels
    ' read for this module from the DevicePresent settings collection.
    Me.SetProgrammableLabels(_aemApp.RemoteAnalogInputLabels(_aemModule, SettingsCollection.SettingCollectionTypeEnum.DevicePresent))
  End Sub

#End Region

#Region "Overridables"

  Protected Overrides Sub DisplayFunctionDisabledMessage()
    ' Unlike the DRALERIA screens, this screen reports the device-settings disabled message rather
    ' than the tie-breaker one.
    View.ShowFunctionDisabledMessage(DisabledByDeviceSettingsMessage, String.Empty, True)
  End Sub

  ''' <summary>
  ''' Unlike the DRALERIA screens, no dataType is passed, so only the function style for this module
  ''' decides.
  ''' </summary>
  Protected Overrides Function FunctionDisabledCheck() As Boolean
    ' _function is the value chosen in Initialize, so module N's screen follows REMOTE_ANALOG_N.
    Return FDApp.IsFunctionDisabledbyStyle(_function)
  End Function

  Protected Overrides Function GetControlState(ctl As Control) As BaseMeterController.ControlStateEnum
    'read from the device present hashtable so we know what to enable/disable
    If Not IsEnabled() Then
      ' If the module is not marked present, every control is disabled, whatever state the base
      ' would otherwise return.
      Return ControlStateEnum.Disabled
    End If
    Return MyBase.GetControlState(ctl)
  End Function

  Public Overrides Sub RegisterAdditionalKeys(keys As RegisteredMeteringController.MeterKeys)
    ' Declare variables.
    Dim controlKeys As RegisteredMeteringController.MeterKeys = keys

    ' Each module adds its own input label keys at UserDefinedKey priority, plus one
    ' module-specific key through the one-argument Add. An Unknown module adds neither, so only
    ' the base keys are registered.
    Select Case _aemModule
      Case IAEMex.AemModules.Aem1
        Array.ForEach(AppCommonKeys.AEM1InputLabels, Sub(key) controlKeys.Add(key, RegisteredMeteringController.MeteringPriority.UserDefinedKey))
        ' Add the specific keys.
        controlKeys.Add("600680000")
      Case IAEMex.AemModules.Aem2
        Array.ForEach(AppCommonKeys.AEM2InputLabels, Sub(key) controlKeys.Add(key, RegisteredMeteringController.MeteringPriority.UserDefinedKey))
        ' Add the specific keys.
        controlKeys.Add("601680000")
      Case IAEMex.AemModules.Aem3
        Array.ForEach(AppCommonKeys.AEM3InputLabels, Sub(key) controlKeys.Add(key, RegisteredMeteringController.MeteringPriority.UserDefinedKey))
        ' Add the specific keys.
        controlKeys.Add("602680000")
      Case IAEMex.AemModules.Aem4
        Array.ForEach(AppCommonKeys.AEM4InputLabels, Sub(key) controlKeys.Add(key, RegisteredMeteringController.MeteringPriority.UserDefinedKey))
        ' Add the specific keys.
        controlKeys.Add("603680000")
    End Select
    ' Call the base class method.
    MyBase.RegisterAdditionalKeys(controlKeys)
  End Sub

#End Region

#Region "Methods"

  Private Function IsEnabled() As Boolean
    ' Reads the IAEMex default indexer with the module and the DevicePresent collection type.
    ' CBool converts the returned value, because Option Strict requires an explicit conversion.
    Return CBool(_aemApp(_aemModule, SettingsCollection.SettingCollectionTypeEnum.DevicePresent))
  End Function

  Private Sub SetStatusBitNumber(ByVal inputName As String, ByVal startingBitNumber As Integer, Optional hasOutOfRange As Boolean = True)
    SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber, hasOutOfRange)
  End Sub

  Private Sub SetAlarmBitNumber(ByVal inputName As String, ByVal startingBitNumber As Integer, Optional hasOutOfRange As Boolean = True)
    ' The three wrappers differ only in the container suffix and in the isAlarm flag. Alarm and
    ' pre-alarm pass True, while status leaves it False.
    SetContainerBitNumbers(String.Format("{0}Alarm", inputName), startingBitNumber, hasOutOfRange, True)
  End Sub

  Private Sub SetPreAlarmBitNumber(ByVal inputName As String, ByVal startingBitNumber As Integer, Optional hasOutOfRange As Boolean = True)
    SetContainerBitNumbers(String.Format("{0}PreAlarm", inputName), startingBitNumber, hasOutOfRange, True)
  End Sub

  Private Sub SetContainerBitNumbers(ByVal containerName As String, ByVal startingBitNumber As Integer, Optional hasOutOfRange As Boolean = True, Optional isAlarm As Boolean = False)
    ' Out-of-range mode binds a single LED. Threshold mode binds four LEDs whose indices step by
    ' four: a start of 100 gives 100, 104, 108 and 112 for Threshold1 to Threshold4.
    If hasOutOfRange Then
      Me.SetLEDBitNumber(String.Format("{0}OutOfRange", containerName), startingBitNumber)
      If isAlarm Then
        ' Only alarm and pre-alarm containers are recoloured red; status containers keep whatever
        ' colour the base gives them.
        Me.SetActiveColorToRed(String.Format("{0}OutOfRange", containerName))
      End If
    Else
      For Threshold As Integer = 1 To 4
        Me.SetLEDBitNumber(String.Format("{0}Threshold{1}", containerName, Threshold), startingBitNumber + ((Threshold - 1) * 4))
        If isAlarm Then
          Me.SetActiveColorToRed(String.Format("{0}Threshold{1}", containerName, Threshold))
        End If
      Next
    End If
  End Sub

  Private Sub SetProgrammableLabels(labels() As String)
    For index As Integer = 0 To labels.Length - 1
      ' The labels array is zero-based but control names start at Input1, so labels(0) goes to
      ' Input1 and labels(7) to Input8.
      Me.SetProgrammableLabel(String.Format("Input{0}", 1 + index), labels(index))
    Next
  End Sub

  Private Sub SetProgrammableLabel(ByVal inputName As String, ByVal label As String)
    ' Each label is written twice: as the Description of the InputNValue control, which DirectCast
    ' requires to be a BaslerMeterValue, and as the Text of the InputN control itself.
    DirectCast(AutoGenView.ControlTable(String.Format("{0}Value", inputName)), CustomControls.BaslerMeterValue).Description = label
    AutoGenView.ControlTable(inputName).Text = label
  End Sub

#End Region

End Class
