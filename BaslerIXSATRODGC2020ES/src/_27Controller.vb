Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class _27Controller
    Inherits AppController

    ''' <summary>
    ''' Frequency and voltage controls are kept in separate lists because each list is scaled
    ''' against a different rated base.
    ''' </summary>
    Dim _freqControls As String() = {"ThreePhaseInhibitFreq", "SinglePhaseInhibitFreq"}
    Dim _voltControls As String() = {"ThreePhasePickup", "SinglePhasePickup"}

    ''' <summary>
    ''' This is a callback method that gets called when auto-generation finished adding all
    ''' the controls to the screen for this sub menu
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _27Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        SetupPerUnitControls(_freqControls, AddressOf PerUnitHelper.RatedFrequencyConversion, "#0.000")
        SetupPerUnitControls(_voltControls, AddressOf PerUnitHelper.RatedSecondaryVoltsConversion, "#0.000")

    End Sub

    Private Sub _27Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' This is rechecked on every update, so the scale factor can only be edited while low-line
        ' is enabled in the application settings.
        View.ControlTable("ScaleFactorScaleFactor").Enabled = Dgc2020ES.IsLowLineEnabled(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Application)
    End Sub

End Class
