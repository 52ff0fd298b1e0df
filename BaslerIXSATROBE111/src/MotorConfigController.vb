' Motor configuration screen. It converts full load amps between secondary and primary units using
' the CT ratio of whichever CT circuit feeds bus 1 phase current. On each controls update it
' enables the second nominal phase current only for styles with multiple CT sets, and it labels
' the voltage settings. The screen is disabled when the style disables the thermal function.
Imports Basler.IXSATRO.MainLibrary
Public Class MotorConfigController
    Inherits AppController

#Region "Enums"
    Private Enum PickupAttribute
        _5A
        _1A
    End Enum
    Private Enum CTSource
        CT1
        CT2
    End Enum
#End Region

#Region "Fields"
    Dim _conversionApp As IXSATRO.ScreenLibrary.IConversionHelpers
    Dim _ctApp As IXSATRO.ScreenLibrary.ICtApp
#End Region

#Region "Methods"
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' DirectCast throws if app does not implement these interfaces. Both fields are assigned
        ' before the base initialization runs.
        _conversionApp = DirectCast(app, IXSATRO.ScreenLibrary.IConversionHelpers)
        _ctApp = DirectCast(app, IXSATRO.ScreenLibrary.ICtApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(IXSATRO.MainLibrary.FunctionListEnum.Thermal)
    End Function

    Private Sub MotorConfigController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    Private Sub MotorConfigController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateCT2NomCurrent()
        UpdateSideDescriptions()
    End Sub

    Private Sub InitPrimaryConversions()
        ' Registers the conversion so that FullLoadAmps can be shown in primary units alongside
        ' its secondary value.
        AddSpecialAltDisplayUnit("FullLoadAmps", AddressOf PrimaryCurrentConversion, ProgramData.SecondaryUnitFormat, ProgramData.PrimaryUnitFormat)
    End Sub
    Private Function PrimaryCurrentConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        ' Stays 1.0 for any control other than FullLoadAmps, so those values pass through with a
        ' unit ratio.
        Dim ctRatio As Double = 1.0

        If controlName = "FullLoadAmps" Then
            ' A setting value of 1 selects the CT2 ratio; any other value, including 0, uses CT1.
            If Convert.ToInt32(App.GetSettingValue("Bus1.PhaseCurrSource")) = 1 Then
                ctRatio = _conversionApp.GetCTRatio(IXSATRO.ScreenLibrary.IConversionHelpers.CTCircuit.CT2)
            Else
                ctRatio = _conversionApp.GetCTRatio(IXSATRO.ScreenLibrary.IConversionHelpers.CTCircuit.CT1)
            End If

        End If

        Return IXSATRO.ScreenLibrary.SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, ctRatio, e.Undo)
    End Function

    Private Sub UpdateCT2NomCurrent()
        If BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData.CCValue, App.StyleNumber) Then
            SetEnabled("NomPhaseCurrent2", True)
        Else
            SetEnabled("NomPhaseCurrent2", False)
        End If
    End Sub

    Private Sub UpdateSideDescriptions()

        Dim vpn As String = MLString.ml_string(11116, "Vpn")

        SetSideDescription("NomPhaseVoltage", vpn)

        ' The auxiliary label follows the bus 2 PT connection: codes 0–2 give Vpp, codes 3–5 give
        ' Vpn, and anything else clears the label.
        Select Case App.GetSettingValue("ThreePhaseBus2.PtConnection")
            Case "0", "1", "2"
                vpn = MLString.ml_string(11117, "Vpp")
            Case "3", "4", "5"
                vpn = MLString.ml_string(11116, "Vpn")
            Case Else
                vpn = ""
        End Select

        SetSideDescription("NomAuxVoltage", vpn)


    End Sub

#End Region
End Class
