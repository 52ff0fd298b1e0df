' Opens protection and control screens from the settings tree over a new file. It checks how each
' screen turns saved settings into enabled controls, unit formats and displayed values. Each test
' saves settings through the domain, opens a screen or refreshes it with UpdateViewControls, and
' reads controls by name through Find, Shown and IsEnabled. Every test but the first switches test
' mode off so mode-dependent locking shows, and switches it back on in Finally before closing the
' main view. The expected primary values are the saved value times the CT or VT primary the
' element uses.
Imports Basler.IXSATRO.CustomControls

''' <summary>The PCS-250's protection screens as its settings tree opens them.</summary>
Public Class ProtectionTests

    <Fact>
    Public Sub VoltsPerHertz_ShowsEveryBoxsSetting_AndItsPrimaryUnitsFollowTheMode()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                ' Saved before the screen opens, so the box shows it on first load; the time dial
                ' and curve boxes keep the new file's values.
                domain.SaveSetting("_24.DTTime1.Group0", "750")
                Dim controller = OpenScreen(domain, "24 Volts/Hertz")
                Assert.IsType(Of Basler.IXSATRO.PCS_250._24Controller)(controller)
                Assert.Empty(closer.Texts)
                ' Every box of the screen shows its setting of the active group.
                Assert.Equal("750", Find(Of NumericTextBoxAndLabel)(controller, "uiDTTime1").Text)
                Assert.Equal("1.0", Find(Of NumericTextBoxAndLabel)(controller, "uiITTimeDial").Text)
                Assert.Equal("(M-1)^0.5", Find(Of BaslerComboBoxAndLabel)(controller, "uiITCurve").Text)

                ' Primary display: the alarm threshold always, the pickups only while the element is on.
                domain.SaveSetting("ThresholdDisplayMode", "1")
                ' The screen is refreshed after each SaveSetting so the unit formats read below
                ' reflect the new display mode.
                controller.UpdateViewControls()
                Assert.Equal(ProgramData.PrimaryUnitFormat, Find(Of NumericTextBoxAndLabel)(controller, "uiAlarmThreshold").UnitFormat)
                ' The element's mode is still unsaved, so its pickup stays in secondary units
                ' until mode 1 is saved below.
                Assert.Equal(ProgramData.SecondaryUnitFormat, Find(Of NumericTextBoxAndLabel)(controller, "uiITPickup").UnitFormat)
                domain.SaveSetting("_24.Mode.Group0", "1")
                controller.UpdateViewControls()
                Assert.Equal(ProgramData.PrimaryUnitFormat, Find(Of NumericTextBoxAndLabel)(controller, "uiITPickup").UnitFormat)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Parses a control's text with the invariant culture, so the expected values hold whatever the
    ''' machine's decimal separator.
    ''' </summary>
    Private Shared Function Shown(controller As BaseController, name As String) As Double
        Return Double.Parse(Find(Of Control)(controller, name).Text, Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Shared Function IsEnabled(controller As BaseController, name As String) As Boolean
        Return Find(Of Control)(controller, name).Enabled
    End Function

    <Fact>
    Public Sub VoltageElements_ModeEnablesTheTiming_InverseTimingDrawsTheCurve_AndThePickupTakesItsVT()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            ' Started without the shell's "testmode" argument (test mode enables every control).
            domain.ProgramData.InTestMode = False
            Try
                ' Phase VT primary 60 and bus 2's PT primary 35 set the expected primary values:
                ' pickup 100 shows 100 × 60 = 6000 on a phase mode and 100 × 35 = 3500 on the
                ' auxiliary one.
                domain.SaveSetting("ThreePhaseBus1.PtPrimary", "60")
                domain.SaveSetting("ThreePhaseBus2.PtPrimary", "35")
                domain.SaveSetting("ThresholdDisplayMode", "1")
                ' Each entry is "tree node:setting prefix"; the loop saves pickup 100, timing mode
                ' 1 and TMS 1 with the mode left off, then opens that node's screen.
                For Each element In {"27P-1:_27P1", "27X-1:_27XX1", "59P-1:_59P1", "59X-1:_59XX1"}
                    Dim node As String = element.Split(":"c)(0), prefix As String = element.Split(":"c)(1)
                    domain.SaveSetting(prefix & ".Pickup.Group0", "100")
                    domain.SaveSetting(prefix & ".TimingMode.Group0", "1")
                    domain.SaveSetting(prefix & ".TMS.Group0", "1")
                    Dim controller = OpenScreen(domain, node)
                    Dim graph = Find(Of ZedGraph.ZedGraphControl)(controller, "ZedGraph")
                    ' Disabled: no timing input, a grey graph, the pickup in secondary volts.
                    Assert.False(IsEnabled(controller, "TMS") OrElse IsEnabled(controller, "TimeDelay") OrElse graph.Enabled, node)
                    Assert.Equal(100.0, Shown(controller, "Pickup"))

                    ' On with inverse timing: the time multiplier, the computed curve, the pickup in primary volts.
                    domain.SaveSetting(prefix & ".Mode.Group0", "1")
                    controller.UpdateViewControls()
                    Assert.True(IsEnabled(controller, "TMS") AndAlso graph.Enabled, node)
                    Assert.False(IsEnabled(controller, "TimeDelay"), node)
                    ' An inverse curve must have more than the two end points that a flat line
                    ' has.
                    Assert.True(graph.GraphPane.CurveList(0).Points.Count > 2, node)
                    Assert.Equal(6000.0, Shown(controller, "Pickup"))

                    ' Definite timing: the delay, drawn flat at its seconds.
                    domain.SaveSetting(prefix & ".TimingMode.Group0", "0")
                    domain.SaveSetting(prefix & ".TimeDelay.Group0", "2500")
                    ' TimeDelay 2500 is drawn as 2.5 at the graph's first and last points, so the
                    ' flat line sits at 2500 / 1000.
                    controller.UpdateViewControls()
                    Assert.True(IsEnabled(controller, "TimeDelay") AndAlso Not IsEnabled(controller, "TMS"), node)
                    Dim curve = graph.GraphPane.CurveList(0).Points
                    Assert.Equal({2.5, 2.5}, {curve(0).Y, curve(curve.Count - 1).Y})

                    ' 27X and 59X on a Vx mode (4, 5) take the auxiliary VT.
                    If prefix.Contains("X") Then
                        domain.SaveSetting(prefix & ".Mode.Group0", "4")
                        controller.UpdateViewControls()
                        Assert.Equal(3500.0, Shown(controller, "Pickup"))
                    End If
                Next

                ' 81: the inhibit voltage takes the phase VT, or the auxiliary VT with source Vx (1).
                For Each element In {"1", "2"}
                    domain.SaveSetting("_81" & element & ".InhibitVoltage.Group0", "20")
                    domain.SaveSetting("_81" & element & ".Mode.Group0", "1")
                Next
                ' Only 81-2 gets Source 1, so 81-1 shows 20 × 60 = 1200 and 81-2 shows 20 × 35 =
                ' 700.
                domain.SaveSetting("_812.Source.Group0", "1")
                Assert.Equal(1200.0, Shown(OpenScreen(domain, "81-1"), "InhibitVoltage"))
                Assert.Equal(700.0, Shown(OpenScreen(domain, "81-2"), "InhibitVoltage"))
                Assert.Empty(closer.Texts)
            Finally
                ' Restored in Finally so a failed assertion does not leave test mode off.
                domain.ProgramData.InTestMode = True
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CurrentAndPowerElements_PickupsTakeTheirCTs_SourceStaysLocked_AndTheGroundModeRelabelsIt()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            domain.ProgramData.InTestMode = False
            Try
                ' With phase CT 200, ground CT 50 and phase VT 60: pickup 2 shows 400 on a phase
                ' mode and 100 on ground mode 7. The 27R threshold of 10 shows 600, and the 32
                ' pickup of 10 shows 10 × 200 × 60 = 120000.
                domain.SaveSetting("ThreePhaseBus1.CtPrimary", "200")
                domain.SaveSetting("System_Configure.GroundCT", "50")
                domain.SaveSetting("ThreePhaseBus1.PtPrimary", "60")
                domain.SaveSetting("ThresholdDisplayMode", "1")
                For Each element In {"50-1:_501", "51-1:_511"}
                    Dim node As String = element.Split(":"c)(0), prefix As String = element.Split(":"c)(1)
                    domain.SaveSetting(prefix & ".Pickup.Group0", "2")
                    domain.SaveSetting(prefix & ".Mode.Group0", "1")
                    Dim controller = OpenScreen(domain, node)
                    Dim source = Find(Of BaslerComboBoxAndLabel)(controller, "Source")
                    ' A phase mode: the phase CT, the CT circuit names; the source is never chosen here.
                    Assert.Equal(400.0, Shown(controller, "Pickup"))
                    Assert.Equal("CT Circuit 1", source.Items(0).ToString())
                    Assert.False(source.Enabled, node)
                    ' Ground (IG, mode 7): the ground CT, the ground inputs' names.
                    domain.SaveSetting(prefix & ".Mode.Group0", "7")
                    controller.UpdateViewControls()
                    Assert.Equal(100.0, Shown(controller, "Pickup"))
                    ' Saving the ground mode and refreshing relists the source items, whose first
                    ' two become the ground inputs.
                    Assert.Equal({"IG1", "IG2"}, {source.Items(0).ToString(), source.Items(1).ToString()})
                    Assert.False(source.Enabled, node)
                Next
                ' 51's 27R threshold in primary volts.
                domain.SaveSetting("_511._27RGroup_27RThreshold.Group0", "10")
                ' The 51-1 screen is opened again after the loop and refreshed so it reads the
                ' threshold saved just above.
                Dim timed = OpenScreen(domain, "51-1")
                timed.UpdateViewControls()
                Assert.Equal(600.0, Shown(timed, "_27RGroup_27RThreshold"))

                ' 32: over/under only while the element is on; the pickup in primary watts (phase CT x phase VT).
                domain.SaveSetting("_321.Pickup.Group0", "10")
                Dim power = OpenScreen(domain, "32-1")
                ' _321.Mode is not saved yet, so the element is off and OverUnder is locked.
                Assert.False(IsEnabled(power, "OverUnder"))
                domain.SaveSetting("_321.Mode.Group0", "1")
                power.UpdateViewControls()
                Assert.True(IsEnabled(power, "OverUnder"))
                Assert.Equal(120000.0, Shown(power, "Pickup"))
                Assert.Empty(closer.Texts)
            Finally
                domain.ProgramData.InTestMode = True
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BreakerFailureAndGroundDirectional_ModeUnlocksTheGroups_AndOnePolarizationStaysOn()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            domain.ProgramData.InTestMode = False
            Try
                domain.SaveSetting("ThreePhaseBus1.CtPrimary", "200")
                domain.SaveSetting("System_Configure.GroundCT", "50")
                domain.SaveSetting("ThresholdDisplayMode", "1")
                ' These settings carry no group suffix; with CTs 200 and 50 the expected pickups
                ' are 2 × 200 = 400 and 2 × 50 = 100.
                domain.SaveSetting("_50BF.PhasePickup", "2")
                domain.SaveSetting("_50BF.NeutralPickup", "2")
                Dim bf = OpenScreen(domain, "50BF Breaker Failure")
                Dim groups = {"uiControlTimeGroup", "uiDelayTimerGroup", "uiGroundPickupGroup", "uiPhasePickupGroup"}
                Assert.Equal("50BF Breaker Failure", Find(Of Control)(bf, "uiTitle").Text)
                Assert.True(groups.All(Function(g) Not IsEnabled(bf, g)))
                ' Turned on: the groups unlock; on the next refresh each pickup takes its own CT; the source stays locked.
                Find(Of BaslerComboBoxAndLabel)(bf, "Mode").SelectedIndex = 1
                Pump(50)
                Assert.Equal("1", domain.GetSettingValue("_50BF.Mode"))
                Assert.True(groups.All(Function(g) IsEnabled(bf, g)))
                ' The groups must stay enabled after a refresh, so the screen rereads the mode the
                ' box wrote.
                bf.UpdateViewControls()
                Assert.True(groups.All(Function(g) IsEnabled(bf, g)))
                Assert.False(IsEnabled(bf, "uiSource"))
                Assert.Equal({400.0, 100.0}, {Shown(bf, "uiPhasePickup"), Shown(bf, "uiGroundPickup")})

                ' 67N: the zero sequence group follows V; the last polarization left is not unchecked.
                Dim gd = OpenScreen(domain, "67N Ground Directional")
                Assert.True(gd IsNot Nothing, String.Join(" | ", closer.Texts))
                Dim zeroSequence = Find(Of Control)(gd, "ui67N_ZeroSequenceModes")
                Assert.Equal("67N Ground Directional", Find(Of Control)(gd, "uiTitle").Text)
                Assert.True(zeroSequence.Controls.Cast(Of Control).All(Function(c) c.Enabled))
                ' Q alone (bit 0).
                domain.SaveSetting("_67N.Polarization", "1")
                gd.UpdateViewControls()
                Assert.True(zeroSequence.Controls.Cast(Of Control).All(Function(c) Not c.Enabled))
                Dim q = Find(Of CheckBox)(gd, "ui67N_Q")
                ' CheckBox has no PerformClick, so its protected OnClick is invoked by reflection
                ' to act as a user click on Q while Q is the only polarization set.
                GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(q, {EventArgs.Empty})
                Pump()
                Assert.True(q.Checked)
                Assert.Equal("1", domain.GetSettingValue("_67N.Polarization"))
                ' The refused uncheck is reported through a message whose text the closer holds.
                Assert.Contains(closer.Texts, Function(t) t.StartsWith("67N Selection Message"))
            Finally
                domain.ProgramData.InTestMode = True
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ControlElements_TheirModesUnlockTheirSettings_AndTheRecloserChainsItsShots()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            domain.ProgramData.InTestMode = False
            Try
                ' 62: Disabled locks both times, Latched only the second.
                Dim timers = OpenScreen(domain, "62 Logic Timers")
                ' Returns the enabled state of timer 1's two time boxes as a pair.
                Dim times = Function() {IsEnabled(timers, "62_1TimerTimer1"), IsEnabled(timers, "62_1TimerTimer2")}
                Assert.Equal({False, False}, times())
                domain.SaveSetting("_62_1.Mode.Group0", "1")
                timers.UpdateViewControls()
                Assert.Equal({True, True}, times())
                ' Mode 6 keeps the first time enabled and locks the second.
                domain.SaveSetting("_62_1.Mode.Group0", "6")
                timers.UpdateViewControls()
                Assert.Equal({True, False}, times())

                ' 43: a disabled switch's labels are locked.
                Dim switches = OpenScreen(domain, "43 Virtual Switches")
                Assert.False(IsEnabled(switches, "_143NameLabel"))
                ' Mode 2 on switch 1 unlocks its labels, while switch 2 keeps its file value and
                ' stays locked.
                domain.SaveSetting("_143.Mode", "2")
                switches.UpdateViewControls()
                Assert.True(IsEnabled(switches, "_143NameLabel") AndAlso IsEnabled(switches, "_143OnLabel"))
                Assert.False(IsEnabled(switches, "_243NameLabel"))

                ' The fuse loss screen is checked only for its title.
                Assert.Equal("60FL Fuse Loss", Find(Of Control)(OpenScreen(domain, "60FL Fuse Loss"), "uiTitle").Text)

                ' 79: each reclose time above 0 unlocks the next shot; the maximum cycle warns below their sum.
                domain.SaveSetting("_79.Mode", "1")
                ' Time 1 is 2000, so shot 2 unlocks; time 2 is 0, so shot 3 and every later shot
                ' listed stay locked even though time 3 is 5000.
                domain.SaveSetting("_79.ReclosureTime1", "2000")
                domain.SaveSetting("_79.ReclosureTime2", "0")
                domain.SaveSetting("_79.ReclosureTime3", "5000")
                ' The reclose times add up to 2000 + 0 + 5000 = 7000, so a maximum of 6000 shows
                ' the warning, and 7000, not below the sum, hides it.
                domain.SaveSetting("_79.MaxTime", "6000")
                Dim recloser = OpenScreen(domain, "79 Recloser")
                Dim state = Function(names As String()) names.Select(Function(n) IsEnabled(recloser, n)).ToArray()
                Dim shots = {"uiRecloseTime2", "uiTrip2", "uiRecloseTime3", "uiTrip3", "uiRecloseTime4", "uiTrip5"}
                Assert.Equal({True, True, False, False, False, False}, state(shots))
                Assert.True(Find(Of Control)(recloser, "uiMaxTimeMessage").Visible)
                domain.SaveSetting("_79.MaxTime", "7000")
                recloser.UpdateViewControls()
                Assert.False(Find(Of Control)(recloser, "uiMaxTimeMessage").Visible)
                ' Off: every time locked.
                domain.SaveSetting("_79.Mode", "0")
                recloser.UpdateViewControls()
                ' With mode 0 even the first reclose time, the fail time and the first trip are
                ' locked.
                Assert.True(state({"uiRecloseTime1", "uiRecloseTime2", "uiFailTime", "uiTrip1"}).All(Function(e) Not e))
                Assert.Empty(closer.Texts)
            Finally
                domain.ProgramData.InTestMode = True
                domain.MainView.Close()
            End Try
        End Using
    End Sub

End Class
