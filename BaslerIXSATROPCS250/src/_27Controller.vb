' Displays Pickup and InhibitLevel in primary volts when ThresholdDisplayMode is "1" and Mode is
' past index 0, and in secondary units otherwise. Initialize stores the conversion helpers, the
' AutoGenControlsAdded handler registers the voltage conversion, and the base class then consults
' UseSpecialDisplayUnit and PrimaryVoltageConversion.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class _27Controller
    Inherits ScreenLibrary._27Controller

    Private _conversionApp As IConversionHelpers

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _conversionApp = CType(app, IConversionHelpers)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As INumericControl) As Boolean
        Dim dispMode As String = App.GetSettingValue("ThresholdDisplayMode")
        Dim displayInPrimary As Boolean

        Dim mode As Integer = GetSelectedIndex(sgMode)

        ' Both tests must hold: with the setting at "1" but Mode at index 0, the control falls
        ' back to the secondary format and False is returned.
        If dispMode = "1" AndAlso mode <> 0 Then
            ctl.UnitFormat = ProgramData.PrimaryUnitFormat
            displayInPrimary = True
        Else
            ctl.UnitFormat = ProgramData.SecondaryUnitFormat
            displayInPrimary = False
        End If

        Return displayInPrimary
    End Function

    Private Sub _27Controller_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()

        AddSpecialDisplayUnit(New String() {"Pickup", "InhibitLevel"}, "V", New NumericDisplayUnitAttribute.SpecialConversionDelegate(AddressOf PrimaryVoltageConversion), "", False)

    End Sub


    Private Function PrimaryVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        ' Every registered control gets the phase main VT ratio, since controlName is never
        ' consulted; e.Undo passes the conversion direction through.
        Dim ratio As Double = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.PhaseMainVT)
        Return SettingDisplayFunctions.PrimaryVoltageConversion(e.Value, ratio, e.Undo)
    End Function

    Const sgMode As String = "Mode" 'Setting group mode

End Class
