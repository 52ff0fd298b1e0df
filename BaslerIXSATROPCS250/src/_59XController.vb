' Shows the 59X screen's Pickup in primary volts when ThresholdDisplayMode is "1" and Mode is past
' index 0. Unlike the 59 screen, the VT ratio depends on Mode: indexes 4 and 5 use the reference
' VT, and the other enabled indexes use the phase main VT.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class _59XController
    Inherits ScreenLibrary._59XController

    Const sgMode As String = "Mode" 'Setting group mode

    Private _conversionApp As IConversionHelpers

#Region " Initialization "

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _conversionApp = CType(app, IConversionHelpers)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub _59XController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

#End Region

#Region "Unit Conversions"

    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As INumericControl) As Boolean
        Dim dispMode As String = App.GetSettingValue("ThresholdDisplayMode")
        Dim displayInPrimary As Boolean

        Dim mode As Integer = GetSelectedIndex(sgMode)

        ' Mode index 0 forces the secondary format and a False result, whatever the display
        ' setting is.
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
        AddSpecialDisplayUnit("Pickup", "V", AddressOf PrimaryVoltageConversion, "", False)
    End Sub


    Private Function PrimaryVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim ratio As Double = 1
        ' Worked case: Mode index 5 fetches the ReferenceVT ratio, index 2 the PhaseMainVT ratio,
        ' and index 0 leaves the ratio at 1. controlName plays no part, so all registered controls
        ' share this choice.
        Select Case GetSelectedIndex(sgMode)
            Case 0 'Disable
            Case 4, 5
                ratio = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.ReferenceVT)
            Case Else
                ratio = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.PhaseMainVT)
        End Select
        Return SettingDisplayFunctions.PrimaryVoltageConversion(e.Value, ratio, e.Undo)
    End Function

#End Region

End Class
