' Opens BE1-11 metering screens through FaultRecordTests.OpenMeter on a started Domain and checks
' what each controller shows. The checks cover values formatted from saved real-time settings,
' controls shut or hidden by style or mode, and editors reached through the Edit button. Each test
' wraps its work in a DialogCloser, saves settings into the domain before opening a screen, reads
' controls back by name with Find, and closes the view as a Form before opening the next one.
' Settings saved earlier in a test stay in the domain, so a screen reopened later sees them along
' with any new ones.
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The BE1-11's metering tree screens given nodes (device info, demands, energy, power quality, harmonic currents,
''' recloser, sync, breaker and lockout status, motor, differential, transformer damage, setting group control, remote
''' RTD inputs, power), opened as the main window's metering tree opens them, each with its controller's rule.
''' </summary>
Public Class MeterNodeTests

    ''' <summary>
    ''' Builds a domain and runs BaseStartup on it; unlike the protection tests' helper it leaves
    ''' InTestMode as the domain sets it, so tests that depend on the mode set it themselves.
    ''' </summary>
    Private Shared Function NewStarted() As Domain
        Dim domain As Domain = NewDomain()
        domain.BaseStartup()
        Return domain
    End Function

    <Fact>
    Public Sub EachMeterScreen_Opens()
        ' The closer's collected texts are added to the failure message at the end, so a dialog
        ' raised while a screen opens shows up in the report.
        Using closer As New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim failures As New List(Of String)
            ' Only tree entries with a non-empty ViewName are opened; ToList builds the list of
            ' entries before any screen is opened.
            For Each item In domain.Dac.MeteringTreeView.Values.Where(Function(t) t.ViewName <> "").ToList()
                Try
                    Dim meter = FaultRecordTests.OpenMeter(domain, item.TreeNodeName)
                    ' A control painted OrangeRed anywhere in the view's control tree counts as a
                    ' fault on that screen; the names of all such controls are joined into one
                    ' failure line per node.
                    Dim marked = Flatten(DirectCast(meter.View, Control)).Where(Function(c) c.BackColor = Color.OrangeRed).Select(Function(c) c.Name).ToList()
                    If marked.Count > 0 Then failures.Add(item.TreeNodeName & ": " & String.Join(", ", marked))
                    DirectCast(meter.View, Form).Close()
                Catch ex As Exception
                    failures.Add(item.TreeNodeName & ": " & ex.ToString())
                End Try
            Next
            ' Failures and dialog texts are joined one per line into the message, but the test
            ' passes whenever there are no failures, whatever the closer collected.
            Assert.True(failures.Count = 0, String.Join(Environment.NewLine, failures.Concat(closer.Texts)))
        End Using
    End Sub

    <Fact>
    Public Sub DeviceInfo_ShowsTheLiveStyleAndIds_TheVersionInFullOnlyInTestMode()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' A five-part version string lets the test tell the shortened form from the full one:
            ' outside test mode only the first three parts, 1.14.03, are shown.
            domain.SaveRTSetting("AppVersionInfo", "1.14.03.07.14")
            domain.SaveRTSetting("DeviceName", "FEEDER 7")
            domain.ProgramData.InTestMode = False
            Dim meter = FaultRecordTests.OpenMeter(domain, "Device Info")
            Assert.Equal("1.14.03", Find(Of BaslerMeterValue)(meter, "AppVersion").Value)
            Assert.Equal("FEEDER 7", Find(Of Control)(meter, "DeviceID").Text)
            Assert.Equal(domain.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Meter), Find(Of BaslerMeterValue)(meter, "StyleNumber").Value)
            DirectCast(meter.View, Form).Close()

            ' Same domain and settings, reopened in test mode, so the full 1.14.03.07.14 now
            ' shows.
            domain.ProgramData.InTestMode = True
            meter = FaultRecordTests.OpenMeter(domain, "Device Info")
            Assert.Equal("1.14.03.07.14", Find(Of BaslerMeterValue)(meter, "AppVersion").Value)
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    ''' <summary>Clicks each meter's Edit button; answers with the form type and caption of each editor that opened.</summary>
    Private Shared Function EditorsOpened(meters As String(), editors As String()) As String()
        ' Every editor handler is registered before any button is clicked; each records the opened
        ' form as its type name and caption and closes it, so the result lists editors in the
        ' order the clicks opened them.
        Using closer As New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim opened As New List(Of String)
            For Each editor In editors
                closer.Handle(editor, Sub(f)
                                          opened.Add(f.GetType().Name & ": " & f.Text)
                                          f.Close()
                                      End Sub)
            Next
            ' Meters are opened, clicked and closed one at a time on the same domain; an editor
            ' that never opens just leaves its entry out, which makes the ordered array comparison
            ' fail.
            For Each item In meters
                Dim meter = FaultRecordTests.OpenMeter(domain, item)
                Click(Find(Of Control)(meter, "EditButton"))
                DirectCast(meter.View, Form).Close()
            Next
            Return opened.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub DemandAndEnergy_TheEditButtonOpensTheirEditor()
        ' Each meter node name lines up with the editor form name the closer waits for; the
        ' expected strings add the caption each editor carries, and the comparison is in order.
        Assert.Equal({"DemandCurrentEditor: Demand Current Editor", "DemandWattEditor: Demand Real Power Editor",
                      "DemandVarEditor: Demand Reactive Power Editor", "DemandVAEditor: Demand Apparent Power Editor",
                      "MeterEnergyEditor: Meter Energy Editor"},
                     EditorsOpened({"Demand Current", "Demand Real Power", "Demand Reactive Power", "Demand Apparent Power", "Energy"},
                                   {"DemandCurrentEditor", "DemandWattEditor", "DemandVarEditor", "DemandVAEditor", "MeterEnergyEditor"}))
    End Sub

    <Fact>
    Public Sub MotorAndTransformerMeters_TheEditButtonOpensTheirEditor()
        ' Captions do not all follow one pattern (Edit Motor Running Time), so each is spelled out
        ' exactly as the editor shows it.
        Assert.Equal({"MotorStartDataEdit: Motor Start Data Editor", "MotorTotalStartsEdit: Motor Total Starts Editor",
                      "MotorRunningTimeEdit: Edit Motor Running Time", "TransDamageEditorView: Transformer Damage Editor",
                      "MotorRTDDataEdit: Motor RTD Data Editor"},
                     EditorsOpened({"Motor Start Data", "Motor Total Starts", "Motor Running Time", "Transformer Damage", "Motor RTD Data"},
                                   {"MotorStartDataEdit", "MotorTotalStartsEdit", "MotorRunningTimeEdit", "TransDamageEditorView", "MotorRTDDataEdit"}))
    End Sub

    <Fact>
    Public Sub HarmonicCurrents_TheSecondCtIsShutOutsideTheMotorApplication()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            For Each item In {"Harmonic Currents CT 1", "Harmonic Currents CT 2"}
                Dim meter = FaultRecordTests.OpenMeter(domain, item)
                ' Controls.Find searches the whole view recursively; a missing FuncDisabledMessage
                ' counts the same as a hidden one.
                Dim notice = DirectCast(meter.View, Control).Controls.Find("FuncDisabledMessage", True).FirstOrDefault()
                ' Expected on the default style of a fresh domain: CT 1 shows no notice, CT 2
                ' shows it.
                Assert.Equal(item.EndsWith("2"), notice IsNot Nothing AndAlso notice.Visible)
                DirectCast(meter.View, Form).Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub MotorMeters_TheLongestStartInMinutesAndSeconds_TheThermalResetShutFromCc7()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' Minutes and seconds are saved separately; the meter joins them as m:ss, padding 7
            ' seconds to 07 to give 3:07.
            domain.SaveRTSetting("MaintenanceMotorData.MaxDurStartMin", "3")
            domain.SaveRTSetting("MaintenanceMotorData.MaxDurStartSecs", "7")
            Dim meter = FaultRecordTests.OpenMeter(domain, "Motor Start Data")
            Assert.Equal("3:07", Find(Of BaslerMeterValue)(meter, "DurationLevel").Value)
            DirectCast(meter.View, Form).Close()
            ' A new file is CC 14: the reset is the device's own from CC 7 on.
            meter = FaultRecordTests.OpenMeter(domain, "Motor Alarms")
            Assert.False(Find(Of Control)(meter, "ResetButton").Enabled)
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub LearnedAndRtdMotorData_EachRtdGroupIsNamedByItsLabel_TheAverageStartInMinutesAndSeconds()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' The label is an ordinary setting while the start duration values are real-time
            ' settings; both screens opened below read the same label.
            domain.SaveSetting("RTDGroup3.Label", "BEARINGS")
            domain.SaveRTSetting("LearnedMotorData.AvgStartDurMin", "2")
            domain.SaveRTSetting("LearnedMotorData.AvgStartDurSec", "5")
            Dim meter = FaultRecordTests.OpenMeter(domain, "Learned Motor Data")
            ' 2 minutes and 5 seconds become 2:05, the seconds padded to two digits as in the
            ' start data meter.
            Assert.Equal("2:05", Find(Of BaslerMeterValue)(meter, "StartDuration").Value)
            Assert.Equal("BEARINGS", Find(Of BaslerMeterValue)(meter, "RTDGroup3").Description)
            DirectCast(meter.View, Form).Close()
            meter = FaultRecordTests.OpenMeter(domain, "Motor RTD Data")
            Assert.Equal("BEARINGS", Find(Of Control)(meter, "Group3Lbl").Text)
            ' Group 7 has no saved label, so its caption is RTD GROUP followed by the group
            ' number.
            Assert.Equal("RTD GROUP 7", Find(Of Control)(meter, "Group7Lbl").Text)
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub DifferentialCurrents_TheNeutralDifferentialIsNotShownInTheMotorApplication()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim meter = FaultRecordTests.OpenMeter(domain, "Differential Currents")
            ' On the default style the differential group is visible; the style change below hides
            ' it while the phase group stays.
            Assert.True(Find(Of Control)(meter, "DiffGroup").Visible)
            DirectCast(meter.View, Form).Close()
            ' Only the style number changes between the two openings; it is the style the test
            ' name calls the motor application.
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11mM1E1N1P0A0N000")
            meter = FaultRecordTests.OpenMeter(domain, "Differential Currents")
            Assert.False(Find(Of Control)(meter, "DiffGroup").Visible)
            Assert.True(Find(Of Control)(meter, "PhaseGroup").Visible)
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub SettingGroupControl_TheForcingButtonsShutOffline_TheGroupButtonsAskFirst()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' A selection mode read live is not enough without a connection (test mode would open everything).
            domain.ProgramData.InTestMode = False
            domain.SaveRTSetting("SettingsGroup.Mode", "1")
            Dim meter = FaultRecordTests.OpenMeter(domain, "Setting Group Control")
            ' All five buttons must be shut offline; each group button SG0 to SG3 asks for
            ' confirmation on click, the logic button does not.
            For Each name In {"LogicButton", "SG0Button", "SG1Button", "SG2Button", "SG3Button"}
                Dim button = Find(Of BaslerButton)(meter, name)
                Assert.False(button.Enabled, name)
                Assert.Equal(name <> "LogicButton", button.PromptOnClick)
            Next
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Power_APowerFactorBelowUnityIsLagOrLeadByTheSignOfItsVars()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' Each tuple is a phase, its power factor and its vars: A at 0.9 with +100 var, B at
            ' 0.9 with -5 var, C at 1 with 100 var.
            For Each v In {Tuple.Create("A", "0.9", "100"), Tuple.Create("B", "0.9", "-5"), Tuple.Create("C", "1", "100")}
                domain.SaveRTSetting("PowerMetering.Pf" & v.Item1, v.Item2)
                domain.SaveRTSetting("PowerMetering.Var" & v.Item1, v.Item3)
            Next
            Dim meter = FaultRecordTests.OpenMeter(domain, "Power")
            ' A positive var reading under unity power factor gives LAG, a negative one gives
            ' LEAD, and a power factor of 1 gives no unit text even with vars present.
            Assert.Equal("LAG", Find(Of BaslerMeterValue)(meter, "PfA").Units)
            Assert.Equal("LEAD", Find(Of BaslerMeterValue)(meter, "PfB").Units)
            Assert.Equal("", Find(Of BaslerMeterValue)(meter, "PfC").Units)
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub PowerQuality_DipAndSwellLightsShowGreenThenRed()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim meter = FaultRecordTests.OpenMeter(domain, "Power Quality")
            For Each name In {"DipStatus", "SwellStatus"}
                Dim led = Find(Of BaslerLEDAndLabel)(meter, name)
                ' The first LED state is green and the second red; state 0 on a fresh domain means
                ' both lights show green.
                Assert.Equal(LEDState.ColorScheme.Green, led.LEDState1ColorScheme)
                Assert.Equal(LEDState.ColorScheme.Red, led.LEDState2ColorScheme)
                Assert.Equal(0, led.LEDState)
            Next
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

End Class
