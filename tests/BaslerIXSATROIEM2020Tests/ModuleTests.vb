' Tests that the plug-in's settings and metering screens read and follow the device's settings.
' Each test builds a domain, writes settings into the settings file with SaveSetting or into the
' real-time values with Live, and opens a screen from its tree node. It then finds controls by
' name and compares their labels, bits or enabled states. A screen is closed before the settings
' it reads are changed, and reopened so it is built from the new values. Every test runs inside a
' DialogCloser Using block, and the one that starts a simulated device also closes the connection
' in a Finally block.
Imports Basler.IXSATRO.CustomControls

''' <summary>The configurable protection settings screens (settings tree 6.3.1-8): their threshold units.</summary>
Public Class ConfigurableProtectionJobTests

    ''' <summary>
    ''' Collects the unit text of all four threshold boxes, which hold the under and over limits of
    ''' both thresholds. Distinct collapses equal texts, so a one-element result means all four
    ''' boxes show the same unit.
    ''' </summary>
    Private Shared Function Thresholds(controller As BaseController) As String()
        Return {"ElementThreshold1UnderThreshold", "ElementThreshold1OverThreshold", "ElementThreshold2UnderThreshold", "ElementThreshold2OverThreshold"}.
            Select(Function(n) Find(Of NumericTextBoxAndLabel)(controller, n).Description).Distinct().ToArray()
    End Function

    <Fact>
    Public Sub ConfigurableProtection_ThresholdUnitsFollowTheChosenParameter_AndTheUnitSystem()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.ProgramData.InTestMode = False
            ' Parameter 1, with the default unit system, gives degrees Fahrenheit in the assertion
            ' below.
            domain.SaveSetting("configProtectGroup3.parameter", "1")
            Dim controller = OpenScreen(domain, "Configurable Protection #3")
            Assert.IsType(Of ConfigProtectionController)(controller)
            Assert.Equal({"Threshold (°F)"}, Thresholds(controller))
            ' The user picks oil pressure: psi; then battery volts, which has no unit.
            Find(Of BaslerComboBoxAndLabel)(controller, "ElementSetupParameter").SelectedIndex = 0
            ' Pump lets the combo box's change handler store the new parameter and relabel the
            ' boxes before the checks read them.
            Pump()
            ' Index 0 is stored as the value "0", so the combo box position and the setting value
            ' line up for oil pressure.
            Assert.Equal("0", domain.GetSettingValue("configProtectGroup3.parameter"))
            Assert.Equal({"Threshold (psi)"}, Thresholds(controller))
            Find(Of BaslerComboBoxAndLabel)(controller, "ElementSetupParameter").SelectedIndex = 2
            Pump()
            Assert.Equal({"Threshold"}, Thresholds(controller))
            ' Closed before the unit settings change; the screen is opened again below and shows
            ' units from the new values.
            DirectCast(controller.View, Form).Close()

            ' Metric with pressure in bar (from CC 2), then in kPa.
            domain.SaveSetting("systemGroup.systemUnits", "1")
            ' With metric units (systemUnits 1), pressure units 0 gives bar and 7 gives kPa, as
            ' the two reopened screens assert.
            domain.SaveSetting("systemGroup.pressureUnits", "0")
            domain.SaveSetting("configProtectGroup3.parameter", "0")
            controller = OpenScreen(domain, "Configurable Protection #3")
            Assert.Equal({"Threshold (bar)"}, Thresholds(controller))
            DirectCast(controller.View, Form).Close()
            domain.SaveSetting("systemGroup.pressureUnits", "7")
            controller = OpenScreen(domain, "Configurable Protection #3")
            Assert.Equal({"Threshold (kPa)"}, Thresholds(controller))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

End Class

''' <summary>
''' The meters the plug-in's own controllers drive, each opened from its metering tree node: configurable elements and
''' protection, the load share module's status and input, contact inputs and outputs, the CEM's outputs, analog inputs,
''' the AEM's analog outputs and the device info.
''' </summary>
Public Class ModuleMeterJobTests

    ''' <summary>Opens a screen of the metering tree as the main window's metering explorer does, on the live values.</summary>
    Private Shared Function OpenMeter(domain As Domain, treeNodeName As String) As BaseMeterController
        ' Single throws unless exactly one metering node has this name, so a misspelled or
        ' duplicated node fails the test here.
        Dim item As TreeViewCollection.TreeViewItem = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName)
        Dim controller = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
        ' Initialize receives the node's view suffix, names and controller name, as the metering
        ' explorer passes them.
        controller.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
        ' Showing the form and pumping messages lets its load handlers fill the controls before
        ' the caller asserts on them.
        DirectCast(controller.View, Form).Show()
        Pump()
        Return controller
    End Function

    Private Shared Sub Live(domain As Domain, name As String, value As String)
        ' Writes into the real-time collection, which the meters read as the device's live values.
        domain.SaveSetting(name, value, SettingsCollection.SettingCollectionTypeEnum.RealTime)
    End Sub

    <Fact>
    Public Sub ConfigurableElements_StatusAlarmAndPreAlarmLedsTakeTheElementsLabels()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            Live(domain, "configElementGroup2.label", "FUEL LEAK")
            Dim meter = OpenMeter(domain, "Configurable Elements")
            Assert.IsType(Of MeterConfigElementsController)(meter)
            ' The element's status, alarm and pre-alarm LEDs must all carry the label written for
            ' element 2.
            Assert.Equal({"FUEL LEAK"}, {"StatusElement2", "AlarmElement2", "PreAlarmElement2"}.Select(Function(n) Find(Of BaslerLEDAndLabel)(meter, n).Description).Distinct().ToArray())
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurableProtection_MeterShowsTheLabels_AndFourBitsPerElement()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            Live(domain, "configProtectGroup2.label", "HIGH EXH TEMP")
            Dim meter = OpenMeter(domain, "Configurable Protection")
            Assert.Equal("HIGH EXH TEMP", Find(Of Control)(meter, "Element2").Text)
            ' Element 2 starts at bit 4 in each of its status, pre-alarm and alarm words: Over 1, Over 2, Under 1, Under 2.
            Assert.Equal({4, 5, 6, 7}, {"Over1", "Over2", "Under1", "Under2"}.Select(Function(b) Find(Of BaslerLEDAndLabel)(meter, "Element2PreAlarm" & b).Bit).ToArray())
            ' Each element takes four bits, so element n starts at bit 4 × (n − 1); element 8's
            ' Over 1 is bit 28.
            Assert.Equal(28, Find(Of BaslerLEDAndLabel)(meter, "Element8AlarmOver1").Bit)
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub LsmStatus_LightsTheModulesAlarmBits()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            ' 514 is 512 + 2, so bits 1 and 9 are set; exactly two LEDs are expected to light.
            Live(domain, "lsmMeterGroup.alarms", "514")
            Dim meter = OpenMeter(domain, "LSM Status")
            ' Names are sorted so the comparison does not depend on the order of the container's
            ' controls.
            Dim lit = DirectCast(meter.View, Control).Controls.Find("uiLSMContainer", True).First().Controls.OfType(Of BaslerLEDAndLabel)().
                Where(Function(l) l.LEDState = 1).Select(Function(l) l.Name).OrderBy(Function(n) n).ToArray()
            Assert.Equal({"uiCommsFail", "uiHwFailure"}, lit)
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub LsmInputs_FollowTheModulesEnableAndItsInputType()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            Dim meter = OpenMeter(domain, "LSM Inputs")
            ' With the module not enabled in the live values, its input is disabled.
            Assert.False(Find(Of Control)(meter, "Input1").Enabled)
            DirectCast(meter.View, Form).Close()

            Live(domain, "remoteGroup.lsmEnabled", "1")
            Live(domain, "remoteGroup.lsmInputType", "1")
            meter = OpenMeter(domain, "LSM Inputs")
            ' Enabled with input type 1, the current input is enabled and the voltage input is
            ' disabled.
            Assert.Equal({True, False, True}, {"Input1", "VoltageInput", "CurrentInput"}.Select(Function(n) Find(Of Control)(meter, n).Enabled).ToArray())
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub InputsAndOutputs_TakeTheDevicesLabels_Outputs5To12NeedRelayStyleB_AndCemOutputs31To36The24OutputStyle()
        ' The simulated device and the dialog closer are disposed at the end of the block; the
        ' Finally below closes the connection first, even when an assertion fails.
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            Try
                ' Closer texts are the failure message, so a refused connection reports the
                ' dialogs it raised.
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Live(domain, "inputGroup3.label", "LOW AIR")
                Live(domain, "outputGroup2.label", "PUMP ON")
                Dim inputs = OpenMeter(domain, "Inputs")
                Assert.Equal({"LOW AIR"}, {"StatusInput3", "AlarmInput3", "PreAlarmInput3"}.Select(Function(n) Find(Of BaslerLEDAndLabel)(inputs, n).Description).Distinct().ToArray())
                ' Input 16's alarm LED uses the red color scheme.
                Assert.Equal(LEDState.ColorScheme.Red, Find(Of BaslerLEDAndLabel)(inputs, "AlarmInput16").LEDState2ColorScheme)
                DirectCast(inputs.View, Form).Close()

                ' The device's style has relay outputs A (four outputs).
                Dim outputs = OpenMeter(domain, "Outputs")
                Assert.Equal("PUMP ON", Find(Of BaslerLEDAndLabel)(outputs, "StatusOutput2").Description)
                ' With four relay outputs, output 4 is enabled while outputs 5 and 12 are
                ' disabled.
                Assert.Equal({True, False, False}, {"StatusOutput4", "StatusOutput5", "StatusOutput12"}.Select(Function(n) Find(Of Control)(outputs, n).Enabled).ToArray())
                DirectCast(outputs.View, Form).Close()
                ' The real-time style number is set directly, standing for what a connected device
                ' reports; the reopened meter then enables output 12.
                domain.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.RealTime) = "IEM-2020-A0BRNM"
                outputs = OpenMeter(domain, "Outputs")
                Assert.True(Find(Of Control)(outputs, "StatusOutput12").Enabled)
                DirectCast(outputs.View, Form).Close()

                ' The CEM's outputs follow the unit's 12: with the 18-output style outputs 31-36 are not used.
                ' The CEM is enabled in the file and on the device.
                domain.SaveSetting("CEMEnabled", "1")
                ' The CEM is enabled in both collections, the file and the live values, before its
                ' outputs are checked.
                Live(domain, "CEMEnabled", "1")
                ' Outputs data 0 enables CEM outputs up to 30 and disables 31; data 1 enables
                ' output 36 as well.
                Live(domain, "communicationConfigGroup.cem1OutputsData", "0")
                Dim cem = OpenMeter(domain, "CEM Outputs")
                Assert.Equal({True, False}, {"StatusOutput30", "StatusOutput31"}.Select(Function(n) Find(Of Control)(cem, n).Enabled).ToArray())
                DirectCast(cem.View, Form).Close()
                Live(domain, "communicationConfigGroup.cem1OutputsData", "1")
                cem = OpenMeter(domain, "CEM Outputs")
                Assert.True(Find(Of Control)(cem, "StatusOutput36").Enabled)
                DirectCast(cem.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LocalAnalogInputs_TakeTheirLabels_AndAreNotAvailableOnStyleN()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            Live(domain, "localAnalogGroup2.label", "OIL TEMP")
            Dim meter = OpenMeter(domain, "Local Analog Inputs")
            Assert.Equal({"OIL TEMP", "OIL TEMP"}, {Find(Of Control)(meter, "Input2").Text, Find(Of BaslerMeterValue)(meter, "Input2Value").Description})
            ' Input 2's alarm bits start at 20 (out of range), then over 1.
            Assert.Equal(21, Find(Of BaslerLEDAndLabel)(meter, "Input2AlarmOver1").Bit)
            ' The search is not recursive, so only a message placed directly on the view counts;
            ' none appears for the default style.
            Assert.Empty(DirectCast(meter.View, Control).Controls.Find("FuncDisabledMessage", False))
            DirectCast(meter.View, Form).Close()

            ' Offline the device's style is the file's.
            domain.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.SettingsFile) = "IEM-2020-N0ARNM"
            ' With the file's style number changed, the reopened meter shows the disabled-function
            ' message.
            meter = OpenMeter(domain, "Local Analog Inputs")
            Assert.NotEmpty(DirectCast(meter.View, Control).Controls.Find("FuncDisabledMessage", False))
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub DeviceInfo_ModuleGroupsFollowTheirEnables_AndVersionsShowThreeParts()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            ' Test mode is turned off before the domain's settings are written and the meter is
            ' opened.
            domain.ProgramData.InTestMode = False
            Live(domain, "remoteGroup.lsmEnabled", "1")
            Live(domain, "lsmInfo.AppVersion", "1.02.03.00.4")
            Dim meter = OpenMeter(domain, "Device Info")
            ' Only the first three dot-separated parts of "1.02.03.00.4" are shown.
            Assert.Equal("1.02.03", Find(Of BaslerMeterValue)(meter, "LsmAppVersion").Value)
            ' Only the LSM is enabled in the live values, so the CEM and AEM groups stay disabled.
            Assert.Equal({True, False, False}, {"LSMGroup", "CEMGroup", "AEMGroup"}.Select(Function(n) Find(Of Control)(meter, n).Enabled).ToArray())
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub RemoteAnalogOutputs_AreNamedByTheParameterEachPutsOut()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            ' Parameter 1 names output 2 "Coolant Temperature"; output 1, left at its default,
            ' shows "Oil Pressure".
            Live(domain, "aemOutputGroup2.parameter", "1")
            Dim meter = OpenMeter(domain, "Remote Analog Outputs")
            ' Both value boxes and both out-of-range LEDs are gathered, and Distinct must leave
            ' one shared name.
            Dim shown = {"AnalogOutput2", "AnalogRawOutput2"}.Select(Function(n) Find(Of BaslerMeterValue)(meter, n).Description).
                Concat({"OutOfRangeStatusOutput2", "OutOfRangeAlarmOutput2"}.Select(Function(n) Find(Of BaslerLEDAndLabel)(meter, n).Description))
            Assert.Equal({"Coolant Temperature"}, shown.Distinct().ToArray())
            Assert.Equal("Oil Pressure", Find(Of BaslerMeterValue)(meter, "AnalogOutput1").Description)
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

End Class
