' Sets up the generator and bus stable/dead detection settings screen. Initialize keeps the
' application as IRegulation so the per-unit converters can read rated voltages. Once the
' generated controls exist, five generator and five bus voltage fields are registered for per-unit
' display, each group with its own base. After every control update, captions switch between
' generator and motor wording according to the operating group. The whole screen is governed by
' the generator stable/dead function-disabled flag.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary

Public Class BusStatusDetectionSettingsController
  Inherits AppController

  Private _app As IRegulation

  'the "new" constructor for controller classes
  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    ' _app must be set before the conversion functions run, because both read rated voltages from
    ' it; an application that does not implement IRegulation makes CType throw
    ' InvalidCastException.
    _app = CType(app, IRegulation) 'cast base application to our derived application object
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  'Add function disabling if applicable
  Protected Overrides Function FunctionDisabledCheck() As Boolean
    Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.FDGenStableDead) 'we're assuming Metering/Generator and Regulation/Busbar have the same function disabled state.
  End Function

  Protected Overrides Sub DisplayFunctionDisabledMessage()
    Dim msg As String = ml_string(7926, "This function is disabled by the current style number.")
    View.ShowFunctionDisabledMessage(msg, "") 'no extra msg needed
  End Sub

  '=================================================
  'The operating mode has been changed.
  Private Sub MeterGeneratorController_ControlsUpdated() Handles MyBase.ControlsUpdated

    ' Only Generator and Motor are handled; any other operating group leaves the captions as they
    ' were after the previous update.
    Select Case Decs250.OperatingGroup
      Case IDECS_250.OperatingGroupMode.Generator
        AutoGenView.ControlTable("Gen").Text = ml_string(6844, "Generator Sensing")
        AutoGenView.ControlTable("GenCondition").Text = ml_string(8607, "Generator Condition") '"Generator Condition"
        CType(AutoGenView.ControlTable("GenConditionDeadThreshold"), NumericTextBoxAndLabel).Description = ml_string(5445, "Dead Gen Threshold")
        CType(AutoGenView.ControlTable("GenConditionDeadActDelay"), NumericTextBoxAndLabel).Description = ml_string(7226, "Dead Gen Activation Delay")
        CType(AutoGenView.ControlTable("GenConditionFailedActDelay"), NumericTextBoxAndLabel).Description = ml_string(5444, "Gen Failed Activation Delay")
        AutoGenView.ControlTable("GenStable").Text = ml_string(6891, "Generator Stable")
        CType(AutoGenView.ControlTable("GenStableStableActDelay"), NumericTextBoxAndLabel).Description = ml_string(5443, "Gen Stable Activation Delay")
      Case IDECS_250.OperatingGroupMode.Motor
        AutoGenView.ControlTable("Gen").Text = ml_string(8609, "Motor Sensing")
        AutoGenView.ControlTable("GenCondition").Text = ml_string(8610, "Motor Condition")
        CType(AutoGenView.ControlTable("GenConditionDeadThreshold"), NumericTextBoxAndLabel).Description = ml_string(8611, "Dead Motor Threshold")
        CType(AutoGenView.ControlTable("GenConditionDeadActDelay"), NumericTextBoxAndLabel).Description = ml_string(8612, "Dead Motor Activation Delay")
        CType(AutoGenView.ControlTable("GenConditionFailedActDelay"), NumericTextBoxAndLabel).Description = ml_string(8613, "Motor Failed Activation Delay")
        AutoGenView.ControlTable("GenStable").Text = ml_string(8614, "Motor Stable")
        CType(AutoGenView.ControlTable("GenStableStableActDelay"), NumericTextBoxAndLabel).Description = ml_string(8615, "Motor Stable Activation Delay")
    End Select

  End Sub

  Private Sub BusStatusDetectionSettingsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    InitPrimaryConversions()
  End Sub

  Private Sub InitPrimaryConversions()
    ' Each name must match a control in the generated view. This list is converted against the
    ' generator rated voltage and the next list against the bus rated voltage, so a field placed
    ' in the wrong list shows a per-unit value on the wrong base.
    Dim genConvertibles() As String = {
    "GenConditionDeadThreshold",
    "GenStableOverVoltPickup",
    "GenStableOverVoltDropout",
    "GenStableUnderVoltPickup",
    "GenStableUnderVoltDropout"}

    AddPUDisplayUnit(genConvertibles, AddressOf PerUnitGenVoltageConversion)

    'bus conversion
    Dim busConvertibles() As String = {
    "BusConditionDeadThreshold",
    "BusStableOverVoltPickup",
    "BusStableOverVoltDropout",
    "BusStableUnderVoltPickup",
    "BusStableUnderVoltDropout"}

    AddPUDisplayUnit(busConvertibles, AddressOf PerUnitBusVoltageConversion)
  End Sub

  ''' <summary>
  ''' The rated voltage is read on every conversion rather than cached, so a changed generator
  ''' rating takes effect at once; e.Undo is passed through so the same helper handles both
  ''' directions.
  ''' </summary>
  Private Function PerUnitGenVoltageConversion(controlName As String, e As SpecialConversionEventArgs) As Double

    Dim primary As Double = _app.GetRatedVoltage(IRegulation.RatingType.Generator)
    Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, primary, e.Undo)

  End Function

  Private Function PerUnitBusVoltageConversion(controlName As String, e As SpecialConversionEventArgs) As Double

    Dim primary As Double = _app.GetRatedVoltage(IRegulation.RatingType.Bus)
    Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, primary, e.Undo)

  End Function

End Class
