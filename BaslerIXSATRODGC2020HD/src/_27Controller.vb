' Drives a screen with separate single-phase and three-phase element groups. Once controls are
' added, both pickups get per-unit conversion based on rated secondary volts, and each mode combo
' gets a rule that sets its group's enabled state. On each update and on each mode change, a
' group's scale factor is enabled only when low-line is enabled and its mode index is above 0.
' GetSourceConfigurationForControl links each pickup to its own source combo.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary

Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.ScreenLibrary.CustomControls

Public Class _27Controller
    Inherits AppController

    ''' <summary>
    ''' Pickups shown with per-unit conversion, formatted to six decimals.
    ''' </summary>
    Private ReadOnly _voltControls As String() = New String() {"ThreePhasePickup", "SinglePhasePickup"}

    Private ReadOnly singlePhaseControls As String() = New String() {
                                                                  "SinglePhasePickup",
                                                                  "SinglePhaseActDelay",
                                                                  "SinglePhaseAlmConfig",
                                                                  "SinglePhaseInhibitFreq",
                                                                  "SinglePhaseSource",
                                                                  "SinglePhaseHysteresis"}

    Private ReadOnly threePhaseControls As String() = New String() {
                                                                  "ThreePhasePickup",
                                                                  "ThreePhaseActDelay",
                                                                  "ThreePhaseAlmConfig",
                                                                  "ThreePhaseInhibitFreq",
                                                                  "ThreePhaseSource",
                                                                  "ThreePhaseHysteresis"}

    Private Sub _27Controller_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        SetupPerUnitControls(_voltControls, AddressOf PerUnitHelper.RatedSecondaryVoltsConversion, "#0.000000")

        AddRule("SinglePhaseMode", AddressOf SetEnabledState1P)
        AddRule("ThreePhaseMode", AddressOf SetEnabledState3P)
    End Sub

    Private Sub _27Controller_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
        ' Uses non-short-circuit And, so both sides are evaluated; this is the same condition that
        ' SetEnabledState1P and SetEnabledState3P apply when a mode changes.
        Me.View.ControlTable("SinglePhaseScaleFactor").Enabled = (Plugin.IsLowLineEnabled(SettingCollectionTypeEnum.ActiveGroup) And (GetSelectedIndex("SinglePhaseMode") > 0))
        Me.View.ControlTable("ThreePhaseScaleFactor").Enabled = (Plugin.IsLowLineEnabled(SettingCollectionTypeEnum.ActiveGroup) And (GetSelectedIndex("ThreePhaseMode") > 0))

        UpdateSourceControl(_sourceControls)
    End Sub

    ''' <summary>
    ''' Declared below its first use but filled in by a field initializer during construction, so it
    ''' is set before ControlsUpdated runs.
    ''' </summary>
    Private ReadOnly _sourceControls As String() = New String() {"SinglePhaseSource", "ThreePhaseSource"}

    ''' <summary>
    ''' Any control name other than the two pickups yields Unknown.
    ''' </summary>
    Protected Overrides Function GetSourceConfigurationForControl(currentControlName As String) As IDGC2020HD.SourceConfiguration

        Dim sourceConfig As IDGC2020HD.SourceConfiguration = IDGC2020HD.SourceConfiguration.Unknown

        If currentControlName.Equals("ThreePhasePickup") Then
            sourceConfig = GetSourceConfiguration("ThreePhaseSource")
        ElseIf currentControlName.Equals("SinglePhasePickup") Then
            sourceConfig = GetSourceConfiguration("SinglePhaseSource")
        End If

        Return sourceConfig

    End Function

    ''' <summary>
    ''' The scale factor is not in singlePhaseControls, so its enabled state is set separately here
    ''' using the low-line condition.
    ''' </summary>
    Private Sub SetEnabledState1P()
        SetEnabledDependency("SinglePhaseMode", 0, Me.singlePhaseControls)

        Me.View.ControlTable("SinglePhaseScaleFactor").Enabled = (Plugin.IsLowLineEnabled(SettingCollectionTypeEnum.ActiveGroup) And (GetSelectedIndex("SinglePhaseMode") > 0))
    End Sub
    Private Sub SetEnabledState3P()
        SetEnabledDependency("ThreePhaseMode", 0, Me.threePhaseControls)

        Me.View.ControlTable("ThreePhaseScaleFactor").Enabled = (Plugin.IsLowLineEnabled(SettingCollectionTypeEnum.ActiveGroup) And (GetSelectedIndex("ThreePhaseMode") > 0))
    End Sub
End Class
