' Shows three generator exerciser timers as elapsed-time strings instead of raw seconds.
' Initialize adds these controls to IgnoredRefreshControls before base initialization. The
' ControlsUpdated handler then fills them itself from real-time settings.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary
Public Class TimerExerciseController
    Inherits AppMeterController

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)

        Me.IgnoredRefreshControls.Add("ExerciseSessionDuration")
        Me.IgnoredRefreshControls.Add("ExerciseSessionElapsed")
        Me.IgnoredRefreshControls.Add("ExerciseSessionNextStart")

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub


    Private Sub TimerExerciseController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        Dim meterValue As BaslerMeterValue

        meterValue = CType(Me.View.ControlTable.Item("ExerciseSessionDuration"), BaslerMeterValue)
        UpdateMeterValue(meterValue, "modbusMetering4Group.genExerciserSessionDurationData")

        meterValue = CType(Me.View.ControlTable.Item("ExerciseSessionElapsed"), BaslerMeterValue)
        UpdateMeterValue(meterValue, "modbusMetering4Group.genExerciserSessionElapsedSecondsData")

        meterValue = CType(Me.View.ControlTable.Item("ExerciseSessionNextStart"), BaslerMeterValue)
        UpdateMeterValue(meterValue, "modbusMetering4Group.genExerciserSecondsToNextStartData")

    End Sub


    Private Sub UpdateMeterValue(ByVal meterValue As BaslerMeterValue, ByVal meterSetting As String)

        ' Values are read only while connected and the real-time CC value is at least 26.
        ' Otherwise the meter is blanked.
        If App.IsConnected AndAlso (CUInt(App.ActiveCCData(SettingCollectionTypeEnum.RealTime).CCValue) >= 26) Then

            Dim val As String = App.GetRTSettingValue(meterSetting)
            Dim secs As Double = 0

            ' A value that is blank or fails to parse leaves the meter's previous text unchanged.
            ' For example, "3725" becomes 01:02:05 and "90061" becomes 1.01:01:01.
            If Not String.IsNullOrWhiteSpace(val) AndAlso Double.TryParse(val, secs) Then
                Dim ts = TimeSpan.FromSeconds(secs)
                Dim logValue As String = ts.ToString()
                meterValue.Value = logValue
            End If
        Else
            meterValue.Value = String.Empty
        End If

    End Sub

End Class
