Imports Basler.IXSATRO.MainLibrary

Public Class AlarmSettingsController
  Inherits AppController

  Private Enum UnitsDisplayUnits
    English
    Metric
  End Enum
  Public Sub New()
    MyBase.new()
  End Sub

  Private ReadOnly Property CheckEcuSupport() As Boolean
    Get
      Return Iem2020.ECU_SUPPORT()
    End Get
  End Property

  Private Sub checkFuelLevelFunction()
    Dim fuelFunctionVal As Integer = Iem2020.FuelLevelFunction()
    ' The low fuel level alarm is usable only when the fuel function is Fuel_Level; any other
    ' value disables it.
    Me.SetEnabled("LowFuelLvl", fuelFunctionVal = IIEM2020.FuelLevelFunctions.Fuel_Level)
  End Sub

  ' Any control on the screen that is enabled / disabled by an ECU setting will be done by this sub.
  Private Sub setuiLoCoolLevelGroup()
    ' Follows ECU support on every update, so a change is reflected after the next read.
    Me.View.ControlTable("LowCoolLvl").Enabled = CheckEcuSupport
  End Sub

  Private Sub AlarmSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
    checkFuelLevelFunction()
    setuiLoCoolLevelGroup()
  End Sub

End Class
