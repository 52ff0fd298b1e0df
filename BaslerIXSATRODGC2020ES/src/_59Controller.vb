Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class _59Controller
    Inherits AppController

    ''' <summary>
    ''' Both pickups share the rated secondary voltage base and are formatted to three decimals.
    ''' </summary>
    Dim _voltControls As String() = {"ThreePhasePickup", "SinglePhasePickup"}

    ''' <summary>
    ''' This is a callback method that gets called when auto-generation finished adding all
    ''' the controls to the screen for this sub menu
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _59Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        SetupPerUnitControls(_voltControls, AddressOf PerUnitHelper.RatedSecondaryVoltsConversion, "#0.000")
    End Sub

    Private Sub _59Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' This is re-evaluated on each controls update, so a low-line change shows up when this
        ' page next refreshes.
        View.ControlTable("ScaleFactorScaleFactor").Enabled = Dgc2020ES.IsLowLineEnabled(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Application)
    End Sub

End Class
