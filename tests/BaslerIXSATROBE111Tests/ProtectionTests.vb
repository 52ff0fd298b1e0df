' Opens protection and configuration screens through JobTests.OpenScreen on a started domain kept
' out of test mode. The tests check how each screen's controller enables, hides, fills or captions
' controls from the saved settings and the style number. Each test saves settings, opens the
' screen, reads controls by name, closes the view, then saves more settings and reopens, so every
' step sees everything saved before it in that test. The small helpers wrap Find and the view
' close so assertions read as a control name plus an expected state. One test also clicks a button
' and reads the calculated settings back from the domain.
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Protection element screens opened from the settings tree (BaseMainMDIViewController.OpenNewView's path), each with
''' the rule its controller adds.
''' </summary>
Public Class ProtectionTests

    ''' <summary>
    ''' Test mode is switched off after startup so enabled states come from the controllers' rules,
    ''' since test mode would open everything, as the metering tests note for setting group control.
    ''' </summary>
    Private Shared Function NewStarted() As Domain
        Dim domain As Domain = NewDomain()
        domain.BaseStartup()
        domain.ProgramData.InTestMode = False
        Return domain
    End Function

    ''' <summary>
    ''' Reports the control's Enabled property, which in WinForms is also false when any parent
    ''' container is disabled.
    ''' </summary>
    Private Shared Function Enabled(controller As BaseSettingsController, name As String) As Boolean
        Return Find(Of Control)(controller, name).Enabled
    End Function

    ''' <summary>
    ''' Returns the labelled combo box wrapper so tests can read its Items and SelectedIndex.
    ''' </summary>
    Private Shared Function Combo(controller As BaseSettingsController, name As String) As BaslerComboBoxAndLabel
        Return Find(Of BaslerComboBoxAndLabel)(controller, name)
    End Function

    ''' <summary>
    ''' Closing the view as a Form ends each opening before the same screen is opened again with new
    ''' settings.
    ''' </summary>
    Private Shared Sub Close(controller As BaseSettingsController)
        DirectCast(controller.View, Form).Close()
    End Sub

    <Fact>
    Public Sub Overcurrent50_SourceFollowsTheCtSetsOfTheStyle_AndTheGroundModeNamesTheGroundCts()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' The 50-1 element starts in its default mode on the default style, which has a single
            ' phase CT set.
            Dim controller = JobTests.OpenScreen(domain, "Instantaneous Overcurrent (50-1)")
            ' Disabled (the default): the pickup is shut; one phase CT set leaves one direction source.
            Assert.False(Enabled(controller, "Pickup"))
            Assert.Equal(1, Combo(controller, "DirectionSource").Items.Count)
            Close(controller)

            ' Enabled on a single CT set: the pickup opens, the CT source stays shut.
            domain.SaveSetting("_501.Mode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Instantaneous Overcurrent (50-1)")
            Assert.True(Enabled(controller, "Pickup"))
            Assert.False(Enabled(controller, "Source"))
            Close(controller)

            ' Two phase CT sets (style option 2) in the ground mode: Source opens and names the ground CTs.
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11fF2E1N1P0A0N000")
            ' Mode 7 is the ground mode in this test, saved with direction 0; both are read
            ' together with the two-CT-set style saved just above.
            domain.SaveSetting("_501.Mode.Group0", "7")
            domain.SaveSetting("_501.Direction.Group0", "0")
            controller = JobTests.OpenScreen(domain, "Instantaneous Overcurrent (50-1)")
            Assert.True(Enabled(controller, "Source"))
            ' Items are compared as their ToString text and in order: IG1 then IG2.
            Assert.Equal({"IG1", "IG2"}, Combo(controller, "Source").Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray())
            ' With two CT sets the direction source offers two choices and is open, against a
            ' single choice on the default style.
            Assert.Equal(2, Combo(controller, "DirectionSource").Items.Count)
            Assert.True(Enabled(controller, "DirectionSource"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub DirectionalPower32_AThreeWireDeltaVtLeavesDisabledAndTotal_AndOverUnderOpensWithTheMode()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' Mode 4 is saved before the first opening and stays saved into the 3W-D step, where
            ' it is still the chosen Total.
            domain.SaveSetting("_321.Mode.Group0", "4")
            Dim controller = JobTests.OpenScreen(domain, "Directional Power (32-1)")
            ' 4W-Y (the default): all five modes; Total enabled opens Over/Under.
            Assert.Equal(5, Combo(controller, "Mode").Items.Count)
            Assert.True(Enabled(controller, "OverUnder"))
            Close(controller)

            ' 3W-D: Disabled and Total only, Total still chosen.
            domain.SaveSetting("ThreePhaseBus1.PtConnection", "7")
            controller = JobTests.OpenScreen(domain, "Directional Power (32-1)")
            Assert.Equal(2, Combo(controller, "Mode").Items.Count)
            Assert.Equal(1, Combo(controller, "Mode").SelectedIndex)
            Close(controller)

            ' Mode 0 shuts Over/Under while the 3W-D connection stays saved from the step above.
            domain.SaveSetting("_321.Mode.Group0", "0")
            controller = JobTests.OpenScreen(domain, "Directional Power (32-1)")
            Assert.False(Enabled(controller, "OverUnder"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub SyncCheck25_TheEnableListOpensWithTheMode()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Sync Check (25)")
            ' With the default sync check mode both the main group and the voltage monitor
            ' settings are shut.
            Assert.False(Enabled(controller, "MainGroupPhaseAngle"))
            Assert.False(Enabled(controller, "VoltMonGroupLiveVolt"))
            Close(controller)

            ' Main group mode 1 opens the phase angle and the voltage monitor settings, including
            ' VoltMonLogicGroupDPhase_DAux.
            domain.SaveSetting("_25.MainGroupMode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Sync Check (25)")
            Assert.True(Enabled(controller, "MainGroupPhaseAngle"))
            Assert.True(Enabled(controller, "VoltMonGroupLiveVolt"))
            Assert.True(Enabled(controller, "VoltMonLogicGroupDPhase_DAux"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub AuxUndervoltage27X_DefiniteTimingOpensTheDelay_InverseTheTimeDialAndCurve()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' The element is enabled with mode 1 and its timing left at the default, Definite.
            domain.SaveSetting("_27X1.Mode.Group0", "1")
            Dim controller = JobTests.OpenScreen(domain, "Auxiliary Undervoltage (27X-1)")
            ' The group box caption pairs the element label 27X-1 with the word Element.
            Assert.Equal("27X-1 Element", Find(Of Control)(controller, "GroupBox").Text)
            ' Definite (the default): the delay, no time dial or curve choice.
            Assert.True(Enabled(controller, "TimeDelay"))
            Assert.False(Enabled(controller, "TMS"))
            Assert.False(Enabled(controller, "CurveIndex"))
            Close(controller)

            ' Timing mode 1 is inverse: the delay shuts, while the time dial and the programmable
            ' curve group open.
            domain.SaveSetting("_27X1.TimingMode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Auxiliary Undervoltage (27X-1)")
            Assert.False(Enabled(controller, "TimeDelay"))
            Assert.True(Enabled(controller, "TMS"))
            Assert.True(Enabled(controller, "PCurveGroup"))
            Dim graph As ZedGraph.ZedGraphControl = Find(Of ZedGraph.ZedGraphControl)(controller, "ZedGraph")
            Assert.True(graph.Enabled)
            ' More than two points means a drawn curve rather than just its end points; AndAlso
            ' keeps CurveList(0) from being read on an empty list.
            Assert.True(graph.GraphPane.CurveList.Count > 0 AndAlso graph.GraphPane.CurveList(0).Points.Count > 2)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub TimeOvercurrent51_TheDirectionIsShutInTheMotorApplication()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' Mode 1 on the default style opens both the pickup and the directional control.
            domain.SaveSetting("_511.Mode.Group0", "1")
            Dim controller = JobTests.OpenScreen(domain, "Time Overcurrent (51-1)")
            Assert.True(Enabled(controller, "Pickup"))
            Assert.True(Enabled(controller, "DirectionalControl"))
            Close(controller)

            ' Only the style changes; the pickup stays open and only the directional control is
            ' shut.
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11mM1E1N1P0A0N000")
            controller = JobTests.OpenScreen(domain, "Time Overcurrent (51-1)")
            Assert.True(Enabled(controller, "Pickup"))
            Assert.False(Enabled(controller, "DirectionalControl"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub Overvoltage59And59X_InverseTimingDrawsTheCurve_ATableCurveShutsTheProgrammableOne()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' 59-1 is enabled with inverse timing so the programmable curve group opens and the
            ' graph draws a curve.
            domain.SaveSetting("_591.Mode.Group0", "1")
            domain.SaveSetting("_591.TimingMode.Group0", "1")
            Dim controller = JobTests.OpenScreen(domain, "Overvoltage (59-1)")
            Assert.Equal("59-1 Element", Find(Of Control)(controller, "GroupBox").Text)
            Assert.True(Enabled(controller, "PCurveGroup"))
            Dim graph As ZedGraph.ZedGraphControl = Find(Of ZedGraph.ZedGraphControl)(controller, "ZedGraph")
            Assert.True(graph.GraphPane.CurveList.Count > 0 AndAlso graph.GraphPane.CurveList(0).Points.Count > 2)
            Close(controller)

            ' 59X on table curve 1 (its pickup curve shown): the curve choice stays open, the programmable curve and time dial shut.
            domain.SaveSetting("_59X1.Mode.Group0", "1")
            domain.SaveSetting("_59X1.TimingMode.Group0", "1")
            domain.SaveSetting("_59X1.CurveIndex.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Auxiliary Overvoltage (59X-1)")
            Assert.True(Enabled(controller, "CurveIndex"))
            Assert.False(Enabled(controller, "PCurveGroup"))
            Assert.False(Enabled(controller, "TMS"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub Frequency81_TheSettingsOpenWithTheMode()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' In the default mode the pickup is shut while the mode itself stays open, so the
            ' element can still be turned on.
            Dim controller = JobTests.OpenScreen(domain, "Frequency (81-1)")
            Assert.False(Enabled(controller, "Pickup"))
            Assert.True(Enabled(controller, "Mode"))
            Close(controller)

            ' Mode 2 opens the pickup and the inhibit voltage.
            domain.SaveSetting("_811.Mode.Group0", "2")
            controller = JobTests.OpenScreen(domain, "Frequency (81-1)")
            Assert.True(Enabled(controller, "Pickup"))
            Assert.True(Enabled(controller, "InhibitVoltage"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub TransformerSetup_AutomaticModeCalculatesTheTaps_AndTheConnectionsShowTheirVectorGroup()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' The transformer style number is saved before the first opening and stays saved for
            ' the automatic step.
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11tT1E1N1P0B0N000")
            Dim controller = JobTests.OpenScreen(domain, "Transformer Setup")
            ' Manual (the default): taps are entered, the rating and the calculation shut; the CT groups only show.
            Assert.True(Enabled(controller, "TTGTTGCkt1Tap"))
            Assert.False(Enabled(controller, "TTGTTHCalcTaps"))
            Assert.False(Enabled(controller, "TTGTTHMVARating"))
            Assert.False(Enabled(controller, "TTGCTGCkt1"))
            Close(controller)

            ' Automatic: 10 MVA, 13.8 kV over CT 120 and 69 kV over CT 40, both WYE: 418.4 A / 120 and 83.7 A / 40.
            domain.SaveSetting("System_Configure.TapCalcMethod", "1")
            domain.SaveSetting("ThreePhaseBus1.CtPrimary", "120")
            domain.SaveSetting("PhaseCurrConfig2.Ratio", "40")
            ' The windings as the IEC setup dialog leaves them for Dy1: its strings and the connections they stand for.
            Dim si As New IECCommon.SelectedInfo()
            si.PrimaryIndex(0) = IECCommonTypes.PrimaryWindingType.DELTA
            si.PrimaryIndex(1) = IECCommonTypes.PrimaryWindingType.None
            si.SecondaryIndex(1) = 11
            Dim iec As New IECCommon()
            iec.SaveSelectedInfo(si)
            ' n = 0 and 1 fill TransDiff1 and TransDiff2; each winding gets its IEC string,
            ' connection, phase relationship, polarity and circuit type, all saved as text.
            For n As Integer = 0 To 1
                domain.SaveSetting("TransDiff" & (n + 1) & ".IECString", iec.GetIECString(n))
                domain.SaveSetting("TransDiff" & (n + 1) & ".TransConnection", iec.GetConnection(n).ToString())
                domain.SaveSetting("TransDiff" & (n + 1) & ".PhaseRelationship", iec.GetPhase(n).ToString())
                domain.SaveSetting("TransDiff" & (n + 1) & ".Polarity", iec.GetPolarity(n).ToString())
                domain.SaveSetting("TransDiff" & (n + 1) & ".DiffCircuit", iec.GetCircuitType(n).ToString())
            Next
            controller = JobTests.OpenScreen(domain, "Transformer Setup")
            ' The view is marked active before the checks and the click.
            controller.ViewActive = True
            Assert.False(Enabled(controller, "TTGTTGCkt1Tap"))
            Assert.True(Enabled(controller, "TTGTTHCalcTaps"))
            ' The IEC text box shows Dy1, the string built from the saved windings.
            Assert.Equal("Dy1", Find(Of Control)(controller, "TSGIECGIECText").Text)
            Find(Of Button)(controller, "TTGTTHCalcTaps").PerformClick()
            ' Pump runs after the click and before the taps are read back.
            Pump()
            ' The taps are read from the domain's settings, not the view; Val parses with a period
            ' decimal point, and exact equality needs the stored tap rounded to two places: 418.4
            ' / 120 = 3.487 gives 3.49.
            Assert.Equal(3.49, Val(domain.GetSettingValue("TransDiff1.Tap")))
            ' 83.7 / 40 = 2.0925 gives 2.09.
            Assert.Equal(2.09, Val(domain.GetSettingValue("TransDiff2.Tap")))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub PhaseDifferential87_TheApplicationChoosesModesAndGroups_AZeroMinimumPickupShutsTheSlopes()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' Transformer: no flux balance mode; harmonic restraint but no transient group; the characteristic drawn.
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11tT1E1N1P0B0N000")
            ' Mode 1 is saved before opening and stays saved for the generator step below.
            domain.SaveSetting("_87._87GroupMode.Group0", "1")
            Dim controller = JobTests.OpenScreen(domain, "Phase Differential (87)")
            Assert.Equal(2, Combo(controller, "_87GroupMode").Items.Count)
            Assert.False(Find(Of Control)(controller, "_87GroupFluxPickup").Visible)
            Assert.True(Enabled(controller, "_87GroupSlope1"))
            Assert.True(Find(Of Control)(controller, "HarmonicGroup").Visible)
            Assert.False(Find(Of Control)(controller, "TransientGroup").Visible)
            Dim graph = Find(Of PhaseDiffOpChartUC)(controller, "PhaseDiffGph")
            Assert.True(graph.Enabled)
            ' The chart counts as drawn when its inner graph holds at least one curve.
            Assert.True(graph.uiGph.GraphPane.CurveList.Count > 0)
            Close(controller)

            ' Generator: all three modes and the transient group; no minimum pickup leaves the slopes and unrestrained trip shut.
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11gG1E1N1P0A0N000")
            ' A minimum restrained pickup of 0 is saved together with the generator style; mode 1
            ' is still saved from the transformer step.
            domain.SaveSetting("_87._87GroupMinRestrainedPickup.Group0", "0")
            controller = JobTests.OpenScreen(domain, "Phase Differential (87)")
            Assert.Equal(3, Combo(controller, "_87GroupMode").Items.Count)
            Assert.True(Find(Of Control)(controller, "TransientGroup").Visible)
            Assert.False(Enabled(controller, "_87GroupSlope1"))
            Assert.False(Enabled(controller, "UTripGroupMode"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub Undercurrent37_TheCtSourceOpensOnlyWithASecondCtSet()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' Mode 4 enables the element and stays saved when the style changes below.
            domain.SaveSetting("_371.Mode.Group0", "4")
            Dim controller = JobTests.OpenScreen(domain, "Undercurrent (37-1)")
            Assert.True(Enabled(controller, "InhibitLevel"))
            Assert.False(Enabled(controller, "Source"))
            Close(controller)

            ' The two-CT-set style opens the source, with the mode unchanged.
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11fF2E1N1P0A0N000")
            controller = JobTests.OpenScreen(domain, "Undercurrent (37-1)")
            Assert.True(Enabled(controller, "Source"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub LogicTimers62_T1OpensWithAnyMode_T2NotWhenLatched()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' The logic timer modes carry no .Group0 suffix; 62-1 keeps its default, 62-2 gets
            ' mode 1 and 62-3 mode 6.
            domain.SaveSetting("_62_2.Mode", "1")
            domain.SaveSetting("_62_3.Mode", "6")
            ' One opening shows all three timers, so the three cases are checked side by side on
            ' the same view.
            Dim controller = JobTests.OpenScreen(domain, "Logic Timers (62)")
            ' Disabled: both times shut.
            Assert.False(Enabled(controller, "62_1TimerTimer1"))
            Assert.False(Enabled(controller, "62_1TimerTimer2"))
            ' Pickup/dropout: both open.
            Assert.True(Enabled(controller, "62_2TimerTimer1"))
            Assert.True(Enabled(controller, "62_2TimerTimer2"))
            ' Latched: T1 only.
            Assert.True(Enabled(controller, "62_3TimerTimer1"))
            Assert.False(Enabled(controller, "62_3TimerTimer2"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub VirtualSwitches43_ASwitchsNameAndLabelsOpenWithItsMode()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' Only 143 gets a mode; both switches sit on one screen, so each row is checked by its
            ' own name prefix.
            domain.SaveSetting("_143.Mode", "2")
            Dim controller = JobTests.OpenScreen(domain, "Virtual Control Switches (43)")
            ' 43 disabled (the default): its name and labels shut; 143 on/off: open.
            Assert.False(Enabled(controller, "_43NameLabel"))
            Assert.False(Enabled(controller, "_43OnLabel"))
            Assert.True(Enabled(controller, "_143NameLabel"))
            Assert.True(Enabled(controller, "_143OffLabel"))
            ' With no name saved, the 143 name field shows the default text 143 SWITCH.
            Assert.Equal("143 SWITCH", Find(Of Control)(controller, "_143NameLabel").Text)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub ReversePower40Q_TheSettingsOpenWithTheMode()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Loss of Excitation (40Q)")
            ' Disabled (the default): the element's settings shut, the mode open.
            Assert.True(Enabled(controller, "Mode"))
            Assert.False(Enabled(controller, "TimeDelay"))
            Close(controller)

            ' Mode 1 opens the time delay, which shows its default of 500.
            domain.SaveSetting("_40Q.Mode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Loss of Excitation (40Q)")
            Assert.True(Enabled(controller, "TimeDelay"))
            Assert.Equal("500", Find(Of Control)(controller, "TimeDelay").Text)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub VectorShift78V_TheSettingsOpenWithTheMode()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Vector Shift (78V)")
            ' Disabled (the default): the element's settings shut, the mode open.
            Assert.True(Enabled(controller, "Mode"))
            Assert.False(Enabled(controller, "Pickup"))
            Close(controller)

            ' Mode 1 opens the pickup, shown with one decimal place as 10.0.
            domain.SaveSetting("_78V.Mode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Vector Shift (78V)")
            Assert.True(Enabled(controller, "Pickup"))
            Assert.Equal("10.0", Find(Of Control)(controller, "Pickup").Text)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub MotorStarts66_TheSettingsOpenWithTheMode()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Motor Starts (66)")
            ' Disabled (the default): the element's settings shut, the mode open.
            Assert.True(Enabled(controller, "Mode"))
            Assert.False(Enabled(controller, "MaxStarts"))
            Close(controller)

            ' Mode 1 opens the maximum starts, which shows its default of 2.
            domain.SaveSetting("_66.Mode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "Motor Starts (66)")
            Assert.True(Enabled(controller, "MaxStarts"))
            Assert.Equal("2", Find(Of Control)(controller, "MaxStarts").Text)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub RtdThermal49_OverShutsTheUnderPickup_UnderTheOverPickup()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "RTD Thermal (49RTD-1)")
            ' Disabled (the default): both pickups shut, the mode open; the block choices are rebuilt from the list.
            Assert.True(Enabled(controller, "Mode"))
            Assert.False(Enabled(controller, "Pickup"))
            Assert.False(Enabled(controller, "UnderPickup"))
            Assert.Equal(2, Combo(controller, "RTDConfigBlock").Items.Count)
            Close(controller)

            ' Mode 1 is over, so only the pickup opens; mode 2 below is under, so only the under
            ' pickup opens.
            domain.SaveSetting("_49RTD1.Mode.Group0", "1")
            controller = JobTests.OpenScreen(domain, "RTD Thermal (49RTD-1)")
            Assert.True(Enabled(controller, "Pickup"))
            Assert.False(Enabled(controller, "UnderPickup"))
            Close(controller)

            domain.SaveSetting("_49RTD1.Mode.Group0", "2")
            controller = JobTests.OpenScreen(domain, "RTD Thermal (49RTD-1)")
            Assert.False(Enabled(controller, "Pickup"))
            Assert.True(Enabled(controller, "UnderPickup"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub MotorSettings_TheSecondNominalCurrentOpensOnlyWithTwoCtSets_TheRestartGroupHasNoCaption()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Motor Configuration")
            ' With one phase CT set the second nominal current is shut while full load amps stays
            ' open.
            Assert.False(Enabled(controller, "NomPhaseCurrent2"))
            Assert.True(Enabled(controller, "FullLoadAmps"))
            Close(controller)

            ' The two-CT-set style opens the second nominal current, and it stays saved when Motor
            ' Restart opens below.
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11fF2E1N1P0A0N000")
            controller = JobTests.OpenScreen(domain, "Motor Configuration")
            Assert.True(Enabled(controller, "NomPhaseCurrent2"))
            Close(controller)

            ' Motor restart: its group box shows no caption, its settings stay open.
            controller = JobTests.OpenScreen(domain, "Motor Restart")
            ' The empty caption is compared exactly, so any caption text on MotorGroup fails the
            ' test.
            Assert.Equal("", Find(Of GroupBox)(controller, "MotorGroup").Text)
            Assert.True(Enabled(controller, "InhibitTime"))
            Close(controller)
        End Using
    End Sub

End Class
