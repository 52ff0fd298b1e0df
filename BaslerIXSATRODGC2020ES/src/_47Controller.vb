Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class _47Controller
    Inherits AppController

    ''' <summary>
    ''' Only the pickup is shown in per unit. It is scaled against the rated secondary voltage and
    ''' shown to three decimals.
    ''' </summary>
    Dim _voltControls As String() = {"Pickup"}

    ''' <summary>
    ''' This is a callback method that gets called when auto-generation finished adding all
    ''' the controls to the screen for this sub menu
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _47Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        SetupPerUnitControls(_voltControls, AddressOf PerUnitHelper.RatedSecondaryVoltsConversion, "#0.000")

    End Sub

    Private Sub _47Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' This is re-evaluated on every controls update, so the scale factor follows the current
        ' low-line setting.
        View.ControlTable("ScaleFactor").Enabled = Dgc2020ES.IsLowLineEnabled(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Application)
    End Sub


End Class
