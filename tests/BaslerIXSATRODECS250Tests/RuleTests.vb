' xUnit tests that each start a fresh domain, feed it values through the plug-in's validators,
' range updaters, style gates, plot helpers and alarm grid rules, and assert the outcome on a
' ValidatingEventArgs or on the settings read back. Settings saved inside a test change what later
' checks in the same test see, so the order of steps within a test matters. A DialogCloser stays
' open around each body while the domain works.
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The plug-in's rules the jobs rest on: the PF bands of the rated and setpoint PF, the setpoint limits as a
''' percentage of the rating, the style-number gates and the real-time monitor's folded PF axis.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' Builds an unparented control holding the typed text and the device range as strings, so each
    ''' case reaches a validator without opening a screen.
    ''' </summary>
    Private Shared Function PfControl(text As String, min As String, max As String) As NumericTextBoxAndLabel
        Return New NumericTextBoxAndLabel With {.Text = text, .DeviceNumMin = min, .DeviceNumMax = max}
    End Function

    <Fact>
    Public Sub RatedPf_AcceptsOnlyTheLeadAndLagBands()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' Default bands: -1 to -0.5 and 0.5 to 1.
            For Each value As String In {"0.8", "-0.5", "1", "-1"}
                Dim e As New ValidatingEventArgs()
                domain.ValidateRatedPF(PfControl(value, "-1", "1"), e)
                ' -0.5, 1 and -1 are band edges and pass, so both ends of each band are inclusive.
                Assert.False(e.Cancel, value)
            Next
            For Each value As String In {"0.3", "-0.49", "1.1"}
                Dim e As New ValidatingEventArgs()
                domain.ValidateRatedPF(PfControl(value, "-1", "1"), e)
                ' 0.3 lies in the gap between the bands, -0.49 just inside that gap and 1.1 above
                ' 1; each one cancels.
                Assert.True(e.Cancel, value)
                ' Whatever the sign of the rejected value, the message names the upper band.
                Assert.Contains("0.5 to 1", e.ErrorMessage)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub PfSetpoint_BandsFollowTheLagAndLeadLimits()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' Lag limit 0.6 and lead limit -0.6: lower band -1 to -0.6, upper band 0.6 to 1.
            For Each value As String In {"-0.7", "0.9", "1", "-0.6"}
                Dim ok As New ValidatingEventArgs()
                ' The two keys name the lag and lead limits the bands are built from; -0.6 sits
                ' exactly on the lead edge and passes.
                domain.ValidatePFSetpoint(PfControl(value, "-1", "1"), AppCommonKeys.PFSetpointMinLimit, AppCommonKeys.PFSetpointMaxLimit, ok)
                Assert.False(ok.Cancel, value)
            Next
            For Each value As String In {"0.55", "-0.5", "0"}
                Dim bad As New ValidatingEventArgs()
                domain.ValidatePFSetpoint(PfControl(value, "-1", "1"), AppCommonKeys.PFSetpointMinLimit, AppCommonKeys.PFSetpointMaxLimit, bad)
                ' 0.55 is below the lag limit 0.6, -0.5 is above the lead limit -0.6, and 0 falls
                ' in neither band.
                Assert.True(bad.Cancel, value)
            Next
            ' A lower lag limit widens the upper band.
            domain.SaveSettingByKey(AppCommonKeys.PFSetpointMinLimit, "0.5")
            Dim e As New ValidatingEventArgs()
            ' Run after the save above, the upper band now starts at 0.5, so the 0.55 rejected
            ' earlier is accepted.
            domain.ValidatePFSetpoint(PfControl("0.55", "-1", "1"), AppCommonKeys.PFSetpointMinLimit, AppCommonKeys.PFSetpointMaxLimit, e)
            Assert.False(e.Cancel)
        End Using
    End Sub

    <Fact>
    Public Sub Setpoints_ClampedToTheirPercentOfTheRating()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' AVR 70 % to 110 % of 480 V: 336 V to 528 V; FCR 0 % to 120 % of 3 A.
            domain.SaveSettingByKey(AppCommonKeys.AVRPreposition2Setpoint, "600")
            ' 600 exceeds 110 % of 480 V, which is 528 V, so the update clamps the stored setpoint
            ' down to that maximum.
            domain.UpdateSetpointRangeByKey(AppCommonKeys.AVRPreposition2Setpoint, AppCommonKeys.RatedOutputVoltage,
                                            AppCommonKeys.AVRSetpointMinLimit, AppCommonKeys.AVRSetpointMaxLimit)
            Assert.Equal(528.0, CDbl(domain.GetSettingValueByKey(AppCommonKeys.AVRPreposition2Setpoint)))
            domain.SaveSettingByKey(AppCommonKeys.AVRSetpoint, "100")
            domain.UpdateSetpointRangeByKey(AppCommonKeys.AVRSetpoint, AppCommonKeys.RatedOutputVoltage,
                                            AppCommonKeys.AVRSetpointMinLimit, AppCommonKeys.AVRSetpointMaxLimit)
            ' 100 is below 70 % of 480 V, which is 336 V, so the value is raised to the minimum.
            Assert.Equal(336.0, CDbl(domain.GetSettingValueByKey(AppCommonKeys.AVRSetpoint)))
            domain.SaveSettingByKey(AppCommonKeys.FCRSetpoint, "3.5")
            domain.UpdateSetpointRangeByKey(AppCommonKeys.FCRSetpoint, AppCommonKeys.RatedFieldIFullLoad,
                                            AppCommonKeys.FCRSetpointMinLimit, AppCommonKeys.FCRSetpointMaxLimit)
            ' 3.5 is within 0 to 120 % of 3 A, which is 0 to 3.6 A, so it stays unchanged.
            Assert.Equal(3.5, CDbl(domain.GetSettingValueByKey(AppCommonKeys.FCRSetpoint)))
        End Using
    End Sub

    <Fact>
    Public Sub StyleGates_AutoSyncScadaPssAndModel()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' Default style DECS-250-LP2SA1N: auto synchronizer, PSS, no PROFIBUS, base model.
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.AutoSynchronizer))
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.SCADA))
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.PSS))
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.ModeSwitchPoints))
            ' With no auto synchronizer in the style and Autotracking set to 1, the gates flip:
            ' synchronizer off, SCADA on, mode switch points off.
            domain.SaveSetting("StyleNumber.AutoSync", "N")
            domain.SaveSetting("StyleNumber.Autotracking", "1")
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.AutoSynchronizer))
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.SCADA))
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.ModeSwitchPoints))
            ' The 250E has no PSS whatever its PSS option.
            domain.SaveSetting("StyleNumber.DeviceType", "250E")
            ' Changing the device type alone changes Model, and the PSS gate follows the model
            ' rather than the PSS option.
            Assert.Equal(IDECS_250.ModelType._250E, domain.Model)
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.PSS))
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeMonitor_FoldsThePfAxisAndLabelsItBack()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            Dim pts As New List(Of Basler.Utilities.ZGphPoint) From {New Basler.Utilities.ZGphPoint(0.0, 0.8), New Basler.Utilities.ZGphPoint(1.0, -0.9)}
            ' Parameter 17's Y values are folded in place about unity: a positive PF y becomes 1 -
            ' y (0.8 to 0.2) and a negative one becomes -1 - y (-0.9 to -0.1).
            domain.SpecialPointsProcessing(17, pts)
            Assert.Equal(0.2, pts(0).Y, 4)
            Assert.Equal(-0.1, pts(1).Y, 4)
            ' The label undoes the fold: 0.2 reads back as 0.8 and -0.1 as -0.9, in two-decimal
            ' current-culture format.
            Assert.Equal(0.8.ToString("f2"), domain.GetSpecialScaleLabel(17, -1, 1, pts(0).Y, 0))
            Assert.Equal((-0.9).ToString("f2"), domain.GetSpecialScaleLabel(17, -1, 1, pts(1).Y, 0))
            ' The folded zero is unity from both sides, so its label carries both ends.
            Assert.Equal("1.0/-1.0", domain.GetSpecialScaleLabel(17, -1, 1, 0, 0))
            ' Other parameters are plotted and labelled as they are.
            Assert.Null(domain.GetSpecialScaleLabel(3, -1, 1, 0.2, 0))
        End Using
    End Sub

    <Fact>
    Public Sub AlarmGrid_RowsFromTheAlarmList_ReportStateSavedPerAlarm()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' The grid screen of the tree (BaslerIXSATROScreenLibrary GridSettingsController) shows one row an alarm of AlarmSettings.
            Dim screen = OpenScreen(domain, "Alarm Configuration")
            ' The grid is reached late-bound by control name; its DataSource is a DataTable with
            ' one row per alarm of AlarmSettings.
            Dim tree As Object = DirectCast(screen.View, Form).Controls.Find("BaslerDataTree1", True).Single()
            Dim table = DirectCast(tree.DataSource, DataTable)
            Assert.Equal(2, table.Rows.Count)
            Assert.Equal("Enabled", table.Rows(0)(1)) ' field overcurrent's report state 1
            Dim rules As GridSettingsRules = domain.AlarmRules
            Assert.Equal(2, rules.NumberOfRows)
            Assert.Equal("Report", rules.ColumnName(0))
            ' Row indices are zero-based, so row 1 is the open-diode alarm.
            Assert.Equal("DynamicAlarms.EDM_OPENDIODE_ALARM", rules.GetRowSettingName(1))
            ' Offline a changed cell goes to the file only.
            Assert.True(rules.SendAndSaveEventData(1, 0, 1, Nothing))
            Assert.Equal("1", domain.GetSettingValue("DynamicAlarms.EDM_OPENDIODE_ALARM"))
            Assert.Equal("1", domain.GetSettingValue("DynamicAlarms.FIELDOC_ALARM"))
            ' Nothing else in this test closes the screen, so it is closed here before the
            ' DialogCloser is disposed.
            DirectCast(screen.View, Form).Close()
        End Using
    End Sub

End Class
