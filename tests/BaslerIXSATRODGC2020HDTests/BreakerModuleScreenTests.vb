' Opens the breaker, mains-fail, group segment, analog I/O, protection and bias screens and the
' control panel through their controllers, then checks which controls the saved settings enable or
' show, what captions and diagrams appear, and which setting values a UI change writes back. Each
' test builds a new domain, saves the settings that govern a screen, opens the screen with
' OpenScreen, reads its controls by name through Find, and closes it before opening the next one.
' As a result, every screen is built from the settings saved before it opened. The four private
' helpers carry the shared reads and actions, and every test ends by asserting on the dialog texts
' its DialogCloser captured. The two device tests connect to a simulated device and close that
' connection in Finally, whether or not their asserts pass.
Imports Basler.IXSATRO.Communications

''' <summary>
''' The breaker, system and I/O module screens (settings tree 2.20-2.21, 3.20-3.32, 6.10-6.15), each opened as the
''' settings explorer opens it, on the built database: the rules their controllers apply to their settings.
''' </summary>
Public Class BreakerModuleScreenTests

    ''' <summary>
    ''' Casts the view to Form, so it throws InvalidCastException for a controller whose view is not
    ''' a Form. Each test closes a screen before reopening it under changed settings, so every
    ''' enabling rule checked is the one computed when that screen opened.
    ''' </summary>
    Private Shared Sub Close(controller As BaseController)
        DirectCast(controller.View, Form).Close()
    End Sub

    ''' <summary>
    ''' Looks the control up by name anywhere under the controller. In WinForms, Enabled also reads
    ''' False when any parent is disabled, so a control inside a disabled panel counts as disabled
    ''' here even if its own flag is set.
    ''' </summary>
    Private Shared Function Enabled(controller As BaseController, name As String) As Boolean
        Return Find(Of Control)(controller, name).Enabled
    End Function

    ''' <summary>
    ''' Sets SelectedIndex on the combo wrapper, which is the property a user's choice changes.
    ''' Callers assert on GetSettingValue straight after this call, which shows the controller
    ''' stores the choice during the selection and the Pump.
    ''' </summary>
    Private Shared Sub SelectIndex(controller As BaseController, name As String, index As Integer)
        Find(Of BaslerComboBoxAndLabel)(controller, name).SelectedIndex = index
        Pump()
    End Sub

    ''' <summary>
    ''' Searches the whole control tree of the view, because searchAllChildren is True. It returns
    ''' False when no FuncDisabledMessage control exists at all, so a screen without the message
    ''' reads as active.
    ''' </summary>
    Private Shared Function ShowsDisabled(controller As BaseController) As Boolean
        Return DirectCast(controller.View, Control).Controls.Find("FuncDisabledMessage", True).Any(Function(c) c.Visible)
    End Function

    <Fact>
    Public Sub MainsAndGroupBreakers_FollowTheBreakerConfiguration_WithItsDiagram_AndTheContactTypeChoosesThePulseTimes()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' Generator and mains breakers: the mains breaker screen with its description and diagram; no live-bus close
            ' without a load bus.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "2")
            ' With configuration 2, the mains breaker screen is active. Its description, diagram
            ' and open pulse time are live, but live-bus close stays off.
            Dim mains = OpenScreen(domain, "Mains Breaker")
            Assert.False(ShowsDisabled(mains))
            Assert.Equal("Generator and Mains Breaker Control", Find(Of Control)(mains, "BkrConfig").Text)
            Assert.NotNull(Find(Of PictureBox)(mains, "BkrPicture").Image)
            Assert.True(Enabled(mains, "MainsBkrOpenPulseTime"))
            Assert.False(Enabled(mains, "MainsBkrLiveBusCloseEnable"))
            ' Choosing index 1 stores the text "1" in MainsBreaker.ContactType. With that contact
            ' type, both the open and close pulse times turn off.
            SelectIndex(mains, "MainsBkrContactType", 1)
            Assert.Equal("1", domain.GetSettingValue("MainsBreaker.ContactType"))
            Assert.False(Enabled(mains, "MainsBkrOpenPulseTime"))
            Assert.False(Enabled(mains, "MainsBkrClosePulseTime"))
            Close(mains)
            ' Under configuration 2 the group breaker screen shows its disabled message. Its
            ' contact type is off as well, so the message and the greyed controls agree.
            Dim group = OpenScreen(domain, "Group Breaker")
            Assert.True(ShowsDisabled(group))
            Assert.False(Enabled(group, "GroupBkrContactType"))
            Close(group)

            ' With a load bus the mains breaker may close onto a live bus.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "3")
            ' The screen is reopened rather than re-read, so the live-bus rule is taken from
            ' configuration 3 as the screen opens.
            mains = OpenScreen(domain, "Mains Breaker")
            Assert.True(Enabled(mains, "MainsBkrLiveBusCloseEnable"))
            Close(mains)

            ' Generator and group breakers: the group breaker screen, and no mains breaker.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "4")
            ' Configurations 2 and 4 swap the two screens: with 4 the group screen is active and
            ' the mains screen shows disabled.
            group = OpenScreen(domain, "Group Breaker")
            Assert.False(ShowsDisabled(group))
            Assert.Equal("Generator and Group Breaker", Find(Of Control)(group, "BkrConfig").Text)
            Assert.True(Enabled(group, "GroupBkrClosePulseTime"))
            ' The group breaker follows the same contact-type rule as the mains breaker: index 1
            ' turns its close pulse time off.
            SelectIndex(group, "GroupBkrContactType", 1)
            Assert.False(Enabled(group, "GroupBkrClosePulseTime"))
            Close(group)
            mains = OpenScreen(domain, "Mains Breaker")
            Assert.True(ShowsDisabled(mains))
            Assert.False(Enabled(mains, "MainsBkrContactType"))
            Close(mains)
            ' No open, selection or close in this test may raise a dialog.
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub TieBreakers_EachFollowsItsConfiguration_AndAMainsTieFixesThePowerSignAndSides()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' One tie breaker: only tie breaker 1.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "9")
            ' Configuration 9 leaves only tie breaker 1 active; the tie breaker 2 screen below
            ' shows its disabled message.
            Dim tie1 = OpenScreen(domain, "Tie Breaker 1")
            Assert.False(ShowsDisabled(tie1))
            Assert.True(Enabled(tie1, "TieBkrPositivePowerSign"))
            ' Index 1 of the mains tie side is stored as "1". It then turns off the power sign,
            ' sync adjust side and power measurement side, while the open pulse time stays on, so
            ' the mains tie governs those three settings only.
            SelectIndex(tie1, "TieBkrMainsTieSide", 1)
            Assert.Equal("1", domain.GetSettingValue("TieBreaker1.MainsTieSide"))
            Assert.False(Enabled(tie1, "TieBkrPositivePowerSign"))
            Assert.False(Enabled(tie1, "TieBkrSyncAdjustSide"))
            Assert.False(Enabled(tie1, "TieBkrPowerMeasurementSide"))
            Assert.True(Enabled(tie1, "TieBkrOpenPulseTime"))
            Close(tie1)
            Dim tie2 = OpenScreen(domain, "Tie Breaker 2")
            Assert.True(ShowsDisabled(tie2))
            Close(tie2)

            ' Generator and tie breaker: tie breaker 2 only, its own settings.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "10")
            ' The tie breaker 2 screen uses the same control names as tie breaker 1, so only the
            ' keys it writes tell the two apart.
            tie2 = OpenScreen(domain, "Tie Breaker 2")
            Assert.False(ShowsDisabled(tie2))
            Assert.True(Enabled(tie2, "TieBkrPositivePowerSign"))
            SelectIndex(tie2, "TieBkrContactType", 1)
            Assert.Equal("1", domain.GetSettingValue("TieBreaker2.ContactType"))
            ' TieBreaker1.ContactType keeps "0" while TieBreaker2.ContactType becomes "1". This
            ' shows the shared control names map to the settings of the breaker the screen was
            ' opened for.
            Assert.Equal("0", domain.GetSettingValue("TieBreaker1.ContactType"))
            Assert.False(Enabled(tie2, "TieBkrOpenPulseTime"))
            Close(tie2)
            tie1 = OpenScreen(domain, "Tie Breaker 1")
            Assert.True(ShowsDisabled(tie1))
            Close(tie1)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub MainsFailTransfer_TheTransferChoosesParallelTimeOrPhaseMonitor_AndATieBreakerHasNoStartMode()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' On a new database the transfer is disabled, so parallel time is off while phase
            ' monitor and start mode are on.
            Dim mgmt = OpenScreen(domain, "Mains Fail Transfer")
            Assert.True(Find(Of RadioButton)(mgmt, "MainsFailTransferTypeDisable").Checked)
            Assert.False(Enabled(mgmt, "MainsFailParallelTime"))
            Assert.True(Enabled(mgmt, "MainsFailPhaseMonitor"))
            Assert.True(Enabled(mgmt, "MainsFailStartMode"))
            ' PerformClick goes through the radio button's click handling. The Pump lets the
            ' stored value "1" and the swap of parallel time and phase monitor show before the
            ' asserts.
            Find(Of RadioButton)(mgmt, "MainsFailTransferTypeEnable").PerformClick()
            Pump()
            Assert.Equal("1", domain.GetSettingValue("MainsFail.TransferType"))
            Assert.True(Enabled(mgmt, "MainsFailParallelTime"))
            Assert.False(Enabled(mgmt, "MainsFailPhaseMonitor"))
            Close(mgmt)

            ' When the screen reopens, MainsFail.TransferType still holds "1" from the click
            ' above. Configuration 9 then turns the start mode off.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "9")
            mgmt = OpenScreen(domain, "Mains Fail Transfer")
            Assert.False(Enabled(mgmt, "MainsFailStartMode"))
            Assert.True(Enabled(mgmt, "MainsFailParallelTime"))
            Close(mgmt)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub GroupSegments_TheConfigurationShowsItsGroupsAndNamesGroupB()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Returns the six Visible flags in a fixed order: the number and then the segment for
            ' groups A, B and C. The expected arrays compare against them position by position.
            Dim visible = Function(c As BaseController) {"GenGroupANumber", "GroupASegment", "GenGroupBNumber", "GroupBSegment", "GenGroupCNumber", "GroupCSegment"}.
                              Select(Function(n) Find(Of Control)(c, n).Visible).ToArray()
            ' Reads the label of the group B number box, which the screen words differently for
            ' each configuration.
            Dim caption = Function(c As BaseController) Find(Of NumericTextBoxAndLabel)(c, "GenGroupBNumber").Description
            ' Tie breaker control: groups A and B.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "9")
            Dim seg = OpenScreen(domain, "Group Segments")
            ' Configuration 9 shows groups A and B only, and calls the B box "Generator Group B
            ' Number".
            Assert.Equal({True, True, True, True, False, False}, visible(seg))
            Assert.Equal("Generator Group B Number", caption(seg))
            Close(seg)
            ' Generator and tie breaker: groups B and C.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "10")
            seg = OpenScreen(domain, "Group Segments")
            ' Configuration 10 hides group A and shows B and C. The B box becomes plain "Generator
            ' Group Number".
            Assert.Equal({False, False, True, True, True, True}, visible(seg))
            Assert.Equal("Generator Group Number", caption(seg))
            Close(seg)
            ' A generator breaker alone has no segments: only its group number.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "1")
            seg = OpenScreen(domain, "Group Segments")
            ' With configuration 1, the group B number box is the only one shown.
            Assert.Equal({False, False, True, False, False, False}, visible(seg))
            Close(seg)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub AnalogOutputs_TheOutputTypePicksItsRange_AndABiasOutputOfAnOutputHasNoParameterRange()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' Remote system manager output: voltage, current or neither.
            Dim sysMgr = OpenScreen(domain, "Remote System Manager Output")
            ' Output type index 0 gives the voltage range, so the current maximum is off.
            Assert.True(Enabled(sysMgr, "VoltMax"))
            Assert.False(Enabled(sysMgr, "CurrMax"))
            SelectIndex(sysMgr, "Type", 1)
            Assert.Equal("1", domain.GetSettingValue("RemoteSysMgr.Type"))
            Assert.False(Enabled(sysMgr, "VoltMax"))
            Assert.True(Enabled(sysMgr, "CurrMax"))
            ' Index 2 turns off both minimums, the voltage one and the current one.
            SelectIndex(sysMgr, "Type", 2)
            Assert.False(Enabled(sysMgr, "VoltMin") OrElse Enabled(sysMgr, "CurrMin"))
            Close(sysMgr)

            ' Governor bias output: PWM has its own range; the governor output itself as parameter has no parameter range.
            Dim gov = OpenScreen(domain, "Governor Bias Output")
            ' The governor output defaults to the voltage range. Its current, PWM and parameter
            ' ranges are off.
            Assert.False(ShowsDisabled(gov))
            Assert.True(Enabled(gov, "RangeVoltMin"))
            Assert.False(Enabled(gov, "RangeCurrMin"))
            Assert.False(Enabled(gov, "RangePWMMin"))
            Assert.False(Enabled(gov, "RangeParamMin"))
            ' Output type index 2 enables the PWM range only.
            SelectIndex(gov, "OutputType", 2)
            Assert.True(Enabled(gov, "RangePWMMax"))
            Assert.False(Enabled(gov, "RangeVoltMax"))
            Assert.False(Enabled(gov, "RangeCurrMax"))
            ' Choosing index 1 stores "7", not "1", so the Param setting holds a parameter code
            ' rather than the list position. That choice enables the parameter range.
            SelectIndex(gov, "Param", 1)
            Assert.Equal("7", domain.GetSettingValue("GOVBiasOutput.Param"))
            Assert.True(Enabled(gov, "RangeParamMax"))
            Close(gov)
            ' This opens after the governor screen stored OutputType 2 and Param 7. The AVR
            ' output's own parameter range starts off.
            Dim avr = OpenScreen(domain, "AVR Bias Output")
            Assert.False(Enabled(avr, "RangeParamMax"))
            SelectIndex(avr, "OutputType", 1)
            Assert.Equal("1", domain.GetSettingValue("AVRBiasOutput.OutputType"))
            ' The governor's "2" survives the AVR change to "1", so each bias output screen writes
            ' only its own keys.
            Assert.Equal("2", domain.GetSettingValue("GOVBiasOutput.OutputType"))
            Assert.True(Enabled(avr, "RangeCurrMin"))
            Assert.False(Enabled(avr, "RangeVoltMin"))
            Close(avr)

            ' An expansion module's analog output and input: the mode picks the voltage or current range; an output
            ' parameter not in the list is set back to the first.
            domain.SaveSetting("AEM1Output1.Parameter", "99")
            ' The saved Parameter of 99 is reset to "0" by opening the screen alone, with no
            ' dialog, as the final empty-texts check shows.
            Dim output = OpenScreen(domain, "Remote Analog Output 1")
            Assert.Equal("0", domain.GetSettingValue("AEM1Output1.Parameter"))
            Assert.True(Enabled(output, "OutputRangeVoltMin"))
            Assert.False(Enabled(output, "OutputRangeCurrMin"))
            ' Index 1 of the setup mode swaps the voltage range for the current range.
            SelectIndex(output, "OutputSetupMode", 1)
            Assert.False(Enabled(output, "OutputRangeVoltMin"))
            Assert.True(Enabled(output, "OutputRangeCurrMin"))
            Close(output)
            Dim input = OpenScreen(domain, "Remote Analog Input 1")
            Assert.True(Enabled(input, "InputSetupArmingDelay"))
            Assert.False(Enabled(input, "InputRangeCurrMax"))
            ' The input mode is stored in AEM1Input1.Mode. Index 1 swaps its voltage range for the
            ' current range, as on the output.
            SelectIndex(input, "InputSetupMode", 1)
            Assert.Equal("1", domain.GetSettingValue("AEM1Input1.Mode"))
            Assert.True(Enabled(input, "InputRangeCurrMax"))
            Assert.False(Enabled(input, "InputRangeVoltMax"))
            Close(input)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub InputsAndElements_EngineRunOnlyIsOffForATieBreakerController_AndACemHasOutputs19To24OnlyWith24Outputs()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' These two arrays are read by the same index: each screen name pairs with the
            ' engine-run-only control named at that position.
            Dim screens = {"Configurable Inputs", "Configurable Elements", "Remote Contact Inputs 1"}
            Dim lastRecognition = {"Input16EngRunOnly", "Element8EngRunOnly", "Input10EngRunOnly"}
            ' Under the new database's default configuration, each of these controls is enabled.
            For i = 0 To 2
                Dim screen = OpenScreen(domain, screens(i))
                Assert.True(Enabled(screen, lastRecognition(i)), screens(i))
                Close(screen)
            Next
            ' Configuration 9 turns the engine-run-only option off on all three screens.
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "9")
            For i = 0 To 2
                Dim screen = OpenScreen(domain, screens(i))
                Assert.False(Enabled(screen, lastRecognition(i)), screens(i))
                ' The chained Replace turns "Input16EngRunOnly" into "Input01EngRunOnly",
                ' "Element8EngRunOnly" into "Element1EngRunOnly" and "Input10EngRunOnly" into
                ' "Input01EngRunOnly". No name contains a later pattern after its own replacement,
                ' so both ends of each list are checked.
                Assert.False(Enabled(screen, lastRecognition(i).Replace("16", "01").Replace("10", "01").Replace("8", "1")), screens(i))
                Close(screen)
            Next

            ' CEM 1 with 18 outputs, then with 24.
            Dim outputs = OpenScreen(domain, "Remote Contact Outputs 1")
            ' The CEM defaults to its 18-output style, so outputs 19 to 24 are off.
            Assert.True(Enabled(outputs, "Output18"))
            Assert.False(Enabled(outputs, "Output19"))
            Assert.False(Enabled(outputs, "Output24"))
            Close(outputs)
            ' CEM1.OutputStyle "1" selects 24 outputs, which the reopened screen enables.
            domain.SaveSetting("CEM1.OutputStyle", "1")
            outputs = OpenScreen(domain, "Remote Contact Outputs 1")
            Assert.True(Enabled(outputs, "Output19"))
            Assert.True(Enabled(outputs, "Output24"))
            Close(outputs)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub NeutralDifferential87N_EachModeEnablesItsElement_AndTheMinimumOperateCurrentShowsPerUnitOfTheCt()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim n = OpenScreen(domain, "Neutral Differential (87N)")
            ' Three-phase element on, single-phase off.
            Assert.True(Enabled(n, "ThreePhaseIop_Minimum"))
            Assert.True(Enabled(n, "ThreePhaseLowLineScale"))
            Assert.False(Enabled(n, "SinglePhaseIop_Minimum"))
            Assert.False(Enabled(n, "SinglePhaseLowLineScale"))
            ' The mode key starts with an underscore. Index 1 stores "1" there and enables the
            ' single-phase element's minimum, CT flip and low-line scale.
            SelectIndex(n, "SinglePhaseMode", 1)
            Assert.Equal("1", domain.GetSettingValue("_87N.SinglePhaseMode"))
            Assert.True(Enabled(n, "SinglePhaseIop_Minimum"))
            Assert.True(Enabled(n, "SinglePhaseCT_Flip"))
            Assert.True(Enabled(n, "SinglePhaseLowLineScale"))
            ' 0.5 A of a 5 A secondary is 0.1 per unit; 0.2 per unit is 1 A.
            Dim iop = Find(Of NumericTextBoxAndLabel)(n, "ThreePhaseIop_Minimum")
            ' The per-unit figure is read from the field's inner alternate text box. It is parsed
            ' with CDbl in the current culture and compared to six decimal places.
            Assert.Equal(0.1, CDbl(Find(Of TextBox)(iop, "uiAltTextBox").Text), 6)
            ' Calling the field's conversion delegate directly checks the per-unit-to-amps
            ' direction without typing into the box.
            Dim perUnit = DirectCast(iop.SpecialAltDisplayUnit.ConversionMethod, NumericDisplayUnitAttribute.SpecialConversionDelegate)
            Assert.Equal(1.0, perUnit("ThreePhaseIop_Minimum", New SpecialConversionEventArgs(0.2, False, SpecialConversionType.Value)), 6)
            Close(n)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub DifferentialTransformers_ShowsTheGeneratorsCts_AndCalculateSetsBothTaps()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            Dim screen = OpenScreen(domain, "Differential Transformers")
            ' The generator group box takes its caption from SystemSettings.GenName. The CT and CT
            ' type fields are read-only here, and only the Edit button is enabled.
            Assert.Equal(domain.GetSettingValue("SystemSettings.GenName"), Find(Of GroupBox)(screen, "Gen").Text)
            Assert.False(Enabled(screen, "GenCT"))
            Assert.False(Enabled(screen, "87GCTType"))
            Assert.True(Enabled(screen, "BtnEdit"))
            ' Calculate stores both taps as two-decimal text, 20.00 and 10.00. It also refreshes
            ' the GenTap box to 20.
            Click(Find(Of Button)(screen, "BtnCalculate"))
            Assert.Equal("20.00", domain.GetSettingValue("GenCT.Tap"))
            Assert.Equal("10.00", domain.GetSettingValue("Diff87G.Tap"))
            Assert.Equal(20.0, CDbl(Find(Of TextBox)(Find(Of Control)(screen, "GenTap"), "uiTextBox").Text), 6)
            Close(screen)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub BiasScreensBeforeCc6_OnlyForThatFirmware_TheOutputTypeChoosesTheLoops_AndThePowerFactorIsShownSigned()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' A file for CC 6 and later has the split output and bias screens instead.
            Dim avr = OpenScreen(domain, "AVR Bias")
            ' A new database counts as CC 6 or later, so both older bias screens show their
            ' disabled message.
            Assert.True(ShowsDisabled(avr))
            Close(avr)
            Dim gov = OpenScreen(domain, "Governor Bias")
            Assert.True(ShowsDisabled(gov))
            Close(gov)

            ' The AVR screen follows the connected device's firmware, the governor screen the file's.
            domain.SaveSetting("AppVersionList", "5")
            ' AppVersionList is saved both to the file and to the real-time collection, because
            ' the two screens read different sources. Setting only one would leave one screen
            ' disabled.
            domain.SaveSetting("AppVersionList", "5", SettingsCollection.SettingCollectionTypeEnum.RealTime)
            avr = OpenScreen(domain, "AVR Bias")
            Assert.False(ShowsDisabled(avr))
            ' A contact output: its contact type, no regulating loops; a pulse contact has no pulse times.
            Assert.True(Enabled(avr, "PanelContactType"))
            Assert.False(Enabled(avr, "VoltagePanelKi"))
            Assert.False(Enabled(avr, "kVarKg"))
            Assert.False(Enabled(avr, "PanelPulseWidth"))
            ' The output type goes to AvrOutput.OutputType, not to an AvrBias key. Index 1 turns
            ' the contact type off and the voltage and kvar loops on.
            SelectIndex(avr, "PanelOutputType", 1)
            Assert.Equal("1", domain.GetSettingValue("AvrOutput.OutputType"))
            Assert.False(Enabled(avr, "PanelContactType"))
            Assert.True(Enabled(avr, "VoltagePanelKi"))
            Assert.True(Enabled(avr, "kVarKg"))
            Assert.False(Enabled(avr, "VoltageTrimSPAltVoltage1"))
            ' The alternate trim voltage is only available once the trim setpoint source is index
            ' 1.
            SelectIndex(avr, "VoltagePanelTrimSPSource", 1)
            Assert.True(Enabled(avr, "VoltageTrimSPAltVoltage1"))
            ' Power factor: 100-200 lagging-to-unity, 201-299 leading, typed key by key.
            Dim pfText = Function(name As String) Find(Of TextBox)(Find(Of Control)(avr, name), "uiTextBox").Text
            Assert.Equal(1.0, CDbl(pfText("pfSetpoint")), 6)
            Assert.Equal(0.8, CDbl(pfText("pfAnalogMin")), 6)
            ' Typing "-0.9" key by key goes through the box's own key handling. The value is
            ' stored as 210, inside the leading band.
            TypeKeys(Find(Of NumericTextBoxAndLabel)(avr, "pfSetpoint"), "-0.9")
            Assert.Equal(210.0, CDbl(domain.GetSettingValue("AvrBias.PfSetpoint")), 6)
            Close(avr)

            ' The governor screen starts as a contact output with its loop off. Output type index
            ' 1 brings on the loop and sync gain and turns off the contact type.
            gov = OpenScreen(domain, "Governor Bias")
            Assert.False(ShowsDisabled(gov))
            Assert.False(Enabled(gov, "LoopKi"))
            SelectIndex(gov, "PanelOutputType", 1)
            Assert.True(Enabled(gov, "LoopKi"))
            Assert.True(Enabled(gov, "kWGainsSyncGain"))
            Assert.False(Enabled(gov, "PanelContactType"))
            Assert.True(Enabled(gov, "kWIslandBaseLoadLevel"))
            Assert.False(Enabled(gov, "kWIslandBaseLoadAnalogMax"))
            ' The island base-load source picks either the fixed level or the analog range: index
            ' 1 swaps one for the other.
            SelectIndex(gov, "kWIslandBaseLoadSource", 1)
            Assert.False(Enabled(gov, "kWIslandBaseLoadLevel"))
            Assert.True(Enabled(gov, "kWIslandBaseLoadAnalogMax"))
            Assert.False(Enabled(gov, "LoadAnticipatePanel"))
            ' Setting Checked directly, followed by Pump, stores "1" in
            ' GovBias.LoadAnticipateEnable and enables its panel.
            Find(Of CheckBox)(gov, "LoadAnticipateEnable").Checked = True
            Pump()
            Assert.Equal("1", domain.GetSettingValue("GovBias.LoadAnticipateEnable"))
            Assert.True(Enabled(gov, "LoadAnticipatePanel"))
            Close(gov)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The control panel is a metering screen (no metering tree address of this area): opened as the metering explorer opens a
    ''' node of it.
    ''' </summary>
    <Fact>
    Public Sub ControlPanel_ShowsTheFilesBreakerConfigurationWithItsDiagram_AndOffersTheEmergencyStop()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.SaveSetting("SystemSettings.SystemBreakerConfig", "10")
            ' The control panel is a metering controller. It is created with the Metering load
            ' type and initialized with an empty view suffix, a node name, the view name and the
            ' controller name, in the same order the device tests pass them from their tree item.
            Dim panel = DirectCast(domain.CreateController("ControlViewController", TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
            panel.Initialize(domain, "", "Control Panel", "ControlView", "ControlViewController")
            DirectCast(panel.View, Form).Show()
            Pump()
            Assert.IsType(Of Basler.IXSATRO.DGC_2020HD.ControlViewController)(panel)
            ' The text matches configuration 10 saved above, so the panel reads the breaker
            ' configuration from the file.
            Assert.Equal("Generator and Tie Breaker Control", Find(Of Control)(panel, "uiBreakerConfig").Text)
            Assert.NotNull(Find(Of PictureBox)(panel, "uiBreakerConfigDiagram").Image)
            Assert.Equal("Emergency Stop", Find(Of Control)(panel, "uiEmergencyStopButton").Text)
            Close(panel)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ControlPanel_OpensFromTheMeteringTree_AndInAutoModeGenBreakerCloseClosesTheDevicesBreaker()
        ' The device runs generator breaker control (its configuration sent and loaded) in Auto mode (point 463 lit); its
        ' close command closes the breaker (status point 464).
        Using sim = StartDevice("--value", "600870309=00000001", "--value", "600870314=01", "--meter-setting", "600160007",
                                "--value", "600160007=" & New String("0"c, 114) & "80" & New String("0"c, 396), "--command-bits", "600880011=1:464"),
              closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Try
                ' If the connection fails, the message lists every captured dialog text, separated
                ' by " | ".
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' Single throws unless exactly one metering tree item has address 11.
                Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeAddress = "11")
                Dim panel = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
                panel.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
                DirectCast(panel.View, Form).Show()
                ' ViewActive is set through the BaseController cast after the form is shown.
                DirectCast(panel, BaseController).ViewActive = True
                Assert.Equal("Generator Breaker Control", Find(Of Control)(panel, "uiBreakerConfig").Text)
                ' The metering reads the device's points: the Auto Mode light comes on, and with it the breaker's group.
                Dim autoLed = Find(Of BaslerLEDAndLabel)(panel, "uiAutoModeLed")
                ' WaitFor repeats this body. Each pass calls UpdateViewControls, so the light is
                ' redrawn from the latest readings until it shows state 1.
                Assert.True(WaitFor(Function()
                                        panel.UpdateViewControls()
                                        Return autoLed.LEDState = 1
                                    End Function), "Auto Mode light off")
                Assert.True(Find(Of Control)(panel, "uiGenBrkrGroup").Enabled)
                Dim clsBtn = Find(Of Button)(panel, "uiGenBrkrClsBtn")
                ' Click answers the confirmation dialog through the DialogCloser. The simulator
                ' then holds byte 1 at the command address given in --command-bits.
                Click(clsBtn)
                Assert.Equal({CByte(1)}, sim.Device.GetValue(600880011UI))
                Dim breakerLed = Find(Of BaslerLEDAndLabel)(panel, "uiGenBrkrStatusLed")
                Assert.True(WaitFor(Function()
                                        panel.UpdateViewControls()
                                        Return breakerLed.LEDState = 1
                                    End Function), "breaker light off")
                Close(panel)
                Assert.Equal(2, closer.Texts.Count) ' the read-all prompt and the button's own
                Assert.Equal("Close Generator Breaker: Yes No Are you sure you want to close the generator breaker?", closer.Texts(1))
            Finally
                ' Finally sits inside the Using, so the connection is closed before the simulator
                ' is disposed, even when an assert has failed.
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ControlPanel_RunModeReachesTheDevice_AndItsLightFollows()
        ' The device in Auto mode (point 463 lit) goes to Run mode (point 461) on the Run Mode command.
        Using sim = StartDevice("--meter-setting", "600160007", "--value", "600160007=" & New String("0"c, 114) & "80" & New String("0"c, 396),
                                "--command-bits", "600880800=1:461,0:462,0:463"),
              closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeAddress = "11")
                Dim panel = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
                panel.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
                DirectCast(panel.View, Form).Show()
                DirectCast(panel, BaseController).ViewActive = True
                Dim runLed = Find(Of BaslerLEDAndLabel)(panel, "uiRunModeLed")
                Dim autoLed = Find(Of BaslerLEDAndLabel)(panel, "uiAutoModeLed")
                Assert.True(WaitFor(Function()
                                        panel.UpdateViewControls()
                                        Return autoLed.LEDState = 1
                                    End Function), "Auto Mode light off")
                ' The Run Mode command address maps to three points: 461 on, and 462 and 463 off.
                Click(Find(Of Button)(panel, "uiRunModeButton"))
                Assert.Equal({CByte(1)}, sim.Device.GetValue(600880800UI))
                Assert.True(WaitFor(Function()
                                        panel.UpdateViewControls()
                                        ' The wait ends only when the Run light is on and the Auto
                                        ' light is off, which matches the three points mapped to
                                        ' the command.
                                        Return runLed.LEDState = 1 AndAlso autoLed.LEDState = 0
                                    End Function), "Run Mode light off or Auto Mode light on")
                Close(panel)
                ' Only the last captured text is checked, because the connection may have raised
                ' its own prompts first.
                Assert.Equal("Run Mode: Yes No Are you sure you want to put the unit in Run mode?", closer.Texts.Last())
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

End Class
