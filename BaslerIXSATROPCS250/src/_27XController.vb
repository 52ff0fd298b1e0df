' Adds primary voltage display to the Pickup and InhibitLevel fields. After controls are
' generated, it registers a V unit with PrimaryVoltageConversion, which picks a VT ratio from the
' selected Mode on every conversion. UseSpecialDisplayUnit allows primary display only when
' ThresholdDisplayMode is "1" and Mode is not index 0.
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary

Public Class _27XController
    Inherits ScreenLibrary._27XController

    Private _conversionApp As Basler.IXSATRO.ScreenLibrary.IConversionHelpers

#Region "Initialization Code"
    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Must be set before any conversion runs, since PrimaryVoltageConversion reads the ratios
        ' through it; DirectCast throws if the application lacks the interface.
        _conversionApp = DirectCast(app, IConversionHelpers)

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub
#End Region

#Region "Overrides"
    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As Basler.IXSATRO.CustomControls.INumericControl) As Boolean
        Dim dispSetting As String = App.GetSettingValue("ThresholdDisplayMode")
        Dim modeIndex As Integer = GetSelectedIndex("Mode")

        If dispSetting = "1" AndAlso modeIndex <> 0 Then
            ctl.UnitFormat = ProgramData.PrimaryUnitFormat
            Return True
        End If

        ctl.UnitFormat = ProgramData.SecondaryUnitFormat
        Return False
    End Function
#End Region

#Region "Private Methods"
    Private Sub _27XController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        'Add primary conversions to pickup and inhibit level
        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        'Add primary unit to pickup and inhibit level.
        AddSpecialDisplayUnit(New String() {"Pickup", "InhibitLevel"}, "V", AddressOf PrimaryVoltageConversion, "", False)
    End Sub

    Private Function PrimaryVoltageConversion( _
        ByVal controlName As String, _
        ByVal e As SpecialConversionEventArgs) As Double

        Dim ratio As Double = 1
        Dim modeIndex As Integer = GetSelectedIndex("Mode")

        ' Mode 4 or 5 uses VT ratio index 1, any other nonzero mode uses index 0, and mode 0 keeps
        ' the ratio at 1. For example, mode 5 reads GetVTRatio(1).
        If modeIndex = 4 OrElse modeIndex = 5 Then
            ratio = _conversionApp.GetVTRatio(1)
        ElseIf modeIndex <> 0 Then
            ratio = _conversionApp.GetVTRatio(0)
        End If

        Return SettingDisplayFunctions.PrimaryVoltageConversion(e.Value, ratio, e.Undo)

    End Function

#End Region
End Class
