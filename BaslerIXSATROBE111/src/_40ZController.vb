' Extends the base _40ZController so that circle settings also show in primary units. Both voltage
' pickups convert with the VT1A ratio. The circle diameters and offsets convert as impedances,
' using the same VT ratio and a CT ratio from the bus CT selection. The alternate-unit box is
' hidden while Mode is at its first entry.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class _40ZController
    Inherits ScreenLibrary._40ZController

#Region "Variables"

    Private _conversionApp As IConversionHelpers

#End Region 'Variables

#Region "Methods"

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _conversionApp = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub RefreshAltNumericControl(ctl As NumericTextBoxAndLabel)
        If Not GetSelectedIndex("Mode") = 0 Then
            ctl.ShowAltUnitTextBox = True
        Else
            ctl.ShowAltUnitTextBox = False
        End If
    End Sub

    Private Sub _40ZController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        AddSpecialAltDisplayUnit(New String() {"Circle1VoltPickup", "Circle2VoltPickup"},
                                 AddressOf PrimaryVoltageConversion,
                                 ProgramData.SecondaryUnitFormat,
                                 ProgramData.PrimaryUnitFormat)

        AddSpecialAltDisplayUnit(New String() {"Circle1Diameter", "Circle1Offset", "Circle2Diameter", "Circle2Offset"},
                                 AddressOf PrimaryOhmsConversion,
                                 ProgramData.SecondaryUnitFormat,
                                 ProgramData.PrimaryUnitFormat)
    End Sub

    ''' <summary>
    ''' Displays the Secondary value for the control as the Primary unit.
    ''' </summary>
    Private Function PrimaryOhmsConversion(controlName As String, e As SpecialConversionEventArgs) As Double
        Dim primaryCTRatio As Double = 1.0
        ' The bus CT selection decides the CT ratio: IB when the bus uses IB, IA for any other
        ' selection.
        If _conversionApp.GetBusCTSelection() = IConversionHelpers.BusCTCircuit.IB Then
            primaryCTRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.IB)
        Else
            primaryCTRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.IA)
        End If

        Dim primaryVtRatio As Double = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.VT1A)
        Return SettingDisplayFunctions.PrimaryOhmsConversion(e.Value, primaryCTRatio, primaryVtRatio, e.Undo)
    End Function

    ''' <summary>
    ''' Displays the Secondary value for the control as the Primary unit.
    ''' </summary>
    Private Function PrimaryVoltageConversion(controlName As String, e As SpecialConversionEventArgs) As Double
        ' Voltage needs only the VT ratio; the CT selection plays no part here.
        Dim primaryRatio As Double = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.VT1A)
        Return SettingDisplayFunctions.PrimaryVoltageConversion(e.Value, primaryRatio, e.Undo)
    End Function

#End Region 'Methods

End Class
