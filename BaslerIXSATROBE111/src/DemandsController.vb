Imports Basler.IXSATRO.ScreenLibrary
Imports CTCircuit = Basler.IXSATRO.ScreenLibrary.IConversionHelpers.CTCircuit
Imports VTCircuit = Basler.IXSATRO.ScreenLibrary.IConversionHelpers.VTCircuit

Public Class DemandsController
    Inherits AppController

#Region "Nested Types"

    Private Enum PickupAttribute As Integer
        _5A = 0
        _1A = 1
    End Enum

    ''' <summary>
    ''' These values are compared with the integer in the Bus1.PhaseCurrSource setting, where 1
    ''' selects CT2.
    ''' </summary>
    Private Enum CTSource As Integer
        CT1 = 0
        CT2 = 1
    End Enum

#End Region

#Region "Fields"

    Private _conversionApp As IConversionHelpers
    Private _ctApp As ICtApp
    ''' <summary>
    ''' Control names converted with the CT1 ratio.
    ''' </summary>
    Private currentPUControls() As String = {"CurrentPhase", "CurrentNeutral", "CurrentNegSeq"}
    ''' <summary>
    ''' The same three quantities on the second CT set, converted with the CT2 ratio.
    ''' </summary>
    Private currentPU2Controls() As String = {"Current2Phase", "Current2Neutral", "Current2NegSeq"}
    Private powerPUControls() As String = {"RealPowerForward", "RealPowerReverse", "ReactivePowerForward", "ReactivePowerReverse", "ApparentPowerSPos"}

#End Region

#Region "Methods"

#Region "Init"

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        ' DirectCast throws InvalidCastException if the application does not implement these
        ' interfaces. Both casts run before base initialization.
        _conversionApp = DirectCast(app, IConversionHelpers)
        _ctApp = DirectCast(app, ICtApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Public Overrides Function GetCustomPrintDescription(ctl As Windows.Forms.Control) As String
        Select Case ctl.Name
            ' Only this control gets a custom print label. All others keep the base description.
            Case "ApparentPowerSPos"
                Return "Apparent Power Threshold"
            Case Else
                Return MyBase.GetCustomPrintDescription(ctl)
        End Select
    End Function

#End Region

    Private Sub DemandsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Each interval control is paired with the handler that sets which thresholds it enables.
        MyBase.AddRule("IntervalPhase", AddressOf PhaseIntervalChanged)
        MyBase.AddRule("IntervalNeutral", AddressOf NeutralIntervalChanged)
        MyBase.AddRule("IntervalNegSeq", AddressOf NegSeqIntervalChanged)

        InitPrimaryConversions()
    End Sub

    Private Sub DemandsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Current2 is enabled only when the style chart rules report more than one set of CTs for
        ' the active CC value and style number.
        View.ControlTable("Current2").Enabled = BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData.CCValue, App.StyleNumber)
    End Sub

    Private Sub InitPrimaryConversions()
        ' Each call links a group of controls to one conversion callback and to the secondary and
        ' primary display formats.
        MyBase.AddSpecialAltDisplayUnit(currentPUControls,
                                        AddressOf PrimaryCurrentCT1Conversion,
                                        ProgramData.SecondaryUnitFormat,
                                        ProgramData.PrimaryUnitFormat)

        MyBase.AddSpecialAltDisplayUnit(currentPU2Controls,
                                        AddressOf PrimaryCurrentCT2Conversion,
                                        ProgramData.SecondaryUnitFormat,
                                        ProgramData.PrimaryUnitFormat)

        MyBase.AddSpecialAltDisplayUnit(New String() {"ApparentPowerSPos"},
                                        AddressOf PrimaryApparentPowerConversion,
                                        ProgramData.SecondaryUnitFormat,
                                        ProgramData.PrimaryUnitFormat)
        MyBase.AddSpecialAltDisplayUnit(New String() {"ReactivePowerForward", "ReactivePowerReverse"},
                                        AddressOf PrimaryReactivePowerConversion,
                                        ProgramData.SecondaryUnitFormat,
                                        ProgramData.PrimaryUnitFormat)
        MyBase.AddSpecialAltDisplayUnit(New String() {"RealPowerForward", "RealPowerReverse"},
                                        AddressOf PrimaryPowerConversion,
                                        ProgramData.SecondaryUnitFormat,
                                        ProgramData.PrimaryUnitFormat)

    End Sub

    Private Sub NegSeqIntervalChanged()
        Dim enableNegSeq As Boolean

        ' Only an interval of exactly 0 disables the threshold. Any other value, including a
        ' negative one, enables it.
        If GetNumericText("IntervalNegSeq") = 0.0 Then
            enableNegSeq = False
        Else
            enableNegSeq = True
        End If

        SetEnabled("CurrentNegSeq", enableNegSeq)
    End Sub

    Private Sub NeutralIntervalChanged()
        Dim enableNeutral As Boolean

        If GetNumericText("IntervalNeutral") = 0.0 Then
            enableNeutral = False
        Else
            enableNeutral = True
        End If

        SetEnabled("CurrentNeutral", enableNeutral)
    End Sub

    Private Sub PhaseIntervalChanged()
        Dim enablePhaseControl As Boolean

        If GetNumericText("IntervalPhase") = 0.0 Then
            enablePhaseControl = False
        Else
            enablePhaseControl = True
        End If
        ' The phase interval also controls all power thresholds, not just the phase current.
        Dim controls() As String = {"CurrentPhase", "RealPowerForward", "RealPowerReverse",
                                    "ReactivePowerForward", "ReactivePowerReverse", "ApparentPowerSPos"}
        SetEnabled(controls, enablePhaseControl)
    End Sub

    Private Function PrimaryCurrentCT1Conversion(controlName As String, e As CustomControls.SpecialConversionEventArgs) As Double
        ' The ratio is read on every conversion, so a CT ratio changed elsewhere takes effect
        ' straight away.
        Dim ctRatio As Double = _conversionApp.GetCTRatio(CTCircuit.CT1)
        Return SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, ctRatio, e.Undo)
    End Function

    Private Function PrimaryCurrentCT2Conversion(controlName As String, e As CustomControls.SpecialConversionEventArgs) As Double
        Dim ctRatio As Double = _conversionApp.GetCTRatio(CTCircuit.CT2)
        Return SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, ctRatio, e.Undo)
    End Function

    Private Function PrimaryPowerConversion(controlName As String, e As CustomControls.SpecialConversionEventArgs) As Double
        Dim ctRatio As Double
        ' If the setting equals 1 (CT2), the CT2 ratio is used. Any other value falls back to CT1.
        If Convert.ToInt32(App.GetSettingValue("Bus1.PhaseCurrSource")) = CTSource.CT2 Then
            ctRatio = _conversionApp.GetCTRatio(CTCircuit.CT2)
        Else
            ctRatio = _conversionApp.GetCTRatio(CTCircuit.CT1)
        End If
        Dim vtRatio As Double = _conversionApp.GetVTRatio(VTCircuit.VT1Phase)
        Return SettingDisplayFunctions.PrimaryPowerConversion(e.Value, ctRatio, vtRatio, e.Undo)
    End Function

    Private Function PrimaryApparentPowerConversion(controlName As String, e As CustomControls.SpecialConversionEventArgs) As Double
        ' Same power conversion, scaled by 1000: the forward result is divided by 1000 and the
        ' undo result multiplied by 1000, so the round trip stays consistent. For example, a
        ' forward power result of 5000 is shown as 5.
        If e.Undo = True Then
            Return PrimaryPowerConversion(controlName, e) * 1000
        Else
            Return PrimaryPowerConversion(controlName, e) / 1000
        End If
    End Function

    Private Function PrimaryReactivePowerConversion(controlName As String, e As CustomControls.SpecialConversionEventArgs) As Double
        ' Same 1000 scaling as the apparent power conversion, applied to the same power
        ' conversion.
        If e.Undo = True Then
            Return PrimaryPowerConversion(controlName, e) * 1000
        Else
            Return PrimaryPowerConversion(controlName, e) / 1000
        End If
    End Function

#End Region

End Class
