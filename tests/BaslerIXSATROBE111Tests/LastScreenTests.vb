Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities

''' <summary>
''' The BE1-11's contact inputs, alarms, targets, output override, current phasor and BESTsrvr meters, opened as the
''' main window's metering tree opens them, each with the rule its controller adds.
''' </summary>
Public Class LastScreenTests

    ''' <summary>A new file's style number (BE1-11fF1E1N1P0A0N000) with its case and contact I/O options (characters 14 and 15).</summary>
    Private Shared Function StyleWith(caseAndIo As String) As String
        Return "BE1-11fF1E1N1" & caseAndIo & "A0N000"
    End Function

    <Fact>
    Public Sub ContactInputsAndOutputOverride_EachRowShowsItsLabels_TheOverrideToggleFollowsItsPoint()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.SaveRTSetting("ContactInputs.Label2", "BKR 52A")
            domain.SaveRTSetting("ContactInputs.OnLabel2", "CLOSED")
            domain.SaveRTSetting("ContactInputs.OffLabel1", "OPEN")
            domain.SaveRTSetting("ContactOutputs.LabelA", "ALARM")
            ' Binary point 22 is input 2, 36 the override of OUTA (the first output).
            domain.SaveRTSetting("AllBitsBitmap", BitsWith(22, 36))
            Dim meter = FaultRecordTests.OpenMeter(domain, "Contact Inputs")
            meter.UpdateViewControls()
            Assert.Equal(1, Find(Of BaslerLEDAndLabel)(meter, "Input2Status").LEDState)
            Assert.Equal({"Input #2", "BKR 52A", "CLOSED", "OPEN"},
                         {"Input2StaticLabel", "Input2Label", "Input2StateLabel", "Input1StateLabel"}.Select(Function(n) Find(Of Control)(meter, n).Text).ToArray())
            DirectCast(meter.View, Form).Close()

            meter = FaultRecordTests.OpenMeter(domain, "Output Override")
            meter.UpdateViewControls()
            Assert.Equal({"Output Alarm", "ALARM", "Output 1"},
                         {"Output1StaticLabel", "Output1Label", "Output2StaticLabel"}.Select(Function(n) Find(Of Control)(meter, n).Text).ToArray())
            Dim first = Find(Of BaslerButton)(meter, "Output1Control")
            Dim second = Find(Of BaslerButton)(meter, "Output2Control")
            Assert.Equal({"Enabled", "0", "False"}, {first.Text, first.DataToSend, first.PromptOnClick.ToString()})
            Assert.Equal({"Disabled", "1", "True"}, {second.Text, second.DataToSend, second.PromptOnClick.ToString()})
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    ''' <summary>Opens a meter; answers each named control's Enabled, or "hidden"; closes it.</summary>
    Private Shared Function States(domain As Domain, node As String, ParamArray names As String()) As String()
        Dim meter = FaultRecordTests.OpenMeter(domain, node)
        Dim result = names.Select(Function(n) Find(Of Control)(meter, n)).Select(Function(c) If(c.Visible, c.Enabled.ToString(), "hidden")).ToArray()
        DirectCast(meter.View, Form).Close()
        Return result
    End Function

    <Fact>
    Public Sub Connected_LabelsReadAtConnect_StyleShutsInputsAndOutputs_PhasorsDrawn_BestsrvrStatuses_LogicAlarmsFromCc10_EmptyQueuesPrintNothing()
        ' The device's label of output 8 (key 600390097), read with the other labels at connect.
        Using sim = StartDevice("--value", "600390097=" & Ascii("BKR TRIP")), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Assert.True(JobTests.Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                Assert.True(WaitFor(Function() domain.GetRTSettingValue("ContactOutputs.Label8") = "BKR TRIP"), domain.GetRTSettingValue("ContactOutputs.Label8"))
                ' Case P: every input, and outputs A-5; outputs 6-8 (the expansion's, controls 7-9) hidden.
                Assert.Equal({"True", "True"}, States(domain, "Contact Inputs", "Input7Status", "Input10Status"))
                Assert.Equal({"True", "hidden"}, States(domain, "Output Override", "Output6Label", "Output9Label"))
                ' Case J: inputs 5-7 shut; with contact I/O 1 or 2 the expansion outputs shown (shut), with 3 or 4 inputs 8-10 shut too.
                domain.SaveRTSetting("StyleNumber.StyleNumber", StyleWith("J2"))
                Assert.Equal({"True", "False", "True"}, States(domain, "Contact Inputs", "Input4Status", "Input7Status", "Input10Status"))
                Assert.Equal({"True", "False"}, States(domain, "Output Override", "Output6Label", "Output9Label"))
                domain.SaveRTSetting("StyleNumber.StyleNumber", StyleWith("J3"))
                Assert.Equal({"False", "False"}, States(domain, "Contact Inputs", "Input7Status", "Input10Status"))
                Assert.Equal({"hidden"}, States(domain, "Output Override", "Output9Label"))

                ' The device answers each queue 0 (nothing active): the lists print nothing, not even a header.
                For Each item In {Tuple.Create("Alarms", "uiMajorAlarmsList"), Tuple.Create("Targets", "uiTargetsList")}
                    Dim meter = FaultRecordTests.OpenMeter(domain, item.Item1)
                    Dim list = Find(Of BaslerMeterListBox)(meter, item.Item2)
                    Assert.True(meter.IsControlPrintable(list))
                    Assert.Null(meter.GetCustomPrintControlItems(list))
                    DirectCast(meter.View, Form).Close()
                Next
                ' Showing the CT 1 phase currents draws IA from its primary magnitude (150 A at 0 degrees).
                domain.SaveRTSetting("ThreePhaseBusMeter1.IA_Pri", "150")
                Dim phasors = FaultRecordTests.OpenMeter(domain, "Current Phasors CT 1 Primary")
                Dim groups = Find(Of CheckedListBox)(phasors, "uiBaslerCheckedListBox")
                groups.SetItemChecked(0, True)
                groups.SelectedIndex = 0
                phasors.UpdateViewControls()
                Dim arrow = Find(Of ZedGraph.ZedGraphControl)(phasors, "uiGrid").GraphPane.GraphObjList.OfType(Of ZedGraph.ArrowObj)().First()
                Assert.Equal(150.0, arrow.Location.X2, 3)
                DirectCast(phasors.View, Form).Close()

                ' BESTsrvr: a certificate is valid only when the device answers a single NUL; a tunnel light is healthy on any
                ' nonzero status.
                domain.SaveRTSetting("LDAPSSLClient.TLSCertificateFileStatus", vbNullChar)
                domain.SaveRTSetting("LDAPSSLClient.TLSPrivateKeyStatus", "1")
                domain.SaveRTSetting("LocalConnect.BESTsrvr1TunConnStatus_GG", "3")
                Dim server = FaultRecordTests.OpenMeter(domain, "BESTsrvr")
                server.UpdateViewControls()
                Assert.Equal({"Valid", "Invalid"}, {Find(Of BaslerMeterValue)(server, "uiCertFileStatus").Value, Find(Of BaslerMeterValue)(server, "uiPrivateKeyStatus").Value})
                Assert.Equal({BaslerLEDAndLabel.LEDStateEnum.Healthy, BaslerLEDAndLabel.LEDStateEnum.Unhealthy},
                             {"uiConnectionStatus1", "uiConnectionStatus2"}.Select(Function(n) CType(Find(Of BaslerLEDAndLabel)(server, n).GetLEDState(),
                                                                                                     BaslerLEDAndLabel.LEDStateEnum)).ToArray())
                DirectCast(server.View, Form).Close()

                Assert.Equal({"True"}, States(domain, "Alarms", "uiLogicAlarmsGroupBox"))
                domain.SaveSetting("AppVersionList", "9")
                Assert.Equal({"hidden"}, States(domain, "Alarms", "uiLogicAlarmsGroupBox"))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CurrentPhasors_FullScaleFromTheNominalCurrentAndCtRatio_Ct2ShutOutsideTheMotorApplication()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.SaveRTSetting("ThreePhaseBus1.CtPrimary", "40")
            For Each v In {Tuple.Create("Current Phasors CT 1 Primary", "(Full Scale = 220.00A)"), Tuple.Create("Current Phasors CT 1 Secondary", "(Full Scale = 5.50A)")}
                Dim meter = FaultRecordTests.OpenMeter(domain, v.Item1)
                Dim graph = Find(Of ZedGraph.ZedGraphControl)(meter, "uiGrid")
                Assert.Equal(v.Item2, graph.GraphPane.XAxis.Title.Text)
                Assert.False(DirectCast(meter.View, Control).Controls.Find("FuncDisabledMessage", True).Any(Function(c) c.Visible))
                DirectCast(meter.View, Form).Close()
            Next
            Dim ct2 = FaultRecordTests.OpenMeter(domain, "Current Phasors CT 2 Secondary")
            Assert.True(DirectCast(ct2.View, Control).Controls.Find("FuncDisabledMessage", True).Single().Visible)
            DirectCast(ct2.View, Form).Close()
        End Using
    End Sub

End Class
