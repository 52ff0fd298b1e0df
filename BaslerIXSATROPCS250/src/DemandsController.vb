' Drives the demand settings page: each demand interval field enables its threshold fields only
' while the interval is nonzero, and those thresholds get primary-unit conversions. Initialize
' captures the application's conversion interface before base setup. The AutoGenControlsAdded
' handler then adds the interval rules and registers the conversions, which read the CT and VT
' ratios each time they run. UseSpecialDisplayUnit uses the ThresholdDisplayMode setting to decide
' whether the registered conversions apply.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Controller for the pages that have attribute selection for CT circuit groups.
''' </summary>
''' <remarks>Class created to support the Demands page.</remarks>
Public Class DemandsController
    Inherits BaseSettingsController

    Private _conversionApp As IConversionHelpers
    Private _ctApp As ICtApp
    Public Const UNITS_PRIMARY_A As String = "A"
    Public Const UNITS_PRIMARY_VA As String = "VA"
    Public Const UNITS_PRIMARY_VAR As String = "var"
    Public Const UNITS_PRIMARY_W As String = "W"

    ''' <summary>
    ''' Controls that should use the primary current unit format and conversion factor
    ''' </summary>
    Private currentPUControls As String() = {"CurrentPhase", "CurrentNeutral", "CurrentNegSeq"}

    ''' <summary>
    ''' Controls that should use the primary power unit format and conversion factor
    ''' </summary>
    Private powerPUControls As String() = {"RealPowerForward", "RealPowerReverse", "ReactivePowerForward", "ReactivePowerReverse", "ApparentPowerSPos"}

#Region "Initialize Code"

    ''' <summary>
    ''' Prepares a controller to run.
    ''' </summary>
    ''' <param name="app">A reference to a Basler.IXSATRO.MainLibrary.IApplication object.</param>
    ''' <remarks>Required by Basler.IXSATRO.MainLibrary.BaseController.</remarks>
    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        'Cast the application object to an IConversionHelpers object.
        _conversionApp = DirectCast(app, IConversionHelpers)
        ' Both casts run before MyBase.Initialize, so the fields are already set when base setup
        ' runs; DirectCast throws InvalidCastException if the application lacks either interface.
        _ctApp = DirectCast(app, ICtApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

#End Region

    ''' <summary>
    ''' Gets one of our special descriptions for Apparent Power Threshold
    ''' </summary>
    Public Overrides Function GetCustomPrintDescription(ByVal ctl As System.Windows.Forms.Control) As String
        ' Only the apparent power threshold gets a custom print label; every other control falls
        ' back to the base description.
        If ctl.Name = "ApparentPowerSPos" Then
            Return "Apparent Power Threshold"
        Else
            Return MyBase.GetCustomPrintDescription(ctl)
        End If

    End Function

    Private Enum PickupAttribute
        _5A
        _1A
    End Enum

#Region "Event Handlers"

    Private Sub DemandsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Each rule ties an interval field to a handler that enables or disables the thresholds
        ' that depend on that interval.
        AddRule("IntervalPhase", AddressOf PhaseIntervalChanged)
        AddRule("IntervalNeutral", AddressOf NeutralIntervalChanged)
        AddRule("IntervalNegSeq", AddressOf NegSeqIntervalChanged)

        'Add conversions
        InitPrimaryConversions()
    End Sub

    ''' <summary>
    ''' Create the special conversions for the primary related fields.
    ''' </summary>
    Private Sub InitPrimaryConversions()
        ' Current fields scale by the CT ratio alone. The three power groups share one conversion
        ' but keep their own unit strings (VA, var, W).
        AddSpecialDisplayUnit(currentPUControls, UNITS_PRIMARY_A, AddressOf PrimaryCurrentConversion, "", False)
        AddSpecialDisplayUnit(New String() {"ApparentPowerSPos"}, UNITS_PRIMARY_VA, AddressOf PrimaryPowerConversion, "", False)
        AddSpecialDisplayUnit(New String() {"ReactivePowerForward", "ReactivePowerReverse"}, UNITS_PRIMARY_VAR, AddressOf PrimaryPowerConversion, "", False)
        AddSpecialDisplayUnit(New String() {"RealPowerForward", "RealPowerReverse"}, UNITS_PRIMARY_W, AddressOf PrimaryPowerConversion, "", False)
    End Sub

    Private Sub NegSeqIntervalChanged()

        Dim enable As Boolean

        ' Only an interval of exactly zero disables the negative-sequence current threshold; any
        ' other value, negative included, enables it.
        If GetNumericText("IntervalNegSeq") = 0 Then
            enable = False
        Else
            enable = True
        End If

        SetEnabled("CurrentNegSeq", enable)

    End Sub

    Private Sub NeutralIntervalChanged()

        Dim enable As Boolean

        If GetNumericText("IntervalNeutral") = 0 Then
            enable = False
        Else
            enable = True
        End If

        SetEnabled("CurrentNeutral", enable)

    End Sub

    Private Sub PhaseIntervalChanged()

        Dim enable As Boolean

        If GetNumericText("IntervalPhase") = 0 Then
            enable = False
        Else
            enable = True
        End If

        ' The phase interval governs the phase current threshold and all five power thresholds, so
        ' a zero phase interval disables six fields at once.
        SetEnabled(New String() {"CurrentPhase", "RealPowerForward", "RealPowerReverse", "ReactivePowerForward", "ReactivePowerReverse", "ApparentPowerSPos"}, enable)

    End Sub

    Private Function PrimaryCurrentConversion( _
        ByVal controlName As String, _
        ByVal e As SpecialConversionEventArgs) As Double

        Dim ctRatio As Double
        ' CT ratio index 0 serves every current field; e.Undo is passed through unchanged so the
        ' shared helper picks the conversion direction.
        ctRatio = _conversionApp.GetCTRatio(0)

        Return SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, ctRatio, e.Undo)

    End Function

    Private Function PrimaryPowerConversion( _
        ByVal controlName As String, _
        ByVal e As SpecialConversionEventArgs) As Double

        ' Power depends on both transformers, so this reads the CT and VT ratios at index 0 and
        ' hands both to the shared helper.
        Dim ctRatio As Double = _conversionApp.GetCTRatio(0)
        Dim ptRatio As Double = _conversionApp.GetVTRatio(0)

        Return SettingDisplayFunctions.PrimaryPowerConversion(e.Value, ctRatio, ptRatio, e.Undo)

    End Function

    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As Basler.IXSATRO.CustomControls.INumericControl) As Boolean

        ' Any value other than exactly "1" selects secondary units. The control's unit format is
        ' set in both branches, and the return value tells the base class whether the registered
        ' conversion applies.
        If App.GetSettingValue("ThresholdDisplayMode") = "1" Then
            ctl.UnitFormat = ProgramData.PrimaryUnitFormat
            Return True
        Else
            ctl.UnitFormat = ProgramData.SecondaryUnitFormat
            Return False
        End If

    End Function

#End Region

End Class
