Imports Basler.IXSATRO.MainLibrary

Public Class _43SetupController
  Inherits BaseSettingsController

  ''' <summary>
  ''' Disabled is 0 and Enabled is 1; CInt(Mode.Disabled) is the index each rule compares the mode
  ''' against.
  ''' </summary>
  Private Enum Mode
    Disabled
    Enabled
  End Enum

#Region "Configuration State Rules"
#Region "Mode Changed Rules"
  Private Sub _43SetupController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    AddRule("_43Mode", AddressOf _43ModeChanged)
    AddRule("_143Mode", AddressOf _143ModeChanged)
    AddRule("_243Mode", AddressOf _243ModeChanged)
    AddRule("_343Mode", AddressOf _343ModeChanged)
    AddRule("_443Mode", AddressOf _443ModeChanged)
  End Sub

  Private Sub _43ModeChanged()
    SetEnabledDependency("_43Mode", CInt(Mode.Disabled), New String() {"_43NameLabel", "_43OffLabel", "_43OnLabel"})
  End Sub

  Private Sub _143ModeChanged()
    SetEnabledDependency("_143Mode", CInt(Mode.Disabled), New String() {"_143NameLabel", "_143OffLabel", "_143OnLabel"})
  End Sub

  Private Sub _243ModeChanged()
    SetEnabledDependency("_243Mode", CInt(Mode.Disabled), New String() {"_243NameLabel", "_243OffLabel", "_243OnLabel"})
  End Sub

  Private Sub _343ModeChanged()
    SetEnabledDependency("_343Mode", CInt(Mode.Disabled), New String() {"_343NameLabel", "_343OffLabel", "_343OnLabel"})
  End Sub

  Private Sub _443ModeChanged()
    SetEnabledDependency("_443Mode", CInt(Mode.Disabled), New String() {"_443NameLabel", "_443OffLabel", "_443OnLabel"})
  End Sub
#End Region
#End Region
End Class
