' Drives a screen with single-phase and three-phase settings. Each mode control has a rule that
' sets the enabled state of its phase's pickup, delay, alarm, source and hysteresis controls. A
' phase's scale factor is enabled only when Plugin.IsLowLineEnabled and that phase's mode index is
' above 0. Each pickup reports the source configuration of its own phase's Source control.
Imports Basler.IXSATRO.MainLibrary

Public Class _40QController
    Inherits AppController

    ''' <summary>
    ''' Controls whose enabled state follows SinglePhaseMode. The scale factor is left out because
    ''' it also depends on the low line check.
    ''' </summary>
    Private singlePhaseControls As String() = New String() {"SinglePhasePickup", "SinglePhaseActDelay", "SinglePhaseAlmConfig", _
                                                                      "SinglePhaseSource", "SinglePhaseHysteresis"}
    Private threePhaseControls As String() = New String() {"ThreePhasePickup", "ThreePhaseActDelay", "ThreePhaseAlmConfig", _
                                                                      "ThreePhaseSource", "ThreePhaseHysteresis"}

    Private _sourceControls As String() = {"SinglePhaseSource", "ThreePhaseSource"}

    Private Sub _40QController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("SinglePhaseMode", AddressOf SetEnabledState1P)
        AddRule("ThreePhaseMode", AddressOf SetEnabledState3P)
    End Sub


    ''' <summary>
    ''' Sets both scale factors first, then refreshes the two source controls.
    ''' </summary>
    Private Sub _40QController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' set low line scale factor enabled base on the adtran and mode
        View.ControlTable("SinglePhaseScaleFactor").Enabled = Plugin.IsLowLineEnabled() _
                                                                   And GetSelectedIndex("SinglePhaseMode") > 0

        View.ControlTable("ThreePhaseScaleFactor").Enabled = Plugin.IsLowLineEnabled() _
                                                                   And GetSelectedIndex("ThreePhaseMode") > 0
        UpdateSourceControl(_sourceControls)
    End Sub

    ''' <summary>
    ''' Only the two pickups map to a source, e.g. "ThreePhasePickup" uses ThreePhaseSource. Every
    ''' other name returns Unknown.
    ''' </summary>
    Protected Overrides Function GetSourceConfigurationForControl(ByVal currentControlName As String) As IDGC2020HD.SourceConfiguration
        Dim configId = IDGC2020HD.SourceConfiguration.Unknown
        If (currentControlName.Equals("ThreePhasePickup")) Then
            configId = GetSourceConfiguration("ThreePhaseSource")
        ElseIf currentControlName.Equals("SinglePhasePickup") Then
            configId = GetSourceConfiguration("SinglePhaseSource")
        End If
        Return configId
    End Function

    ''' <summary>
    ''' Mode index 0 is the dependency value for the listed controls. The scale factor is recomputed
    ''' here so a mode change updates it without waiting for ControlsUpdated.
    ''' </summary>
    Private Sub SetEnabledState1P()
        ' Control dependency was set - overwrite it.
        SetEnabledDependency("SinglePhaseMode", 0, singlePhaseControls)
        View.ControlTable("SinglePhaseScaleFactor").Enabled = Plugin.IsLowLineEnabled() _
                                                                   And GetSelectedIndex("SinglePhaseMode") > 0

    End Sub

    Private Sub SetEnabledState3P()
        ' Control dependency was set - overwrite it.
        SetEnabledDependency("ThreePhaseMode", 0, threePhaseControls)
        View.ControlTable("ThreePhaseScaleFactor").Enabled = Plugin.IsLowLineEnabled() _
                                                               And GetSelectedIndex("ThreePhaseMode") > 0
    End Sub

End Class
