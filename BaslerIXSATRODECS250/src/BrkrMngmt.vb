Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

'  40Q 
Public Class _40QController
  Inherits AppController

  ''' <summary>
  ''' Handles AutoGenControlsAdded so that the rules and the ControlTable lookups refer to controls
  ''' that already exist on the view.
  ''' </summary>
  Private Sub _40QController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

    AddRule("PrimaryMode", AddressOf PrimaryModeChanged)
    AddRule("SecondaryMode", AddressOf SecondaryModeChanged)

    'make pickup units dynamic
    DirectCast(View.ControlTable("PrimaryPickup"), INumericControl).HideUnit = True
    DirectCast(View.ControlTable("SecondaryPickup"), INumericControl).HideUnit = True

  End Sub

End Class

'  32 
Public Class _32Controller
  Inherits AppController

  Private Sub _32Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

    AddRule("PrimaryMode", AddressOf PrimaryModeChanged)
    AddRule("SecondaryMode", AddressOf SecondaryModeChanged)

  End Sub

End Class

Public Class _27Controller
  Inherits AppController

  Private _app As IRegulation

  ''' <summary>
  ''' _app is assigned before the base Initialize runs, so any handler that the base triggers
  ''' already sees it; DirectCast throws InvalidCastException when the application does not
  ''' implement IRegulation.
  ''' </summary>
  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    _app = DirectCast(app, IRegulation)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

#Region " Rule Delegates "

  Private Sub _27Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    AddRule("PrimaryMode", AddressOf PrimaryModeChanged)
    AddRule("SecondaryMode", AddressOf SecondaryModeChanged)

    InitPrimaryConversions()
  End Sub

  Private Sub BrkrMngmtConfigSettingsController_ControlsUpdated() Handles MyBase.ControlsUpdated
    ' Only Generator and Motor change the title; any other operating group leaves the text from
    ' the previous update in place.
    Select Case Decs250.OperatingGroup
      Case IDECS_250.OperatingGroupMode.Generator
        AutoGenView.ControlTable("Title").Text = ml_string(8843, "Generator Undervoltage")
      Case IDECS_250.OperatingGroupMode.Motor
        AutoGenView.ControlTable("Title").Text = ml_string(8844, "Motor Undervoltage")
    End Select
  End Sub

#End Region

#Region " Per-Unit Conversions "

  Private Sub InitPrimaryConversions()
    'Pickup Settings
    AddPUDisplayUnit(New String() {"PrimaryPickup", "SecondaryPickup"}, AddressOf PerUnitVoltageConversion)
  End Sub

  ''' <summary>
  ''' Reads the rated base voltage on every call instead of caching it, so a changed rating applies
  ''' to the next conversion; e.Value and e.Undo are passed on unchanged.
  ''' </summary>
  Private Function PerUnitVoltageConversion(controlName As String, e As SpecialConversionEventArgs) As Double
    Dim ratedVoltage As Double = _app.GetRatedVoltage(IRegulation.RatingType.BaseVoltage)
    Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedVoltage, e.Undo)
  End Function

#End Region

End Class

Public Class _59Controller
  Inherits AppController

  Private _app As IRegulation

  ''' <summary>
  ''' Same order as in _27Controller: _app must be set before the base Initialize so that later
  ''' conversions and handlers can use it.
  ''' </summary>
  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    _app = DirectCast(app, IRegulation)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

#Region " Rule Delegates "

  Private Sub _59Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    AddRule("PrimaryMode", AddressOf PrimaryModeChanged)
    AddRule("SecondaryMode", AddressOf SecondaryModeChanged)

    InitPrimaryConversions()
  End Sub

  Private Sub BrkrMngmtConfigSettingsController_ControlsUpdated() Handles MyBase.ControlsUpdated
    ' As in _27Controller, only the Generator and Motor groups retitle the view; here the titles
    ' are the overvoltage texts.
    Select Case Decs250.OperatingGroup
      Case IDECS_250.OperatingGroupMode.Generator
        AutoGenView.ControlTable("Title").Text = ml_string(8845, "Generator  Overvoltage")
      Case IDECS_250.OperatingGroupMode.Motor
        AutoGenView.ControlTable("Title").Text = ml_string(8846, "Motor Overvoltage")
    End Select
  End Sub

#End Region

#Region " Per-Unit Conversions "

  Private Sub InitPrimaryConversions()
    'Pickup Settings
    AddPUDisplayUnit(New String() {"PrimaryPickup", "SecondaryPickup"}, AddressOf PerUnitVoltageConversion)
  End Sub

  Private Function PerUnitVoltageConversion(controlName As String, e As SpecialConversionEventArgs) As Double
    Dim ratedVoltage As Double = _app.GetRatedVoltage(IRegulation.RatingType.BaseVoltage)
    Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedVoltage, e.Undo)
  End Function

#End Region

End Class

Public Class _81Controller
  Inherits AppController

  Private Sub _81Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

    AddRule("PrimaryMode", AddressOf PrimaryModeChanged)
    AddRule("SecondaryMode", AddressOf SecondaryModeChanged)

  End Sub
End Class
