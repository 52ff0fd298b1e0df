' Enables the serial settings only when the app's RS485Mode is R, and enables the Modbus group
' only when that holds and the Protocol selection is Modbus (index 3).
Imports Basler.IXSATRO.MainLibrary

Public Class RS485Controller
  Inherits BaseSettingsController

  Private Sub RS485Controller_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
  End Sub

  Private Sub SetEnabledStates()
    ' DirectCast throws if App does not implement IRS485App.
    Dim isEnabled As Boolean = DirectCast(App, IRS485App).RS485Mode = IRS485App.RS485Modes.R
    Dim isModbus As Boolean = GetSelectedIndex("Protocol") = Protocols.Modbus
    SetEnabled(New String() {"Baud", "Parity", "StopBits", "Protocol"}, isEnabled)
    SetEnabled("ModbusGroup", If(Not isEnabled, False, isModbus))
  End Sub

  Private Enum Protocols
    CommandLine = 0
    Basler = 1
    DNP = 2
    Modbus = 3
  End Enum
End Class
