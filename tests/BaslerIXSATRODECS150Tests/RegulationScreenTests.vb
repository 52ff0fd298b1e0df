' Checks the regulation and limiter screens of the device's settings tree one at a time. Each test
' builds a domain with StartDomain and may seed settings with SaveSetting. It then opens a screen
' through OpenScreen and checks the shown text, a box's limits, which controls are enabled, or a
' saved setting. Seeded settings only affect a screen opened after them, so a test that wants a
' second display mode saves again and reopens the screen. DialogCloser wraps every test so a
' message box cannot block it, and each view is closed before that wrapper is disposed.
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The limiter and regulation screens of the settings tree (OEL, SCL, underfrequency, limiter scaling, summing point,
''' var/PF, auto tracking, line drop), each opened as the main window's tree opens it, with a rule it rests on.
''' </summary>
Public Class RegulationScreenTests

    <Fact>
    Public Sub Oel_ShowsItsFieldCurrentLevelsAndTimes()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "OEL")
            Assert.IsType(Of OELController)(controller)
            ' With nothing seeded, the screen shows the database defaults. The third argument
            ' makes xUnit compare both values rounded to three decimals, so extra digits in the
            ' shown text still match.
            Assert.Equal(4.5, CDbl(Find(Of Control)(controller, "OELPriOffHighLevel").Text), 3)
            Assert.Equal(10.0, CDbl(Find(Of Control)(controller, "OELPriOnHighTime").Text), 3)
            Assert.Equal(3.3, CDbl(Find(Of Control)(controller, "OELPriOnLowLevel").Text), 3)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Scl_LevelsShownInPerUnitOfTheGeneratorRatedCurrent_WhenThresholdsArePerUnit()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' 100 kVA at 480 V: 120.28 A rated, so 240.6 A is 2 per unit.
            domain.SaveSetting("SCL.PrimaryHighLevel", "240.6")
            ' Mode 1 switches thresholds to per unit for display only, while the setting itself
            ' stays in amperes.
            domain.SaveSetting("ThresholdDisplayMode", "1")
            Dim controller = OpenScreen(domain, "SCL")
            Assert.Equal(2.0, CDbl(Find(Of Control)(controller, "PanelPrimaryHighLevel").Text), 3)
            DirectCast(controller.View, Form).Close()

            ' Back in mode 0 the same stored 240.6 is shown unchanged, so the per-unit view is a
            ' conversion on display and does not rewrite the saved value.
            domain.SaveSetting("ThresholdDisplayMode", "0")
            controller = OpenScreen(domain, "SCL")
            Assert.Equal(240.6, CDbl(Find(Of Control)(controller, "PanelPrimaryHighLevel").Text), 3)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub SummingPoint_LevelsShownInPerUnitOfTheRatedFieldCurrent()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' Field rated 3 A: the 6 A primary offline high level is 2 per unit, the 4.5 A online medium level 1.5.
            domain.SaveSetting("ThresholdDisplayMode", "1")
            ' No level is seeded, so the 6 A and 4.5 A are defaults. The results 6 / 3 = 2 and 4.5
            ' / 3 = 1.5 show the divisor here is the rated field current, not the generator
            ' current the SCL screen divides by.
            Dim controller = OpenScreen(domain, "Summing Point")
            Assert.Equal(2.0, CDbl(Find(Of Control)(controller, "PriOffLineHighLevel").Text), 3)
            Assert.Equal(1.5, CDbl(Find(Of Control)(controller, "SecOnLineMediumLevel").Text), 3)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub LimiterScaling_TemperatureSignalPointsShownInDegreesOfTheSystemUnits()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' OEL scaled by temperature, SCL by voltage: 0 V of the -10..10 V span is mid-range, 100 C or 212 F.
            domain.SaveSetting("LimiterScaling.OELSignal", "2")
            domain.SaveSetting("LimiterScaling.SCLSignal", "1")
            ' SystemUnits 1 gives Celsius and 0 gives Fahrenheit, as the two openings show: 100 ×
            ' 9/5 + 32 = 212.
            domain.SaveSetting("SystemConfig.SystemUnits", "1")
            Dim controller = OpenScreen(domain, "Limiter Scaling")
            Assert.Equal(100.0, CDbl(Find(Of Control)(controller, "SummingPointScalePoint1Signal").Text), 2)
            Assert.Equal(100.0, CDbl(Find(Of Control)(controller, "TakeoverScalePoint1Signal").Text), 2)
            ' The SCL point follows a voltage signal, so it keeps its volts and its mid-span point
            ' reads 0.
            Assert.Equal(0.0, CDbl(Find(Of Control)(controller, "SCLScalePoint1Signal").Text), 2)
            DirectCast(controller.View, Form).Close()

            domain.SaveSetting("SystemConfig.SystemUnits", "0")
            controller = OpenScreen(domain, "Limiter Scaling")
            Assert.Equal(212.0, CDbl(Find(Of Control)(controller, "SummingPointScalePoint1Signal").Text), 2)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Underfrequency_SecondCornerIsHeldAtOrBelowTheFirst()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' Corner2 is seeded at 59, above Corner at 57, so the test can watch it being pulled
            ' down.
            domain.SaveSetting("UFLimiter.Corner", "57")
            domain.SaveSetting("UFLimiter.Corner2", "59")
            Dim controller = OpenScreen(domain, "Underfrequency")
            Assert.IsType(Of Basler.IXSATRO.DECS_150.UfLimiterController)(controller)
            Dim corner2 = Find(Of NumericTextBoxAndLabel)(controller, "Corner2")
            ' Tabbing into the second corner reads its limit, the first corner, and brings it down to it.
            GetType(Control).GetMethod("OnEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                Invoke(corner2.Controls.Find("uiTextBox", True).First(), {EventArgs.Empty})
            ' The protected OnEnter is invoked by reflection on the inner text box to stand for
            ' tabbing in. Pump then lets the queued handlers finish before the asserts.
            Pump()
            ' All three read 57: the box's maximum, its value and the stored setting, so the clamp
            ' reaches the domain and not just the view.
            Assert.Equal(57.0, CDbl(corner2.DeviceNumMax))
            Assert.Equal(57.0, CDbl(corner2.DeviceData))
            Assert.Equal(57.0, CDbl(domain.GetSettingValue("UFLimiter.Corner2")))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub VarPf_VarSetpointIsBoundByTheMaximumPercentOfRatedKva()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' 100 kVA rated, maximum 50 %: a setpoint of 80 kvar is brought down to 50 kvar.
            domain.SaveSetting("VAR.Max", "50")
            domain.SaveSetting("VAR.Setpoint", "80")
            Dim controller = OpenScreen(domain, "Var/PF")
            Assert.IsType(Of VARPFController)(controller)
            ' 50 % of 100 kVA is 50 kvar, so the maximum is 50. The minimum stays at -100, the
            ' full rating, so VAR.Max moves only the upper bound.
            Assert.Equal(50.0, CDbl(Find(Of NumericTextBoxAndLabel)(controller, "VARSettingsSetpoint").DeviceNumMax))
            Assert.Equal(-100.0, CDbl(Find(Of NumericTextBoxAndLabel)(controller, "VARSettingsSetpoint").DeviceNumMin))
            Assert.Equal(50.0, CDbl(domain.GetSettingValue("VAR.Setpoint")))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub AutoTracking_DelayAndRateEditableOnlyWhileTrackingIsEnabled()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' Test mode (the ProgramData default) keeps every control enabled.
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Auto Tracking")
            Assert.False(Find(Of Control)(controller, "InternalTrackingGroupDelay").Enabled)
            ' Click toggles the box as a user would. This both saves AutoTracking.InternalEnable
            ' as "1" and re-evaluates which controls are enabled.
            Click(Find(Of CheckBox)(controller, "InternalTrackingGroupEnable"))
            Assert.Equal("1", domain.GetSettingValue("AutoTracking.InternalEnable"))
            Assert.True(Find(Of Control)(controller, "InternalTrackingGroupDelay").Enabled)
            Assert.True(Find(Of Control)(controller, "InternalTrackingGroupTraverseRate").Enabled)
            ' The external group has its own enable, still off, so its delay stays disabled.
            Assert.False(Find(Of Control)(controller, "ExternalTrackingGroupDelay").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub LineDrop_DroopAndLineDropExcludeEachOther_LoadShareFollowsItsEnable()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' Test mode is turned off first so enabled states follow the settings.
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Line Drop")
            Assert.True(Find(Of Control)(controller, "LineDropEnable").Enabled)
            ' Ticking droop saves Droop.Enable "1" and disables the line drop box, so the two
            ' cannot both be switched on from this screen.
            Click(Find(Of CheckBox)(controller, "DroopEnable"))
            Assert.Equal("1", domain.GetSettingValue("Droop.Enable"))
            Assert.False(Find(Of Control)(controller, "LineDropEnable").Enabled)
            Assert.False(Find(Of Control)(controller, "Unit16").Enabled)
            ' The box named Enable governs Unit16, which becomes editable only once it is ticked.
            Click(Find(Of CheckBox)(controller, "Enable"))
            Assert.True(Find(Of Control)(controller, "Unit16").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

End Class
