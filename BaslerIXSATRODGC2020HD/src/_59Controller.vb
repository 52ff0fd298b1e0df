' Drives the single-phase and three-phase halves of a settings view. Each phase's mode combo
' switches that phase's controls on or off. Pickups are shown through a per-unit voltage
' conversion, and each pickup's source combo decides the source configuration it uses. A
' scale-factor control can stay enabled only while the plugin reports low line enabled and its
' phase's mode index is above 0.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary


Public Class _59Controller
    Inherits AppController


#Region "- Fields -"
    ''' <summary>
    ''' These pickups get the rated-secondary-volts per-unit conversion, shown to six decimals.
    ''' </summary>
    Dim _voltControls As String() = {"ThreePhasePickup", "SinglePhasePickup"}
    ''' <summary>
    ''' The single-phase mode rule switches these controls together, and the three-phase list below
    ''' mirrors it.
    ''' </summary>
    Dim singlePhaseControls As String() = {"SinglePhasePickup", "SinglePhaseActDelay", "SinglePhaseAlmConfig", "SinglePhaseSource", "SinglePhaseHysteresis"}
    Dim threePhaseControls As String() = {"ThreePhasePickup", "ThreePhaseActDelay", "ThreePhaseAlmConfig", "ThreePhaseSource", "ThreePhaseHysteresis"}
    Dim _sourceControls As String() = {"SinglePhaseSource", "ThreePhaseSource"}

#End Region

#Region "- Controller Events -"


    Private Sub _59Controller_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

        'Setup Per Unit Conversion for the Pickup
        SetupPerUnitControls(_voltControls, AddressOf PerUnitHelper.RatedSecondaryVoltsConversion, "#0.000000")

        'Add a rule for enabled/disable setting based on Mode
        AddRule("SinglePhaseMode", AddressOf SetEnabledState1P)
        AddRule("ThreePhaseMode", AddressOf SetEnabledState3P)
    End Sub

    ''' <summary>
    ''' Runs after a controls refresh. It can only turn a scale factor off, never on, so a control
    ''' that is already disabled stays disabled.
    ''' </summary>
    Private Sub _59Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        If View.ControlTable("SinglePhaseScaleFactor").Enabled = True Then
            View.ControlTable("SinglePhaseScaleFactor").Enabled = Plugin.IsLowLineEnabled And GetSelectedIndex("SinglePhaseMode") > 0
        End If

        If View.ControlTable("ThreePhaseScaleFactor").Enabled = True Then
            View.ControlTable("ThreePhaseScaleFactor").Enabled = Plugin.IsLowLineEnabled And GetSelectedIndex("ThreePhaseMode") > 0
        End If

        UpdateSourceControl(_sourceControls)
    End Sub

    ''' <summary>
    ''' Each pickup takes its source configuration from its own phase's source combo, and any other
    ''' control name yields Unknown.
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

#End Region

#Region "- Private Functions -"

    ''' <summary>
    ''' Rule for the single-phase mode combo: applies the dependency on mode index 0 to the phase's
    ''' controls, then repeats the scale-factor check from ControlsUpdated so a mode change keeps
    ''' that check in force.
    ''' </summary>
    Private Sub SetEnabledState1P()
        SetEnabledDependency("SinglePhaseMode", 0, singlePhaseControls)

        If View.ControlTable("SinglePhaseScaleFactor").Enabled = True Then
            View.ControlTable("SinglePhaseScaleFactor").Enabled = Plugin.IsLowLineEnabled And GetSelectedIndex("SinglePhaseMode") > 0
        End If
    End Sub

    Private Sub SetEnabledState3P()
        SetEnabledDependency("ThreePhaseMode", 0, threePhaseControls)

        If View.ControlTable("ThreePhaseScaleFactor").Enabled = True Then
            View.ControlTable("ThreePhaseScaleFactor").Enabled = Plugin.IsLowLineEnabled And GetSelectedIndex("ThreePhaseMode") > 0
        End If

    End Sub

#End Region
End Class
