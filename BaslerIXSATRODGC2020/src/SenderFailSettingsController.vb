' Enables the FuelLevel sender-fail control only when the IDGC2020 fuel level function is
' Fuel_Level.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class SenderFailSettingsController
    Inherits BaseSettingsController

#Region "Constructor"
    Public Sub New()
        MyBase.new()
    End Sub

#End Region

#Region "Private Methods"
    Private Sub CheckFuelLevelFunction()
        ' DirectCast throws InvalidCastException if the application object does not implement
        ' IDGC2020.
        Dim enable As Boolean = DirectCast(Me.App, IDGC2020).FuelLevelFunction = IDGC2020.FuelLevelFunctions.Fuel_Level
        Me.SetEnabled("FuelLevel", enable)
    End Sub
#End Region

#Region "Overriden Methods"

    Private Sub SenderFailSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The check runs on every controls update, so the enabled state follows edits to the fuel
        ' level function.
        CheckFuelLevelFunction()
    End Sub

#End Region
End Class
