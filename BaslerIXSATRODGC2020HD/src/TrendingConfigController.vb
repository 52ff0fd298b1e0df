Imports System.Linq

Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Data trending setup; the sample interval is derived from the chosen duration so MAX_POINTS
''' samples always span it.
''' </summary>
Public Class TrendingConfigController
    Inherits AppController

    ''' <summary>
    ''' Fixed number of trend points; sample interval = duration / MAX_POINTS.
    ''' </summary>
    Private Const MAX_POINTS As Integer = 1200

    Private ReadOnly _paramCtls As String() = New String() {
                                                            "TrendingParamsParam1",
                                                            "TrendingParamsParam2",
                                                            "TrendingParamsParam3",
                                                            "TrendingParamsParam4",
                                                            "TrendingParamsParam5",
                                                            "TrendingParamsParam6"}


    Private Sub TrendingConfigController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("Enable", AddressOf SetEnabledState)

        AddRule("Duration", AddressOf UpdateDependentUserSettings)
    End Sub
    Private Sub TrendingConfigController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckAnalogParameter()
    End Sub

    Private Sub CheckAnalogParameter()
        'analog inputs don't get saved to device when they are not available (aout/freq/%load)
        For Each key As String In _paramCtls
            'get controls current value
            Dim settingValue As String = GetSettingValueFromMemory(key)

            Dim screenObjectItem As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View.Name, key, View.ViewNameSuffix)

            ' Looks for ",value" in the raw combo data. A value not found there is reset to 0.
            If Not screenObjectItem.RawComboDeviceData.Contains(String.Format(",{0}", settingValue)) Then
                Dim ctl As Control = Nothing
                If View.ControlTable.TryGetValue(key, ctl) Then
                    CType(ctl, IComboBox).SelectedIndex = 0
                    SetValue(key, 0.ToString, True, False)
                End If
            End If
        Next
    End Sub

    Private Sub SetEnabledState()
        ' Duration and parameter choices follow the Enable setting compared with index 0.
        SetEnabledDependency("Enable", 0, New String() {"Duration", "TrendingParams"})
    End Sub

    Private Sub UpdateDependentUserSettings()
        ' Units/Scale factor/Points/Sample Interval
        ' Units/Scale factor/Points should be the max allowed -- sending based on the device not the user
        ' Sample Interval is based on the duration. Change Sample interval and not Duration.  
        ' Sample Interval needs to be a decimal not a integer.  Time is selected in hours and times points not
        ' converting hours to seconds.  
        ' 20110223 - changed the interval to seconds and not in milliseconds (*1000).  The original version
        ' had a factor of 1000 added to scale number to milliseconds.  UnitValueCollection needs a 
        ' value which is the base value and not which ever value you selected in.  
        Dim sampleInterval As Double = TimeSpan.FromHours(CInt(App.GetSettingValue("DataLogSettings.trendSelectTrendSampleTime"))).TotalSeconds / MAX_POINTS

        AutoGenView.ControlTable("Points").Text = MAX_POINTS.ToString()
        AutoGenView.ControlTable("SampleInterval").Text = sampleInterval.ToString()
        ' The unit is fixed to seconds because the interval is computed in seconds.
        CType(AutoGenView.ControlTable("SampleInterval"), NumericTextBoxAndLabel).Unit = "s"
        CType(AutoGenView.ControlTable("SampleInterval"), NumericTextBoxAndLabel).UseSideLabel = False
    End Sub
End Class
