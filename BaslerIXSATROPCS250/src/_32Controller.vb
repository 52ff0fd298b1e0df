' Shows the 32 screen's Pickup in primary watts when ThresholdDisplayMode is "1" and Mode is past
' index 0, and keeps OverUnder enabled only while Mode is past index 0. The AutoGenControlsAdded
' handler registers the power conversion and ties DisableOverUnder to Mode as a rule. The
' ControlsUpdated handler reapplies it, so a full refresh also leaves OverUnder consistent with
' Mode.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class _32Controller
    Inherits ScreenLibrary._32Controller

    Const sgMode As String = "Mode" 'Setting group mode and name of corresponding control on the screen

    Private _conversionApp As IConversionHelpers

#Region " Initialization "

    ''' <summary>
    ''' The helpers are cast and stored before base initialization. CType throws if the application
    ''' does not implement IConversionHelpers, and PrimaryPowerConversion reads the field without a
    ''' check.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _conversionApp = CType(app, IConversionHelpers)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub _51Controller_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        InitPrimaryConversions()
        ' This rule works together with the ControlsUpdated call, so OverUnder is set both on a
        ' Mode rule and on every full refresh.
        AddRule(sgMode, AddressOf DisableOverUnder)
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub _51Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        DisableOverUnder()
    End Sub

#End Region

#Region " Unit Conversions "

    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As INumericControl) As Boolean
        Dim dispMode As String = App.GetSettingValue("ThresholdDisplayMode")
        Dim displayInPrimary As Boolean

        Dim mode As Integer = GetSelectedIndex(sgMode)

        If dispMode = "1" AndAlso mode <> 0 Then
            ctl.UnitFormat = ProgramData.PrimaryUnitFormat
            displayInPrimary = True
        Else
            ctl.UnitFormat = ProgramData.SecondaryUnitFormat
            displayInPrimary = False
        End If

        Return displayInPrimary
    End Function

    Private Sub InitPrimaryConversions()
        AddSpecialDisplayUnit("Pickup", "W", AddressOf PrimaryPowerConversion, "", False)
    End Sub

    ''' <summary>
    ''' Pickup takes its current ratio from the phase CT circuit and its voltage ratio from the
    ''' phase main VT. Any other control name keeps both ratios at 1.
    ''' </summary>
    Private Function PrimaryPowerConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim phaseCTRatio As Double = 1
        Dim phaseVTRatio As Double = 1
        If controlName = "Pickup" Then
            phaseCTRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.PhaseMainCT)
            phaseVTRatio = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.PhaseMainVT)
        End If
        Return SettingDisplayFunctions.PrimaryPowerConversion(e.Value, phaseCTRatio, phaseVTRatio, e.Undo)
    End Function

#End Region

    Private Sub DisableOverUnder()
        ' Mode index 0 disables OverUnder and any other index enables it; for example, index 2
        ' leaves it editable.
        SetEnabled("OverUnder", GetSelectedIndex(sgMode) <> 0)
    End Sub

End Class
