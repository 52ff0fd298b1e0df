' Once the base controller adds its generated controls, an "Enable" rule is registered that sets
' the demand start/stop controls from Iem2020.LoadSharingEnabled: when it is on, Enable is enabled
' and Start1, Start2 and Stop depend on it; when it is off, all four are disabled.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Controller for the Demand Start/Stop View
''' </summary>
Public Class DemandStartStopController
    Inherits AppController

    Private Sub ExerciserControllerr_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        Me.AddRule("Enable", AddressOf SetEnabledState)
    End Sub


    Private Sub SetEnabledState()
        If Iem2020.LoadSharingEnabled Then
            Me.SetEnabled(IEM2020Enums.ScriptControl2.Enable.ToString(), True)
            Me.SetEnabledDependency(IEM2020Enums.ScriptControl2.Enable.ToString(), Enumerable.Cast(Of [Enum])(
            {IEM2020Enums.ScriptControl2.Start1,
             IEM2020Enums.ScriptControl2.Start2,
             IEM2020Enums.ScriptControl2.Stop}).ToArray())
        Else
            ' New String(3) declares an upper bound of 3, so the array holds exactly the four
            ' control names listed.
            Me.SetEnabled(New String(3) {IEM2020Enums.ScriptControl2.Enable.ToString(),
                IEM2020Enums.ScriptControl2.Start1.ToString(),
                IEM2020Enums.ScriptControl2.Start2.ToString(),
                IEM2020Enums.ScriptControl2.Stop.ToString()}, False)
        End If
    End Sub
End Class
