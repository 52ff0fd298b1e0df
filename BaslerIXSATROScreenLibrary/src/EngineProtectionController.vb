' Enables the listed engine protection settings for every power system type except Standby and
' disables them for Standby. The check runs again each time the base controller raises
' ControlsUpdated.
Imports Basler.IXSATRO.MainLibrary

Public Class EngineProtectionController
 Inherits BaseSettingsController

 Private _powerSystemApp As IPowerSystemTypeApp

 Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
  ' CType throws here if the app does not implement IPowerSystemTypeApp.
  _powerSystemApp = CType(app, IPowerSystemTypeApp)
  MyBase.Initialize(app, viewNameSuffix, viewText)
 End Sub

 Private Sub CheckPowerSystemType()

  ' IsPrime is True for every type but Standby, so this one flag enables or disables all fifteen
  ' named settings together.
  Dim IsPrime As Boolean = (Not _powerSystemApp.PowerSystemType = IPowerSystemTypeApp.PowerSystemTypeEnum.Standby)
  SetEnabled(New String() {"HighBatt", "HighCoolTemp1", "HighCoolTemp2", "HighFuelLevel1", "HighFuelLevel2", "LowBatt",
                           "LowCoolTemp1", "LowCoolTemp2", "LowFuelLevel1", "LowFuelLevel2", "LowOilPressure1", "LowOilPressure2", "Overload", "Overspeed", "WeakBatt"}, IsPrime)

 End Sub

 Private Sub SyncSettingsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
  CheckPowerSystemType()
 End Sub
End Class
