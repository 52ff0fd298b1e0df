Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class _50Controller
    Inherits AppController

    ''' <summary>
    ''' These pickups are scaled against rated secondary phase amps. They use the amps display
    ''' format, not the three-decimal format of the voltage pages.
    ''' </summary>
    Dim _voltControls As String() = {"ThreePhasePickup", "SinglePhasePickup"}

    ''' <summary>
    ''' This is a callback method that gets called when auto-generation finished adding all
    ''' the controls to the screen for this sub menu
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _50Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        SetupPerUnitControls(_voltControls, AddressOf PerUnitHelper.RatedSecondaryPhaseAmpsConversion, PU_AMPS_DISPLAY_FORMAT)
    End Sub

    Private Sub _50Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The scale factor stays disabled unless low-line is enabled in the application settings.
        ' This check runs on every controls update.
        CheckLowLineInputMode()
    End Sub

    Private Sub CheckLowLineInputMode()
        View.ControlTable("ScaleFactor").Enabled = Dgc2020ES.IsLowLineEnabled(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Application)
    End Sub

End Class
