' Drives the enable/disable logic of a PID bias settings screen. When the controls are generated,
' it labels the Inner and Outer items and attaches one shared rule to ControllerEnabled and
' DroopEnabled. That rule disables everything when the app reports no power system type. Otherwise
' it enables the dependent items only when the controller is enabled, and enables DroopRate only
' when droop is enabled.
Imports Basler.IXSATRO.MainLibrary

Public Class PidBiasController
  Inherits BaseSettingsController

  Private _powerSystemApp As IPowerSystemTypeApp


  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    ' Apps without IPowerSystemTypeApp leave the field Nothing, which skips the off-line check in
    ' SetEnabledStates.
    If TypeOf app Is IPowerSystemTypeApp Then
      _powerSystemApp = DirectCast(app, IPowerSystemTypeApp)
    End If
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Private Sub PidBiasController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    AutoGenView.ControlTable("Inner").Text = MLString.ml_string(552, "Voltage")

    ' Only the "AVR" and "GOV" suffixes relabel Outer; any other suffix leaves its text unchanged.
    Select Case View.ViewNameSuffix
      Case "AVR"
        AutoGenView.ControlTable("Outer").Text = "kVar"
      Case "GOV"
        AutoGenView.ControlTable("Outer").Text = "kW"
    End Select

    AddRule("ControllerEnabled", AddressOf SetEnabledStates)
    AddRule("DroopEnabled", AddressOf SetEnabledStates)

  End Sub

  Private Sub SetEnabledStates()

    Dim dependentItems As String() = {"DroopEnabled", "Inner", "Outer", "OutputMax", "OutputMin", "TrimEnabled"}
    'Off-Line mode.
    If _powerSystemApp IsNot Nothing Then
      ' Off-line: even ControllerEnabled is disabled, and the method returns before the
      ' selection-based checks run.
      If _powerSystemApp.PowerSystemType = BaseApplication.PowerSystemTypeEnum.None Then
        SetEnabled("ControllerEnabled", False)
        SetEnabled(dependentItems, False)
        SetEnabled("DroopRate", False)
        Exit Sub
      End If
    End If

    'When it is on-line mode
    SetEnabled("ControllerEnabled", True)
    'When the Controller is set to Disabled
    If GetSelectedIndex("ControllerEnabled") = EnabledStates.Disabled Then
      SetEnabled(dependentItems, False)
      SetEnabled("DroopRate", False)
      Exit Sub
    End If
    ' When the Controller is set to Enabled
    SetEnabled(dependentItems, True)
    ' DroopRate is checked separately from dependentItems because it follows DroopEnabled rather
    ' than ControllerEnabled alone.
    SetEnabled("DroopRate", (GetSelectedIndex("DroopEnabled") = EnabledStates.Enabled))

  End Sub

  Public Enum EnabledStates
    Disabled = 0
    Enabled = 1
  End Enum

End Class
