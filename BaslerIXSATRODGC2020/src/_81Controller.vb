' Shows the two frequency pickups in per-unit of rated frequency with four decimals, and
' 81UInhibit in per-unit of rated secondary volts.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class _81Controller
    Inherits AppController


    ''' <summary>
    ''' The arrays are filled here, before AutoGenControlsAdded can pass them to
    ''' SetupPerUnitControls.
    ''' </summary>
    Public Sub New()
        _freqControls = New String() {"81UPickup", "81OPickup"}
        _voltControls = New String() {"81UInhibit"}

    End Sub

    Private _freqControls As String()
    Private _voltControls As String()
    Private Sub ProtectFreqViewController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

        SetupPerUnitControls(_freqControls, AddressOf PerUnitHelper.RatedFrequencyConversion, "#0.0000")
        SetupPerUnitControls(_voltControls, AddressOf PerUnitHelper.RatedSecondaryVoltsConversion, PU_VOLT_DISPLAY_FORMAT)

    End Sub

End Class
