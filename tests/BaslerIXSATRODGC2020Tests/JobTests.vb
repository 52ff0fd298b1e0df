' Drives the DGC-2020 plug-in end to end through its real domain, settings screens, metering
' screens and firmware rules, and asserts what each screen enables, shows and writes back.
' JobTests work without a device: Started builds a domain with test mode off and some settings
' saved, OpenScreen opens a tree screen, the test reads control states through Enabled and Find,
' and Close shuts the view before the next SaveSetting and reopen. DeviceJobTests start the
' simulator, connect to it over TCP with Connect, open metering views through the main window's
' non-public controller and wait for live values, and each one closes the connection and the main
' window in Finally. FirmwareRuleTests call PreFirmwareUploadRules with event args that Args
' builds, once with no device and once with a connected one. Modal dialogs are handled by WinForms
' timers, whose Tick runs inside the dialog's own message loop.
Imports System.IO
Imports Basler.IXSATRO.CustomControls
Imports ZedGraph

''' <summary>
''' The DGC-2020's jobs through the plug-in's own domain, rules and controllers as the shell starts them
''' (Startup.Initialize / ShowChildForm = File > New) and as its settings tree opens its screens, on the database the
''' build made. Screens are opened with test mode off, so the controllers' enable rules show.
''' </summary>
Public Class JobTests

    ''' <summary>A started domain with test mode off and the given settings saved before any screen opens.</summary>
    Private Shared Function Started(ParamArray settings() As String) As Domain
        ' NewDomain calls BaseStartup and never ShowChildForm, so no main window is shown; these
        ' tests work only with the domain and the screens they open themselves.
        Dim domain As Domain = NewDomain()
        ' This is set before any setting is saved and before any screen opens, so every controller
        ' created later on this domain sees test mode off.
        domain.ProgramData.InTestMode = False
        ' The arguments are name and value pairs: ("a","1","b","2") saves a=1 when i=0 and b=2
        ' when i=2. With no arguments the loop runs from 0 to -1 and saves nothing. With an odd
        ' count, settings(i + 1) reads past the end and throws IndexOutOfRangeException.
        For i As Integer = 0 To settings.Length - 1 Step 2
            domain.SaveSetting(settings(i), settings(i + 1))
        Next
        Return domain
    End Function

    ''' <summary>
    ''' The results keep the order of the names given, so tests compare them by position. For
    ''' example, Enabled(c, "A", "B") with A enabled and B disabled returns {True, False}.
    ''' </summary>
    Private Shared Function Enabled(controller As BaseController, ParamArray names() As String) As Boolean()
        Return names.Select(Function(n) Find(Of Control)(controller, n).Enabled).ToArray()
    End Function

    ''' <summary>
    ''' The view is closed before the next SaveSetting. Each later OpenScreen calls CreateController
    ''' again, so the reopened screen is a new controller built from the settings as they are at
    ''' that moment.
    ''' </summary>
    Private Shared Sub Close(controller As BaseController)
        DirectCast(controller.View, Form).Close()
    End Sub

    <Fact>
    Public Sub FileNew_OpensMainWindowWithItsSettingsTree_AndEachScreen()
        Using closer As New DialogCloser() With {.Password = "OEM"}
            ' OpenNew runs Startup.Initialize and ShowChildForm. Unlike Started, it creates the
            ' main window and its settings explorer, and it leaves test mode as the startup set
            ' it.
            Dim domain As Domain = OpenNew()
            Try
                ' Only the explorer's top-level nodes are compared, by their text and in display
                ' order.
                Dim tree As TreeView = domain.MainView.uiSettingsExplorer.uiTreeView
                Assert.Equal({"General Settings", "Generator Protection", "Breaker Management", "Bias Control Settings", "Multigen Management", "Engine", "Programmable Logic"},
                             tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                ' Failures are collected rather than thrown, so one run reports every screen that
                ' fails to open, each with its tree node name and the full exception text.
                Dim failed As New List(Of String)
                ' In VB, comparing a string with "" treats Nothing as equal to "". So this skips
                ' every tree item whose ViewName is either empty or Nothing.
                For Each item In domain.Dac.SettingsTreeView.Values.Where(Function(t) t.ViewName <> "")
                    Try
                        ' Each screen is closed right after it opens, so at most one settings view
                        ' from this loop is open at any time.
                        Close(OpenScreen(domain, item))
                    Catch ex As Exception
                        failed.Add(item.TreeNodeName & ": " & ex.ToString())
                    End Try
                Next
                ' The assertion message joins the failures with the texts the closer gathered. A
                ' failing run therefore also shows any dialog text raised while the screens were
                ' opening.
                Assert.True(failed.Count = 0, String.Join(Environment.NewLine, failed.Concat(closer.Texts)))
            Finally
                ' Because this is in Finally, the main window is closed even when an assertion
                ' above throws.
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub StyleNumber_SetOnTheFile_IsSplitIntoItsParts()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                ' Setting the style number on the Settings collection fills the domain's separate
                ' style properties read below. Each assertion pins the enum value that one part of
                ' "DGC-2020-12BRBMEAH" yields, so a change to how the string is split fails one of
                ' them.
                domain.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings) = "DGC-2020-12BRBMEAH"
                Assert.Equal(IDGC2020.CtModes._1A, domain.CT)
                Assert.Equal(IDGC2020.GenFrequencyModes._400, domain.GenFrequency)
                Assert.Equal(IDGC2020.RelayOutputsModes.B, domain.RelayOutputs)
                Assert.Equal(IDGC2020.BatteryBackupModes.B, domain.BatteryBackup)
                Assert.Equal(IModem.ModemModes.M, domain.Modem)
                Assert.Equal(IDGC2020.GenProtectionModes.E, domain.GenProtection)
                Assert.Equal(IDGC2020.AutoSyncModes.A, domain.AutoSync)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Overcurrent51_DrawsTheChosenCurveOnLogLogAxes_AndTheProgrammableCurveFromItsConstants()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            ' The screen first opens on the settings as the database gives them, with no curve
            ' choice saved.
            Dim controller = OpenScreen(domain, "Overcurrent (51)")
            ' The control named "ZedGraph" carries the GraphPane, which holds the axes, the title
            ' and the curve list checked below.
            Dim pane As GraphPane = Find(Of ZedGraphControl)(controller, "ZedGraph").GraphPane
            ' Both axes must be logarithmic. A linear axis on either one fails the test.
            Assert.Equal(AxisType.Log, pane.XAxis.Type)
            Assert.Equal(AxisType.Log, pane.YAxis.Type)
            ' A clone of the first curve's points is kept so it can be compared after this screen
            ' closes and another curve is drawn.
            Dim s1 As PointPairList = DirectCast(pane.CurveList(0).Points, PointPairList).Clone()
            ' More than ten points shows that a real curve was computed, not an empty or
            ' single-point series.
            Assert.True(s1.Count > 10)
            Assert.Contains("Curve S1 at Time Dial=1", pane.Title.Text)
            ' While a table curve is chosen, the group with the programmable curve's constants
            ' stays disabled.
            Assert.False(Find(Of Control)(controller, "PCurveGroup").Enabled)
            Close(controller)

            ' Curve P with the constants of S1 draws S1 again; choosing P enables its constants.
            domain.SaveSetting("_51Group.3PCurve", "17")
            ' The screen is reopened after "17" is saved, so the new controller draws from the
            ' saved choice and enables the P constants.
            controller = OpenScreen(domain, "Overcurrent (51)")
            pane = Find(Of ZedGraphControl)(controller, "ZedGraph").GraphPane
            Assert.True(Find(Of Control)(controller, "PCurveGroup").Enabled)
            ' The Y values of both curves are rounded to six decimals before comparing. This lets
            ' curve P, computed from its constants, match the stored S1 points despite
            ' floating-point differences in the last digits.
            Assert.Equal(s1.Select(Function(p) Math.Round(p.Y, 6)), DirectCast(pane.CurveList(0).Points, PointPairList).Select(Function(p) Math.Round(p.Y, 6)))
            Close(controller)

            ' Another table curve gives other times.
            domain.SaveSetting("_51Group.3PCurve", "2")
            ' After "2" is saved, the title names curve L1.
            controller = OpenScreen(domain, "Overcurrent (51)")
            pane = Find(Of ZedGraphControl)(controller, "ZedGraph").GraphPane
            Assert.Contains("Curve L1", pane.Title.Text)
            ' Only the first point is compared. A different time there is enough to show that the
            ' other curve's formula was used and not S1's.
            Assert.NotEqual(s1(0).Y, DirectCast(pane.CurveList(0).Points, PointPairList)(0).Y)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub Frequency81_PickupRangeFollowsTheGeneratorFrequencyStyle()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            ' The screen opens under the generator frequency style the database gives by default.
            Dim controller = OpenScreen(domain, "Frequency (81O/U)")
            Dim pickup As NumericTextBoxAndLabel = Find(Of NumericTextBoxAndLabel)(controller, "uiPickup81U")
            ' DeviceNumMin and DeviceNumMax are strings, so they are compared as text. The default
            ' style gives the underfrequency pickup a range of 45 to 66.
            Assert.Equal({"45", "66"}, {pickup.DeviceNumMin, pickup.DeviceNumMax})
            Close(controller)
            ' A 400 Hz unit, its pickups set within the 400 Hz range.
            domain.SaveSetting(Domain.STYLE_NUMER_GEN_FREQ_NAME, CStr(CInt(IDGC2020.GenFrequencyModes._400)))
            ' Both pickups are saved at 380 and 420 before the reopen. The stored values therefore
            ' already lie inside the 360 to 440 range that the 400 Hz style gives.
            domain.SaveSetting("_81Group.underPickup", "380")
            domain.SaveSetting("_81Group.overPickup", "420")
            controller = OpenScreen(domain, "Frequency (81O/U)")
            pickup = Find(Of NumericTextBoxAndLabel)(controller, "uiPickup81U")
            ' Under the 400 Hz style, the same control reports 360 to 440.
            Assert.Equal({"360", "440"}, {pickup.DeviceNumMin, pickup.DeviceNumMax})
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub Synchronizer_PhaseLockLoopEnablesSlipAndAngle_AndNoAutoSyncStyleDisablesTheScreen()
        Using closer As New DialogCloser()
            Dim domain As Domain = Started()
            Dim controller = OpenScreen(domain, "Synchronizer")
            ' With the default sync type, slip and closing angle are disabled and FgenGrtrFbus is
            ' enabled. The array order follows the names passed in.
            Assert.Equal({False, False, False, True}, Enabled(controller, "MinSlip", "MaxSlip", "ClosingAngle", "FgenGrtrFbus"))
            Close(controller)
            ' Saving SyncType "1" flips each of the four controls, as the next assertion checks.
            domain.SaveSetting("syncGroup.SyncType", "1")
            controller = OpenScreen(domain, "Synchronizer")
            Assert.Equal({True, True, True, False}, Enabled(controller, "MinSlip", "MaxSlip", "ClosingAngle", "FgenGrtrFbus"))
            Close(controller)

            ' Picked on the screen: saved to the file and the screen follows at once.
            controller = OpenScreen(domain, "Synchronizer")
            ' Setting SelectedIndex in code acts as the user's pick. Pump then lets the queued UI
            ' work run before the file and the controls are read.
            Find(Of BaslerComboBoxAndLabel)(controller, "SyncType").SelectedIndex = 0
            Pump()
            ' The pick reaches the file at once because OpenScreen called ViewActivated on this
            ' screen. Index 0 is stored as "0".
            Assert.Equal("0", domain.GetSettingValue("syncGroup.SyncType"))
            ' After the pick, the screen updates without being reopened: slip is disabled again
            ' and FgenGrtrFbus is enabled.
            Assert.Equal({False, True}, Enabled(controller, "MinSlip", "FgenGrtrFbus"))
            Close(controller)

            ' With the auto-sync style saved as "0", the sync type choice itself is disabled.
            domain.SaveSetting(Domain.STYLE_NUMER_AUTO_SYNC_NAME, "0")
            controller = OpenScreen(domain, "Synchronizer")
            Assert.False(Find(Of Control)(controller, "SyncType").Enabled)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub AvrBias_ShowsItsPFSetpointsAsPowerFactor_AndAnalogOutputEnablesTheLoop()
        Using New DialogCloser()
            ' Raw values 180 and 220 are saved before the screen opens. The assertions below show
            ' they are displayed as the power factors 0.80 and -0.80, so the conversion happens
            ' when the screen reads the file.
            Dim domain As Domain = Started("avrBiasGroup.VarpfSetpoint", "180", "avrBiasGroup.VarpfAnalogMax", "220")
            Dim controller = OpenScreen(domain, "AVR Bias Control")
            Assert.Equal("0.80", Find(Of NumericTextBoxAndLabel)(controller, "VarpfSetpoint").Text)
            Assert.Equal("-0.80", Find(Of NumericTextBoxAndLabel)(controller, "VarpfAnalogMax").Text)
            ' With the default output type, the contact type is enabled and the loop Ki and kvar
            ' gain are disabled.
            Assert.Equal({True, False, False}, Enabled(controller, "PanelContactType", "LoopKi", "VarkVarKg"))
            Close(controller)

            ' PanelOutputType "1" reverses all three: contact type disabled, both loop gains
            ' enabled.
            domain.SaveSetting("avrBiasGroup.PanelOutputType", "1")
            controller = OpenScreen(domain, "AVR Bias Control")
            Assert.Equal({False, True, True}, Enabled(controller, "PanelContactType", "LoopKi", "VarkVarKg"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub GovernorBias_ContactOutputUsesPulses_AnalogOutputTheSpeedAndKwLoops()
        Using New DialogCloser()
            ' With ContactType "1" saved at start and the default output type, the contact type
            ' and pulse width are enabled and the speed and kW loops are disabled.
            Dim domain As Domain = Started("govBiasGroup.ContactType", "1")
            Dim controller = OpenScreen(domain, "Governor Bias Control")
            Assert.Equal({True, True, False, False}, Enabled(controller, "ContactType", "PulseWidth", "SpeedTrim", "kWKi"))
            Close(controller)
            ' OutputType "1" turns the contact and pulse controls off and the speed trim and kW
            ' loop on.
            domain.SaveSetting("govBiasGroup.OutputType", "1")
            controller = OpenScreen(domain, "Governor Bias Control")
            Assert.Equal({False, False, True, True}, Enabled(controller, "ContactType", "PulseWidth", "SpeedTrim", "kWKi"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub LoadShareModule_EnablesLoadShareDemandStartStopAndSequencing()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            ' No load share module is set in the file at first. The demand start/stop, sequencing
            ' and load share screens are each opened once to record their disabled state.
            Dim demand = OpenScreen(domain, "Demand Start/Stop")
            Assert.Equal({False, False}, Enabled(demand, "Enable", "Start1"))
            Close(demand)
            Dim seq = OpenScreen(domain, "Generator Sequencing")
            Assert.Equal({False, False}, Enabled(seq, "Mode", "SeqID"))
            Close(seq)
            Dim share = OpenScreen(domain, "Load Share")
            Assert.False(Find(Of Control)(share, "LoadShareGain").Enabled)
            Close(share)

            ' remoteGroup.Lsm "1" turns the load share module on in the file. Every screen opened
            ' after this sees it.
            domain.SaveSetting("remoteGroup.Lsm", "1")
            Dim remote = OpenScreen(domain, "Remote Module Setup")
            ' The remote module screen then enables the LSM J1939 address but not the CEM one.
            Assert.Equal({True, False}, Enabled(remote, "LsmJ1939Addr", "CemJ1939Addr"))
            Close(remote)
            demand = OpenScreen(domain, "Demand Start/Stop")
            ' Enabled, but its start and stop levels follow the Enable choice (Disabled).
            Assert.Equal({True, False}, Enabled(demand, "Enable", "Start1"))
            Close(demand)
            seq = OpenScreen(domain, "Generator Sequencing")
            ' Mode and SeqID are enabled, but MaxGenStartTime stays disabled even with the module
            ' on.
            Assert.Equal({True, True, False}, Enabled(seq, "Mode", "SeqID", "MaxGenStartTime"))
            Close(seq)
            share = OpenScreen(domain, "Load Share")
            Assert.True(Find(Of Control)(share, "LoadShareGain").Enabled)
            Close(share)
        End Using
    End Sub

    <Fact>
    Public Sub Breakers_AnUnconfiguredBreakerDisablesItsSettings_PulseTimesOnlyForPulseContacts()
        Using New DialogCloser()
            ' With GenBkrContactType "1", the open pulse time is disabled while the contact type
            ' and dead-bus close stay enabled.
            Dim domain As Domain = Started("breakerGroup.GenBkrContactType", "1")
            Dim controller = OpenScreen(domain, "Breaker Hardware")
            Assert.Equal({True, False, True}, Enabled(controller, "GenBkrContactType", "GenBkrOpenPulseTime", "GenBkrDeadBusClose"))
            ' The mains breaker is not configured by default, so its contact type and pulse time
            ' are both disabled.
            Assert.Equal({False, False}, Enabled(controller, "MainsBkrContactType", "MainsBkrOpenPulseTime"))
            Close(controller)
            ' Contact type "0" enables the open pulse time, so the pulse time follows only that
            ' choice.
            domain.SaveSetting("breakerGroup.GenBkrContactType", "0")
            controller = OpenScreen(domain, "Breaker Hardware")
            Assert.Equal({True, True}, Enabled(controller, "GenBkrContactType", "GenBkrOpenPulseTime"))
            Close(controller)
            ' GenBreakerConfigured reads the file directly without any screen open: True by
            ' default, and False right after GenBkrConfigured "0" is saved.
            Assert.True(domain.GenBreakerConfigured)
            domain.SaveSetting("breakerGroup.GenBkrConfigured", "0")
            Assert.False(domain.GenBreakerConfigured)
            controller = OpenScreen(domain, "Breaker Hardware")
            ' An unconfigured generator breaker disables both its contact type and its dead-bus
            ' close.
            Assert.Equal({False, False}, Enabled(controller, "GenBkrContactType", "GenBkrDeadBusClose"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub CanBus_EcuSupportEnablesItsSettings_AndAChargerTypeEnablesItsPreAlarms()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            Dim controller = OpenScreen(domain, "CANbus Setup")
            ' ECU support is off by default, so both the DTC enable and the ECU address are
            ' disabled.
            Assert.Equal({False, False}, Enabled(controller, "Can1IfaceEnableDTC", "Can1IfaceEngineECUAddress"))
            Close(controller)
            domain.SaveSetting("ecuConfigGroup.Can1IfaceEnableECU", "1")
            ' EcuSupport follows the saved value at once, before any screen is reopened.
            Assert.True(domain.EcuSupport)
            controller = OpenScreen(domain, "CANbus Setup")
            ' With ECU support on, the DTC enable and ECU address become enabled, but Can1IfaceSPN
            ' stays disabled.
            Assert.Equal({True, True, False}, Enabled(controller, "Can1IfaceEnableDTC", "Can1IfaceEngineECUAddress", "Can1IfaceSPN"))
            Close(controller)

            domain.SaveSetting("ecuConfigGroup.BattCharger2", "2")
            ' The stored "2" reads back as BatteryChargerCanbusTypes.Sens.
            Assert.Equal(IDGC2020.BatteryChargerCanbusTypes.Sens, domain.BatteryCharger2CanbusType)
            controller = OpenScreen(domain, "Battery Charger Pre-Alarms")
            ' Only charger 2 has a type set, so only its charger-fail pre-alarm is enabled.
            Assert.Equal({False, True}, Enabled(controller, "PreAlarm1ChargerFail", "PreAlarm2ChargerFail"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub AlarmSettings_LowFuelNeedsTheFuelLevelFunction_AndCoolantLevelNeedsEcuSupport()
        Using New DialogCloser()
            ' fuelLevelFunction "0" is saved at start. The low fuel alarm and both coolant level
            ' alarms are disabled, while the high coolant temperature alarm is not affected.
            Dim domain As Domain = Started("systemGroup.fuelLevelFunction", "0")
            Dim controller = OpenScreen(domain, "Alarm Settings")
            Assert.Equal({False, False, False, True}, Enabled(controller, "LowFuelLvl", "LowCoolLvl", "CANBusLowCoolLvl", "HighCoolTemp"))
            Close(controller)
            ' Both settings are needed: fuel level function "1" enables low fuel, and ECU enable
            ' "1" enables the coolant level alarms.
            domain.SaveSetting("systemGroup.fuelLevelFunction", "1")
            domain.SaveSetting("ecuConfigGroup.Can1IfaceEnableECU", "1")
            controller = OpenScreen(domain, "Alarm Settings")
            Assert.Equal({True, True, True}, Enabled(controller, "LowFuelLvl", "LowCoolLvl", "CANBusLowCoolLvl"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub CoolantSender_ShowsTheFilesElevenPointsAsOhmsAndDegrees()
        Using New DialogCloser()
            ' Only the first point's ohms value is saved. The rest of the table comes from the
            ' database.
            Dim domain As Domain = Started("senderGroup.coolantOhms1", "45")
            Dim controller = OpenScreen(domain, "Coolant Temperature Sender")
            Dim grid As DataGridView = Find(Of DataGridView)(controller, "uiDataGrid")
            ' The IsNewRow filter drops the blank entry row that a DataGridView shows when it
            ' allows adding rows. What remains are the eleven points from the file.
            Dim rows = grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToList()
            Assert.Equal(11, rows.Count)
            ' The cells are read as strings: the point number, then ohms, then degrees. The 45 is
            ' the saved value; 300 came from the database, since only the ohms were saved.
            Assert.Equal({"1", "45", "300"}, rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)).ToArray())
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub RatedData_CtSecondaryAndGeneratorFrequencyShowTheStyleNumbersChoices()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            ' Both lists are style-number settings that the database's compatibility objects give these controls.
            Dim controller = OpenScreen(domain, "Rated Data")
            ' Each choice is read as the text of the single ComboBox inside the named control.
            ' Single throws if there is none or more than one, which fails the test.
            Dim shown = Function(name As String) Flatten(Find(Of Control)(controller, name)).OfType(Of ComboBox)().Single().Text
            ' With no style setting saved, the two controls show the database's default choices.
            Assert.Equal("5A CTs", shown("STGenCtType"))
            Assert.Equal("50/60 Hz", shown("FreqGenenerator"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub SensingTransformers_RatedDataButton_OpensTheRatedDataDialogWithTheWorkedOutRatings()
        Using New DialogCloser()
            Dim domain As Domain = Started("ratedGroup.ratedKw", "400", "ratedGroup.ratedPf", "0.8", "ratedGroup.ratedVolts", "480")
            Dim controller = OpenScreen(domain, "Sensing Transformers")
            ' shown stays Nothing unless the timer found the dialog. In that case the Equal below
            ' fails.
            Dim shown As String() = Nothing
            ' A WinForms timer ticks on the UI thread. The modal dialog's own message loop keeps
            ' dispatching those ticks while PerformClick below waits inside it.
            Using picker As New Timer With {.Interval = 100}
                AddHandler picker.Tick, Sub()
                                            ' The dialog is found as the modal open form that
                                            ' holds a control named RatedKva. Controls.Find with
                                            ' True searches all nested children.
                                            Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Controls.Find("RatedKva", True).Any())
                                            ' Ticks that come before the dialog shows just return,
                                            ' and the next check happens 100 ms later.
                                            If dialog Is Nothing Then Return
                                            ' The timer is stopped first, so a later tick cannot
                                            ' act again on the same dialog.
                                            picker.Stop()
                                            ' The three values are read while the dialog is still
                                            ' open and its controls still hold the worked-out
                                            ' ratings. First() throws if a name is missing.
                                            shown = {"RatedKva", "RatedKvar", "RatedPhaseAmps"}.Select(Function(n) dialog.Controls.Find(n, True).First().Text).ToArray()
                                            ' Clicking Cancel ends the dialog's modal loop, which
                                            ' lets PerformClick below return.
                                            dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                                        End Sub
                picker.Start()
                ' This call returns only after the dialog closes, so shown is set by the time the
                ' assertion runs.
                Find(Of Button)(controller, "RatedData").PerformClick()
            End Using
            ' 400 kW at 0.8 PF: 500 kVA, 300 kvar, and 500 kVA / (1.732 x 480 V) = 601 A.
            Assert.Equal({"500", "300", "601"}, shown)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub MainsFail_TransferTypeChoosesParallelTimeOrPhaseMonitor_And400HzStyleDisablesTheTransfer()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            Dim controller = OpenScreen(domain, "Mains Fail Transfer")
            ' With the default transfer type, Transfer and ParallelTime are enabled and
            ' PhaseMonitor is disabled.
            Assert.Equal({True, True, False}, Enabled(controller, "Transfer", "ParallelTime", "PhaseMonitor"))
            Close(controller)
            ' TransferType "1" swaps the two: ParallelTime is disabled and PhaseMonitor enabled.
            domain.SaveSetting("mainsFailGroup.TransferType", "1")
            controller = OpenScreen(domain, "Mains Fail Transfer")
            Assert.Equal({False, True}, Enabled(controller, "ParallelTime", "PhaseMonitor"))
            Close(controller)
            ' The 400 Hz generator frequency style disables the Transfer control as a whole.
            domain.SaveSetting(Domain.STYLE_NUMER_GEN_FREQ_NAME, CStr(CInt(IDGC2020.GenFrequencyModes._400)))
            controller = OpenScreen(domain, "Mains Fail Transfer")
            Assert.False(Find(Of Control)(controller, "Transfer").Enabled)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub ProgrammableFunctions_AtsOnAnInput_AndSinglePhaseOverrideEnablesItsAcOverride()
        Using New DialogCloser()
            ' ats "3" is saved at start, and the ATS input choice shows it as "Input 3".
            Dim domain As Domain = Started("inputFunctionGroup.ats", "3")
            Dim controller = OpenScreen(domain, "Programmable Functions")
            Assert.Equal("Input 3", Find(Of BaslerComboBoxAndLabel)(controller, "ATSInput").Text)
            ' The single-phase AC override stays disabled while singlePhase has its default value.
            Assert.False(Find(Of Control)(controller, "SPACO").Enabled)
            Close(controller)
            ' singlePhase "2" enables SPACO on the reopened screen.
            domain.SaveSetting("inputFunctionGroup.singlePhase", "2")
            controller = OpenScreen(domain, "Programmable Functions")
            Assert.True(Find(Of Control)(controller, "SPACO").Enabled)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub Rs232Port_IsThereOnlyOnHardwareVersion3()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            Dim controller = OpenScreen(domain, "RS-232 Port")
            ' The default hardware version enables the baud rate. Saving HardwareVersionList "2"
            ' disables it.
            Assert.True(Find(Of Control)(controller, "BaudRate").Enabled)
            Close(controller)
            domain.SaveSetting("HardwareVersionList", "2")
            controller = OpenScreen(domain, "RS-232 Port")
            Assert.False(Find(Of Control)(controller, "BaudRate").Enabled)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub Modem_IsOnlyForAModemStyle_AndADialOutConditionTickedSetsItsBit()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            Dim controller = OpenScreen(domain, "Dial-Out Modem")
            ' The default style has no modem, so the first phone number is disabled.
            Assert.False(Find(Of Control)(controller, "uiPhoneNum1").Enabled)
            Close(controller)

            ' The modem style is saved as the integer value of ModemModes.M, written as text.
            domain.SaveSetting(Domain.STYLE_NUMER_MODEM_NAME, CStr(CInt(IModem.ModemModes.M)))
            controller = OpenScreen(domain, "Dial-Out Modem")
            Assert.True(Find(Of Control)(controller, "uiPhoneNum1").Enabled)
            Dim list As CheckedListBox = Find(Of CheckedListBox)(controller, "uiDialoutList")
            ' Four masks at this CC: 4 + 2 + 2 + 2 named conditions.
            Assert.Equal(10, list.Items.Count)
            ' IndexOf finds the item by its text. The item is then selected and checked, as a
            ' click in the list would do.
            Dim overspeed As Integer = list.Items.IndexOf("Overspeed")
            list.SelectedIndex = overspeed
            list.SetItemChecked(overspeed, True)
            ' Pump lets the check handler write the setting before the file is read.
            Pump()
            ' Ticking Overspeed sets a bit in the first conditions word only. The second word
            ' stays "0".
            Assert.NotEqual("0", domain.GetSettingValue("modemGroup.dialoutConditions1"))
            Assert.Equal("0", domain.GetSettingValue("modemGroup.dialoutConditions2"))
            Close(controller)
            ' Reopened, the list shows the one condition ticked.
            controller = OpenScreen(domain, "Dial-Out Modem")
            list = Find(Of CheckedListBox)(controller, "uiDialoutList")
            ' The reopened list rebuilds its ticks from the stored word, so Overspeed is its only
            ' checked item.
            Assert.Equal({"Overspeed"}, list.CheckedItems.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray())
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub CrankSettings_CrankingStyleChoosesItsTimes_AndAnNfpaLevelLocksThem()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            Dim controller = OpenScreen(domain, "Crank Settings")
            ' The default crank style enables Cycle and not Continuous. The oil pressure crank
            ' disconnect pressure stays disabled until OilPresCrankDisc is set.
            Assert.Equal({True, False, True}, Enabled(controller, "Cycle", "Continuous", "CoolDownOffModeCoolEnable"))
            Assert.False(Find(Of Control)(controller, "OilPresCrankDiscPressure").Enabled)
            Close(controller)
            ' CrankStyle "1" and OilPresCrankDisc "1" together switch the times to Continuous and
            ' enable the disconnect pressure.
            domain.SaveSetting("crankGroup.CrankStyle", "1")
            domain.SaveSetting("crankGroup.OilPresCrankDisc", "1")
            controller = OpenScreen(domain, "Crank Settings")
            Assert.Equal({False, True}, Enabled(controller, "Cycle", "Continuous"))
            Assert.True(Find(Of Control)(controller, "OilPresCrankDiscPressure").Enabled)
            Close(controller)
            ' NFPA level "1" disables the Cycle and Continuous times and the cool-down enable,
            ' whatever crank style is saved.
            domain.SaveSetting("systemGroup.nfpaLevel", "1")
            controller = OpenScreen(domain, "Crank Settings")
            Assert.Equal({False, False, False}, Enabled(controller, "Cycle", "Continuous", "CoolDownOffModeCoolEnable"))
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub Settings_SavedExportedToCsvAndReopened()
        ' The "N" format gives 32 hex digits with no hyphens, so each run writes into a new folder
        ' of its own.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "dgc-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "dgc.bstx")
        Using New DialogCloser()
            Dim domain As Domain = Started("syncGroup.SlipFreq", "0.25")
            ' SetupSaveFile points the settings file at the temp path. SaveSettingsFile then
            ' writes it using the program's data file version.
            domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, False)
            Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion))

            Dim csv As String = Path.Combine(folder, "dgc.csv")
            ' The export goes to CSV in the same folder. The Contains check below matches one
            ' whole line: the name, a comma, then the value.
            Assert.True(domain.ExportToFileCommand(csv, True))
            Assert.Contains("syncGroup.SlipFreq,0.25", System.IO.File.ReadAllLines(csv))

            ' A new DataFile is opened as a Settings file for model "DGC-2020". Its ErrorMessage
            ' becomes the assertion message if opening fails.
            Dim reopened As New DataFile()
            Assert.True(reopened.OpenDataFile(file, DataFileInfo.DataFileDataType.Settings, "DGC-2020"), reopened.ErrorMessage)
            ' This second domain is built the same way NewDomain builds one, but BaseStartup is
            ' passed the reopened file. That is how the saved slip frequency reaches it.
            Dim again As Domain = DirectCast((New Startup).CreateDomain(), Domain)
            again.DefaultDatabasePath = DataFolder
            again.BaseStartup(reopened)
            Assert.Equal("0.25", again.GetSettingValue("syncGroup.SlipFreq"))
        End Using
        ' Passing True deletes the folder recursively, together with the .bstx and .csv files
        ' written into it.
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub Settings_PrintPreviewOpens()
        Using New DialogCloser()
            ' No main window is needed, because the report builder works from the domain alone.
            Dim domain As Domain = NewDomain()
            ' The preview is modal: a timer closes it once it shows.
            Dim shown As Boolean
            ' CreateSettingsReport shows the preview modally. This 200 ms timer's ticks run inside
            ' the preview's loop and close it.
            Using closer As New Timer With {.Interval = 200}
                AddHandler closer.Tick, Sub()
                                            Dim preview = Application.OpenForms.OfType(Of SettingsPrintPreview)().FirstOrDefault()
                                            ' Visible is checked as well, so the preview is not
                                            ' closed before it has actually appeared.
                                            If preview Is Nothing OrElse Not preview.Visible Then Return
                                            closer.Stop()
                                            shown = True
                                            preview.Close()
                                        End Sub
                closer.Start()
                Dim report As New TreeReportBuilder(domain)
                report.CreateSettingsReport()
            End Using
            ' shown is True only if a tick saw the preview visible and closed it.
            Assert.True(shown)
        End Using
    End Sub

    <Fact>
    Public Sub SystemSettings_OpensWithItsSettings_AndMetricUnitsRescaleATemperatureConfigurableElement()
        Using closer As New DialogCloser()
            ' Element 1 watches the coolant temperature, its first threshold 212 F (held x100).
            Dim domain As Domain = Started("configProtect1.SetupParameter", "1", "configProtect1.Threshold1UnderThreshold", "21200")
            Dim controller = OpenScreen(domain, "System Settings")
            ' The English unit choice is checked when the screen opens.
            Assert.True(Find(Of RadioButton)(controller, "English").Checked)
            ' Pressure units only for metric; the fuel level source only with an AEM; the scale factor only with low line.
            Assert.Equal({False, False, False, False}, Enabled(controller, "PressureUnits", "FuelLevelSource", "FuelMax", "EpsScaleFactor"))
            ' CC 27: the flywheel teeth are given x10.
            Assert.Equal({False, True}, {Find(Of Control)(controller, "Panel2NumFlyWheelTeeth").Visible, Find(Of Control)(controller, "Panel2NumFlyWheelTeethx10").Visible})

            ' Clicking Metric saves systemUnits "1" at once and enables the pressure units, as the
            ' next assertions show.
            Find(Of RadioButton)(controller, "Metric").PerformClick()
            Pump()
            Assert.Equal("1", domain.GetSettingValue("systemGroup.systemUnits"))
            Assert.True(Find(Of Control)(controller, "PressureUnits").Enabled)
            ' Asked whether to rescale (answered Yes): (212 - 32) / 1.8 = 100 C.
            Assert.Contains(closer.Texts, Function(t) t.StartsWith("Settings Affected"))
            ' The rescaled threshold is stored as 10000, which is 100 C times 100.
            Assert.Equal("10000", domain.GetSettingValue("configProtect1.Threshold1UnderThreshold"))

            ' Auto-config mode index 1 enables the EPS scale factor on the open screen, without a
            ' reopen.
            Find(Of BaslerComboBoxAndLabel)(controller, "AutoConfigMode").SelectedIndex = 1
            Pump()
            Assert.True(Find(Of Control)(controller, "EpsScaleFactor").Enabled)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurableProtection_ThresholdsTakeTheUnitOfTheChosenParameter()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            Dim controller = OpenScreen(domain, "Configurable Element 3")
            ' Choosing setup parameter index 1 saves "1" and relabels the thresholds in °F.
            ' Choosing index 0 relabels them in psi.
            Find(Of BaslerComboBoxAndLabel)(controller, "ElementSetupParameter").SelectedIndex = 1
            Pump()
            Assert.Equal("1", domain.GetSettingValue("configProtect3.SetupParameter"))
            ' The unit is checked on two different threshold controls, so both the over and the
            ' under thresholds follow the parameter.
            Assert.Equal("Threshold (°F)", Find(Of NumericTextBoxAndLabel)(controller, "ElementThreshold2OverThreshold").Description)
            Find(Of BaslerComboBoxAndLabel)(controller, "ElementSetupParameter").SelectedIndex = 0
            Pump()
            Assert.Equal("Threshold (psi)", Find(Of NumericTextBoxAndLabel)(controller, "ElementThreshold1UnderThreshold").Description)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub OilAndFuelSenders_ShowTheFilesElevenPoints()
        Using New DialogCloser()
            ' Two single values are saved: oil point 1's ohms and fuel point 11's percent. The
            ' rest of each table comes from the database.
            Dim domain As Domain = Started("senderGroup.oilOhms1", "35", "senderGroup.fuelPercent11", "5")
            ' Both screens go through the same checks. Each one is opened, read and closed before
            ' the next.
            For Each screen In {"Oil Pressure Sender", "Fuel Level Sender"}
                Dim controller = OpenScreen(domain, screen)
                Dim rows = Find(Of DataGridView)(controller, "uiDataGrid").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToList()
                Assert.Equal(11, rows.Count)
                ' cells turns one row into its cell values as strings, in column order.
                Dim cells = Function(r As DataGridViewRow) r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)).ToArray()
                If screen.StartsWith("Oil") Then
                    ' Oil point 1 reads {"1", "35", "100"}: the point number, the saved 35 ohms,
                    ' and the pressure from the database.
                    Assert.Equal({"1", "35", "100"}, cells(rows(0)))
                Else
                    ' Fuel point 11 is rows(10), the last row. It reads {"11", "240", "5"}, with
                    ' the saved 5 percent in the third cell.
                    Assert.Equal({"11", "240", "5"}, cells(rows(10)))
                End If
                Close(controller)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SenderFailAndPreAlarms_FollowTheFuelLevelFunctionModulesAndBreakerMonitoring()
        Using New DialogCloser()
            Dim domain As Domain = Started("systemGroup.fuelLevelFunction", "0")
            Dim fail = OpenScreen(domain, "Sender Fail")
            ' With fuel level function "0", the fuel level sender fail is disabled and the oil
            ' pressure one stays enabled.
            Assert.Equal({False, True}, Enabled(fail, "FuelLevel", "OilPressure"))
            Close(fail)
            Dim pre = OpenScreen(domain, "Pre-Alarms")
            ' Each of the four pre-alarms starts disabled: high fuel level, CEM comms fail, low
            ' coolant temperature and the breaker close fail monitor.
            Assert.Equal({False, False, False, False}, Enabled(pre, "HiFuelLvl", "CemComsFail", "LoCoolTemp", "BreakerCloseFailMonitor"))
            ' Clicking the enable option saves BreakerCloseFail "1" and enables the monitor on the
            ' same open screen.
            Find(Of RadioButton)(pre, "BreakerCloseFailEnable").PerformClick()
            Pump()
            Assert.Equal("1", domain.GetSettingValue("prealarmGroup.BreakerCloseFail"))
            Assert.True(Find(Of Control)(pre, "BreakerCloseFailMonitor").Enabled)
            Close(pre)

            domain.SaveSetting("systemGroup.fuelLevelFunction", "1")
            ' CEMEnabled "1" together with fuel level function "1" enables the fuel level sender
            ' fail and the CEM comms pre-alarm.
            domain.SaveSetting("CEMEnabled", "1")
            fail = OpenScreen(domain, "Sender Fail")
            Assert.True(Find(Of Control)(fail, "FuelLevel").Enabled)
            Close(fail)
            pre = OpenScreen(domain, "Pre-Alarms")
            ' LoCoolTemp is left out here, because only these three follow the changes saved
            ' above.
            Assert.Equal({True, True, True}, Enabled(pre, "HiFuelLvl", "CemComsFail", "BreakerCloseFailMonitor"))
            Close(pre)
        End Using
    End Sub

    <Fact>
    Public Sub BreakerConfiguration_GenBreakerAlwaysConfigured_MainsSettingsFollowItsConfiguration_AndTransferItsType()
        Using New DialogCloser()
            Dim domain As Domain = Started("breakerGroup.GenBkrContactType", "1")
            Dim controller = OpenScreen(domain, "Breaker Management Configuration")
            ' The generator breaker shows as configured, and its "not configured" option is
            ' disabled.
            Assert.True(Find(Of RadioButton)(controller, "GenBkrConfiguredConfigured").Checked)
            ' With GenBkrContactType "1", the generator open pulse time is disabled. The mains
            ' breaker panel and contact type are disabled while the mains breaker is not
            ' configured.
            Assert.Equal({False, False, False, False}, Enabled(controller, "GenBkrConfiguredNotConfigured", "GenBkrPanelOpenPulseTime", "MainsBkrPanel", "MainsBkrContactType"))
            Assert.Equal({True, False}, Enabled(controller, "MainsFailTransferPanelParallelTime", "MainsFailTransferPanelPhaseMonitor"))

            ' Configuring the mains breaker on this screen sets the Breaker Hardware setting and enables its settings.
            Find(Of RadioButton)(controller, "MainsBkrConfiguredConfigured").PerformClick()
            ' Both options are clicked before a single Pump, so their handlers run before the file
            ' and the controls are read.
            Find(Of RadioButton)(controller, "MainsFailTransferTypeEnable").PerformClick()
            Pump()
            Assert.Equal("1", domain.GetSettingValue("breakerGroup.MainsBkrConfigured"))
            Assert.True(domain.MainsBreakerConfigured)
            ' With the mains breaker configured and the transfer enabled, the mains panel and
            ' contact type are enabled, and PhaseMonitor is enabled instead of ParallelTime.
            Assert.Equal({True, True, False, True}, Enabled(controller, "MainsBkrPanel", "MainsBkrContactType", "MainsFailTransferPanelParallelTime", "MainsFailTransferPanelPhaseMonitor"))
            Close(controller)

            ' The 400 Hz generator frequency style disables the whole mains fail transfer group on
            ' this screen as well.
            domain.SaveSetting(Domain.STYLE_NUMER_GEN_FREQ_NAME, CStr(CInt(IDGC2020.GenFrequencyModes._400)))
            controller = OpenScreen(domain, "Breaker Management Configuration")
            Assert.False(Find(Of Control)(controller, "MainsFailTransfer").Enabled)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub FileNew_DocksTheControlViewAtTheRight()
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' Single throws unless the meter controllers hold exactly one control view
                ' controller.
                Dim control = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is Basler.IXSATRO.DGC_2020.ControlViewController)
                ' The view's Tag is compared as text with "00.17".
                Assert.Equal("00.17", control.View.Tag.ToString())
                ' OpenNew alone docks the control view at the right edge of the main window.
                Assert.Equal(WeifenLuo.WinFormsUI.Docking.DockState.DockRight, DirectCast(control.View, WeifenLuo.WinFormsUI.Docking.DockContent).DockState)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ControlView_AutoThenGenBreakerCloseWriteTheirCommands_TheLightsFollowTheDevice()
        ' The simulator takes --command pairs as arguments. The sim and the closer are both
        ' disposed at End Using, in reverse order.
        Using sim = StartDevice("--command", "786722=786710:00,786711:00,786712:01", "--command", "786727=786718:0001"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' Connect returns CreateConnection's result. The closer's texts go into the
                ' message so a failed connection shows its dialogs.
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim control = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is Basler.IXSATRO.DGC_2020.ControlViewController)
                Dim view As Control = DirectCast(control.View, Control)
                ' Off mode: the breaker controls are locked and the breaker light shows its disabled state.
                Assert.False(Find(Of Control)(view, "uiGenBrkrGroup").Enabled)
                Assert.Equal(2, Find(Of BaslerLEDAndLabel)(view, "uiGenBrkrStatusLed").LEDState)
                Click(Find(Of BaslerButton)(view, "uiAutoModeButton"))
                ' The auto light and the breaker group are polled, because they change only when
                ' the device reports the new mode.
                Assert.True(WaitFor(Function() Find(Of BaslerLEDAndLabel)(view, "uiAutoModeLed").LEDState = 1), "auto light")
                Assert.True(WaitFor(Function() Find(Of Control)(view, "uiGenBrkrGroup").Enabled), "generator breaker controls")
                ' Once auto mode is on, the breaker light leaves the state 2 it showed in Off mode
                ' and reads 0.
                Assert.Equal(0, Find(Of BaslerLEDAndLabel)(view, "uiGenBrkrStatusLed").LEDState)
                Click(Find(Of BaslerButton)(view, "uiGenBrkrClsBtn"))
                ' After the close button is clicked, the simulator holds a value under that key,
                ' which shows the command reached the device.
                Assert.NotNull(sim.Device.GetValue(786727))
                Assert.True(WaitFor(Function() Find(Of BaslerLEDAndLabel)(view, "uiGenBrkrStatusLed").LEDState = 1), "generator breaker light")
            Finally
                ' The connection is closed before the main window. Pump then lets the closing work
                ' queued on the UI thread run before the sim is disposed.
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub NfpaLevel1_ForcesTheCrankHornCoolantAndChargerSettings_AndTheirScreensShowIt()
        Using closer As New DialogCloser()
            Dim domain As Domain = Started()
            Dim controller = OpenScreen(domain, "System Settings")
            ' Clicking NFPA level 1 on System Settings writes the forced values into the file.
            ' Pump lets that handler finish before the screen closes.
            Find(Of RadioButton)(controller, "Nfpa1").PerformClick()
            Pump()
            Close(controller)
            Assert.Equal("1", domain.GetSettingValue("systemGroup.nfpaLevel"))
            Assert.Contains(closer.Texts, Function(t) t.StartsWith("These values can no longer be edited."))
            Dim names() As String = {"crankGroup.NumCrankCycles", "crankGroup.CycleCrankTime", "crankGroup.CycleRestTime",
                                     "crankGroup.ContinuousCrankTime", "prealarmGroup.LoCoolTemp", "prealarmGroup.LoCoolTempEnable",
                                     "hornGroup.NotInAutoHorn", "hornGroup.HornEnable", "crankGroup.CoolDownOffModeCoolEnable",
                                     "frontPanelGroup.BatteryChargerDisplay"}
            ' The forced values are compared in the order of names: three crank cycles of 15 s
            ' crank and 15 s rest, 45 s continuous, and so on down to the charger display.
            Assert.Equal({"3", "15", "15", "45", "70", "1", "1", "1", "0", "1"}, names.Select(Function(n) domain.GetSettingValue(n)).ToArray())

            Dim crank = OpenScreen(domain, "Crank Settings")
            ' The crank screen opened afterwards shows the forced cycle count.
            Assert.Equal("3", Find(Of NumericTextBoxAndLabel)(crank, "NumCrankCycles").Text)
            Close(crank)
            Dim horn = OpenScreen(domain, "Horn Configuration")
            ' The horn setting is locked, because NFPA level 1 forces it.
            Assert.False(Find(Of Control)(horn, "Horn").Enabled)
            Close(horn)
        End Using
    End Sub

    <Fact>
    Public Sub Security_OfflineLogonWithTheFilesOemPassword_ListsThePasswordsUpToOem()
        Using New DialogCloser() With {.Password = "OEM"}
            ' The password levels come from the file, with no device connected.
            Dim domain As Domain = NewDomain()
            Dim controller = OpenScreen(domain, "Device Security Setup")
            ' IsType requires exactly SecurityController, not a subclass.
            Assert.IsType(Of Basler.IXSATRO.DGC_2020.SecurityController)(controller)
            ' Each row becomes "level=password" from its first two subitems. The rows are sorted
            ' so the ListView's own order does not matter.
            Dim rows = Find(Of ListView)(controller, "uiPasswordLevels").Items.Cast(Of ListViewItem)().
                Select(Function(i) i.SubItems(0).Text & "=" & i.SubItems(1).Text).OrderBy(Function(r) r).ToArray()
            Assert.Equal({"OEM=OEM", "Operator=OP", "Settings=SET"}, rows)
            Close(controller)
        End Using
    End Sub

End Class

''' <summary>The jobs against the device stand-in, started as model "DGC-2020" on 127.0.0.1 from the built database.</summary>
Public Class DeviceJobTests

    <Fact>
    Public Sub Device_InfoReadOnConnect_SettingsAndLogicDownloaded_SettingsUploaded()
        ' The values are placed in the simulator before connecting, so the download on connect
        ' reads them.
        Using sim = StartDevice("--value", "13369349=" & Ascii("H00000042"), "--value", "263427=" & "3F4CCCCD", "--value", "34603009=" & Ascii("LOGIC")), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' Connecting reads the device info and all settings and logic (the logic picture as the database's default).
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' No dialog text containing "Failed" may appear during the connect.
                Assert.DoesNotContain(closer.Texts, Function(t) t.Contains("Failed"))
                ' The serial number is polled, because it arrives after CreateConnection returns.
                Assert.True(WaitFor(Function() domain.GetSettingValue("SerialNum") = "H00000042"))
                Assert.Equal("0.8", domain.GetSettingValue("govBiasGroup.PulseWidth"))
                Assert.Equal("LOGIC", domain.Dac.SettingsFileData.LogicData(0).PLCCode)

                ' SettingKey is held as text, so it is parsed to the UInteger key that the
                ' simulator's GetValue takes.
                Dim key As UInteger = UInteger.Parse(domain.Dac.SettingNames("breakerGroup.GenBkrOpenPulseTime").SettingKey)
                domain.SaveSetting("breakerGroup.GenBkrOpenPulseTime", "0.3")
                ' CommUploadSettings sends the file's settings. The simulator's SaveCount going
                ' above 0 marks that the upload was applied.
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                Assert.True(WaitFor(Function() sim.Device.SaveCount > 0), String.Join(" | ", closer.Texts))
                ' BitConverter gives little-endian bytes on x86 and x64. Reversing them means the
                ' simulator holds 0.3 as a four-byte single with its most significant byte first.
                Assert.Equal(BitConverter.GetBytes(0.3F).Reverse().ToArray(), sim.Device.GetValue(key))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LiveMetering_GeneratorValuesFromThePuntsAreShownOnTheGeneratorScreen()
        Using sim = StartDevice("--meter-key", "786433", "--meter-key", "786436"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' Val parses the leading number of a string: Val("480.2 V") is 480.2, and text
                ' with no leading number gives 0. So > 0 means a positive live value has arrived.
                Assert.True(WaitFor(Function() Val(domain.GetRTSettingValue("genMeterGroup.vab")) > 0), "no live value")
                ' The metering explorer opens the screen in the main window (BaseMainMDIViewController.OpenNewView).
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' "2" is the metering view address passed to OpenNewView. The view is then found
                ' by its controller type, not by the address.
                main.OpenNewView("2", TreeViewCollection.TreeViewLoadType.Metering)
                ' Single throws unless exactly one generator meter controller is open.
                Dim meter = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterGeneratorController)
                Dim vab As BaslerMeterValue = Find(Of BaslerMeterValue)(meter, "uiVab")
                ' The failure message carries the text the meter showed last.
                Assert.True(WaitFor(Function() Val(vab.Value) > 0), "shown: " & vab.Value)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TimerExercise_ShowsTheLiveSessionTimesAsHoursMinutesSeconds()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' 5400 is saved into the RealTime collection, not into Settings. It is shown as
                ' 01:30:00, so the value is read as seconds: 5400 / 3600 gives 1 hour, and the
                ' 1800 seconds left give 30 minutes.
                domain.SaveSetting("modbusMetering4Group.genExerciserSessionDurationData", "5400", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' "9" opens the timer exercise view. Its controller is found by type.
                main.OpenNewView("9", TreeViewCollection.TreeViewLoadType.Metering)
                Dim meter = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is TimerExerciseController)
                Dim duration As BaslerMeterValue = Find(Of BaslerMeterValue)(meter, "ExerciseSessionDuration")
                Assert.True(WaitFor(Function() duration.Value = "01:30:00"), "shown: " & duration.Value)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LiveMetering_CurrentsAndPowerAreShownOnTheGeneratorAndPowerScreens()
        Using sim = StartDevice("--meter-key", "786440", "--meter-key", "786446"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("2", TreeViewCollection.TreeViewLoadType.Metering)
                ' Both views are opened before either is read, so each receives metering while the
                ' other is open.
                main.OpenNewView("3", TreeViewCollection.TreeViewLoadType.Metering)
                Dim generator = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterGeneratorController)
                Dim power = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterPowerController)
                Dim ia As BaslerMeterValue = Find(Of BaslerMeterValue)(generator, "uiIa")
                Dim kw As BaslerMeterValue = Find(Of BaslerMeterValue)(power, "uiGenKwTotal")
                ' One wait covers both values. The message shows both readings if either never
                ' turns positive.
                Assert.True(WaitFor(Function() Val(ia.Value) > 0 AndAlso Val(kw.Value) > 0), "shown: " & ia.Value & " / " & kw.Value)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LiveMetering_SinglePhaseABGenerator_HidesThePhaseCMetersOnTheGeneratorAndPowerScreens()
        ' The unit is wired 1 phase A-B (Generator Connection 0); connecting downloads that into the file.
        Using sim = StartDevice("--value", "458782=00", "--meter-key", "786446"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' GeneratorConnection follows the value downloaded from the unit. It is polled
                ' because the download finishes after CreateConnection returns.
                Assert.True(WaitFor(Function() domain.GeneratorConnection = IDGC2020.GeneratorConnectionModes._1PhaseAB))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' Each screen is checked while it is the one shown (a docked screen behind another is hidden).
                main.OpenNewView("2", TreeViewCollection.TreeViewLoadType.Metering)
                Dim generator = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterGeneratorController)
                ' visible maps a list of control names to their Visible flags, in the order given.
                Dim visible As Func(Of BaseMeterController, String(), Boolean()) = Function(c, names) names.Select(Function(n) Find(Of Control)(c, n).Visible).ToArray()
                ' The meters for the A-B connection are waited for before the phase C ones are
                ' checked, so the hidden state below is read after the view has laid itself out.
                Assert.True(WaitFor(Function() visible(generator, {"uiVab", "uiVa", "uiIa"}).All(Function(v) v)))
                ' On a 1 phase A-B unit, every listed meter that involves phase C is hidden.
                Assert.Equal({False, False, False, False}, visible(generator, {"uiVbc", "uiVca", "uiVc", "uiIc"}))
                main.OpenNewView("3", TreeViewCollection.TreeViewLoadType.Metering)
                Dim power = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterPowerController)
                ' The live kW total is waited for first, then the per-phase visibility is checked.
                Assert.True(WaitFor(Function() Val(Find(Of BaslerMeterValue)(power, "uiGenKwTotal").Value) > 0))
                Assert.True(WaitFor(Function() visible(power, {"uiGenKwA", "uiGenKwB", "GenkVarA"}).All(Function(v) v)))
                ' The phase C kW, kVA and kvar meters are each hidden.
                Assert.Equal({False, False, False}, visible(power, {"uiGenKwC", "uiGenKvaC", "GenkVarC"}))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LiveMetering_EngineStatusSummaryAndRunStatisticsScreensShowTheirLiveValues()
        ' Punted: engine speed, generator VAB and number of starts.
        Using sim = StartDevice("--meter-key", "786459", "--meter-key", "786433", "--meter-key", "786494"),
              closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' The four views are opened in turn. Each is then found by its controller type,
                ' because the addresses give no handle to them.
                For Each address As String In {"1", "4", "7", "5"}
                    main.OpenNewView(address, TreeViewCollection.TreeViewLoadType.Metering)
                Next
                Dim meters = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().ToList()
                Dim summary = meters.Single(Function(c) TypeOf c Is Basler.IXSATRO.DGC_2020.MeterSummaryController)
                Dim engine = meters.Single(Function(c) TypeOf c Is MeterEngineController)
                Dim status = meters.Single(Function(c) TypeOf c Is Basler.IXSATRO.DGC_2020.MeterStatusController)
                Dim runStats = meters.Single(Function(c) TypeOf c Is Basler.IXSATRO.DGC_2020.MeterRunStatisticsController)
                ' shown is True when the named meter's text has a positive leading number, read
                ' with Val.
                Dim shown As Func(Of BaseMeterController, String, Boolean) = Function(c, n) Val(Find(Of BaslerMeterValue)(c, n).Value) > 0
                Assert.True(WaitFor(Function() shown(engine, "uiEngSpeed") AndAlso shown(summary, "uiEngSpeed") AndAlso shown(summary, "uiGenVoltsAb") AndAlso
                                               shown(runStats, "uiNumStarts")))
                ' The LEDs count their bits byte by byte in the order the device sends the word: Engine Running (bit 18)
                ' is bit 2 of its third byte, the value 1024; it lights that LED alone.
                domain.SaveSetting("statusGroup.statusLeds", "1024", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                ' Only LEDs directly inside BaslerResizingGroupBox1 are collected. An LED counts
                ' as lit when its LEDState is 1.
                Dim lit As Func(Of String()) = Function() DirectCast(status.View, Control).Controls.Find("BaslerResizingGroupBox1", True)(0).Controls.
                                                   OfType(Of BaslerLEDAndLabel)().Where(Function(l) l.LEDState = 1).Select(Function(l) l.Name).ToArray()
                ' SequenceEqual requires exactly one lit LED, named uiEngineRunning. The message
                ' lists whatever LEDs were lit instead.
                Assert.True(WaitFor(Function() lit().SequenceEqual({"uiEngineRunning"})), String.Join(",", lit()))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MeteringMains_ShowsItsDisabledNoticeUntilTheLiveMainsFailTransferIsOn()
        Using closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' mains is a function so the controller is found again on each use. After the view
                ' closes and reopens, Single would throw if the closed controller were still in
                ' the list.
                Dim mains As Func(Of BaseMeterController) = Function() domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterMainsController)
                ' No device is connected in this test, so the view opens on the live defaults from
                ' the database.
                main.OpenNewView("10", TreeViewCollection.TreeViewLoadType.Metering)
                Pump()
                ' The live mains fail transfer (key 65561) is off in the database's live defaults.
                Assert.True(DirectCast(mains().View, Control).Controls.Find("FuncDisabledMessage", False).Any())
                DirectCast(mains().View, Form).Close()
                Pump()
                ' The live mains fail transfer is set in the RealTime collection. The view is then
                ' reopened, because it decides on the notice when it opens.
                domain.SaveSetting("mainsFailGroup.mainsFailTransfer", "1", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                main.OpenNewView("10", TreeViewCollection.TreeViewLoadType.Metering)
                Pump()
                Assert.False(DirectCast(mains().View, Control).Controls.Find("FuncDisabledMessage", False).Any())
                ' With the transfer on, the mains voltage meter is shown.
                Assert.True(Find(Of BaslerMeterValue)(mains(), "MainsVab").Visible)
            Finally
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MeteringSequencingAndGenNetwork_FollowTheUnitsAndTheFilesLoadSharing()
        ' The unit has its LSM (load sharing) on.
        Using sim = StartDevice("--value", "589849=01"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' The unit's load sharing is read live with the metering (the screens take it when they open).
                Assert.True(WaitFor(Function() domain.GetRTSettingValueByKey("589849") = "1"))
                main.OpenNewView("11", TreeViewCollection.TreeViewLoadType.Metering)
                main.OpenNewView("12", TreeViewCollection.TreeViewLoadType.Metering)
                Dim meters = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().ToList()
                Dim seq = meters.Single(Function(m) TypeOf m Is MeterSequencingController)
                Dim net = meters.Single(Function(m) TypeOf m Is MeterGenNetworkController)
                ' enabled returns the sequencing and network meters' Enabled flags, in that order.
                Dim enabled As Func(Of Boolean()) = Function() {Find(Of BaslerMeterValue)(seq, "SeqUnitsOnline").Enabled, Find(Of BaslerMeterValue)(net, "NetUnits").Enabled}
                Assert.True(WaitFor(Function() enabled().SequenceEqual({True, True})), String.Join(",", enabled()))
                ' Load sharing off in the file: the network screen (edited settings) disables, sequencing follows the unit.
                domain.SaveSetting("remoteGroup.Lsm", "0")
                ' With Lsm "0" in the file, the network meter becomes disabled while sequencing
                ' stays enabled. This is polled while both views stay open.
                Assert.True(WaitFor(Function() enabled().SequenceEqual({True, False})), String.Join(",", enabled()))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LiveEngine_EcuCoolantAndDefLevelsShowWithEcuSupportOnly()
        ' The unit has its ECU on (CAN 1 ECU interface) and punts the ECU coolant level.
        Using sim = StartDevice("--value", "589841=01", "--meter-key", "786590"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("4", TreeViewCollection.TreeViewLoadType.Metering)
                Dim engine = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterEngineController)
                Dim level As BaslerMeterValue = Find(Of BaslerMeterValue)(engine, "uiEcuCoolantLevel")
                ' shown parses the first space-separated token of the meter text: "45.0 %" gives
                ' 45.0. A value that fails TryParse or is 0 counts as not shown.
                Dim shown As Func(Of Boolean) = Function()
                                                    Dim v As Double
                                                    Return Double.TryParse(level.Value.Split(" "c)(0), v) AndAlso v > 0
                                                End Function
                ' The message shows both the Enabled flag and the text, so it is clear which
                ' condition failed.
                Assert.True(WaitFor(Function() level.Enabled AndAlso shown()), level.Enabled & " [" & level.Value & "]")
                Assert.True(Find(Of BaslerMeterValue)(engine, "uiDefTank1Level").Enabled)
                ' Turning ECU support off in the file disables the coolant level and DEF tank
                ' meters on the open view.
                domain.SaveSetting("ecuConfigGroup.Can1IfaceEnableECU", "0")
                Assert.True(WaitFor(Function() Not level.Enabled AndAlso Not Find(Of BaslerMeterValue)(engine, "uiDefTank2Level").Enabled))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LiveSummary_ShowsTheGeneratorKvar_AndHidesPhaseCKvarOnASinglePhaseABUnit()
        ' The unit punts the total kvar; its live generator connection is 1 phase A-B (0).
        Using sim = StartDevice("--meter-key", "786596"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The live generator connection is set to 0 in the RealTime collection, while the
                ' settings file keeps its own value.
                domain.SaveSetting("statusGroup.genConnection", "0", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("1", TreeViewCollection.TreeViewLoadType.Metering)
                Dim summary = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is Basler.IXSATRO.DGC_2020.MeterSummaryController)
                Dim total As BaslerMeterValue = Find(Of BaslerMeterValue)(summary, "GenkVarTotal")
                Dim shown As Func(Of Boolean) = Function()
                                                    Dim v As Double
                                                    Return Double.TryParse(total.Value.Split(" "c)(0), v) AndAlso v > 0
                                                End Function
                ' The total kvar must be positive and the phase C kvar hidden in the same poll.
                Assert.True(WaitFor(Function() shown() AndAlso Not Find(Of Control)(summary, "GenkVarC").Visible), "[" & total.Value & "]")
                ' The phase A kvar stays visible on a single-phase A-B unit.
                Assert.True(Find(Of Control)(summary, "GenkVarA").Visible)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MeteringDeviceInfo_ShowsTheStyleNumber_AndEnablesEachModulesGroupWithItsModule()
        ' The unit has its CEM on, its LSM and AEM off.
        Using sim = StartDevice("--value", "589854=01"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("13", TreeViewCollection.TreeViewLoadType.Metering)
                Pump()
                Dim info = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterDeviceInfoController)
                ' The meter must show exactly the style number the domain gives by its default
                ' collection.
                Assert.True(WaitFor(Function() Find(Of BaslerMeterValue)(info, "StyleNumber").Value = domain.StyleNumber), Find(Of BaslerMeterValue)(info, "StyleNumber").Value)
                Dim groups As Func(Of Boolean()) = Function() {"LSMGroup", "CEMGroup", "AEMGroup"}.Select(Function(n) Find(Of Control)(info, n).Enabled).ToArray()
                ' The module groups are enabled in the order LSM, CEM, AEM. Only the CEM group is
                ' on, matching what the unit reports.
                Assert.True(WaitFor(Function() groups().SequenceEqual({False, True, False})), String.Join(",", groups()))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MeteringBatteryChargers_EnablesEachChargersValuesByItsCanbusType()
        ' Charger 1 is a standard CAN charger, charger 2 none.
        Using sim = StartDevice("--value", "917549=01", "--value", "917550=00"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("14", TreeViewCollection.TreeViewLoadType.Metering)
                Dim chargers = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterBatteryChargerController)
                Dim enabled As Func(Of Boolean()) = Function() {"Group1Status", "Group2Status", "Temperature1", "Temperature2"}.Select(Function(n) Find(Of Control)(chargers, n).Enabled).ToArray()
                ' Charger 1 has a CAN type, so its status is enabled and charger 2's is not. Both
                ' temperature values are enabled while any charger has a type.
                Assert.True(WaitFor(Function() enabled().SequenceEqual({True, False, True, True})), String.Join(",", enabled()))
                ' With both chargers none, the temperatures are disabled too.
                domain.SaveSetting("ecuConfigGroup.BattCharger1", "0")
                ' Once charger 1 is also set to "0", each of the four values is disabled.
                Assert.True(WaitFor(Function() enabled().SequenceEqual({False, False, False, False})), String.Join(",", enabled()))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LiveEcuData_TheLampLedsFollowTheirJ1939LampStatus()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("15", TreeViewCollection.TreeViewLoadType.Metering)
                Dim ecu = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterEcuDataController)
                ' Red stop lamp on, the others off (the unit's CC 27 is past 12, where the controller drives the lamps).
                domain.SaveSetting("modbusECUMetering2Group.j1939ecuRedStopLampStatusData", "1", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                ' states returns the lamp LED states in the order Protect, Warning, Stop,
                ' Malfunction. The red stop lamp lights only the third.
                Dim states As Func(Of Integer()) = Function() {"EcuLmpStatusProtect", "EcuLmpStatusWarning", "EcuLmpStatusStop", "EcuLmpStatusMalfunction"}.
                    Select(Function(n) Find(Of BaslerLEDAndLabel)(ecu, n).LEDState).ToArray()
                Assert.True(WaitFor(Function() states().SequenceEqual({0, 0, 1, 0})), String.Join(",", states()))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LiveStatus_ModuleConnectedLeds_EachFollowsItsModulesEnable()
        ' The unit has its AEM enabled, its LSM and CEM off: the CEM LED is disabled by the CEM's own rule.
        Using sim = StartDevice("--value", "589856=01"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("5", TreeViewCollection.TreeViewLoadType.Metering)
                Dim status = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is Basler.IXSATRO.DGC_2020.MeterStatusController)
                ' Controls.Find with True searches nested controls, and Single requires exactly
                ' one control per name.
                Dim enabled As Func(Of Boolean()) = Function() {"uiLSMConnected", "uiCEMConnected", "uiAEMConnected"}.
                    Select(Function(n) DirectCast(status.View, Control).Controls.Find(n, True).Single().Enabled).ToArray()
                ' The order is LSM, CEM, AEM. Only the AEM LED is enabled.
                Assert.True(WaitFor(Function() enabled().SequenceEqual({False, False, True})), String.Join(",", enabled()))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>Connects to a stand-in whose LSM is enabled and communicating with the given LSM firmware version.</summary>
    Private Shared Function ConnectWithLsm(version As String) As List(Of String)
        ' Each call starts its own simulator with the given LSM version text under that key, and
        ' connects to it.
        Using sim = StartDevice("--value", "589849=01", "--value", "983084=01", "--value", "2147549220=" & Ascii(version)),
              closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The connection is polled until the downloaded version matches the requested
                ' text. Pump then lets any version warning dialog be raised and collected.
                Assert.True(WaitFor(Function() domain.GetSettingValueByKey("2147549220") = version))
                Pump()
                ' ToList copies the texts before the closer is disposed at End Using. The Finally
                ' still runs first: it closes the connection and the window before the function
                ' returns.
                Return closer.Texts.ToList()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Function

    <Fact>
    Public Sub ModuleVersionCheck_WarnsWhenTheLsmFirmwareIsNotTheOneTheMainVersionExpects()
        ' Main application 3.12: the LSM is expected at x.02.
        Assert.Contains(ConnectWithLsm("1.01.00"), Function(t) t.StartsWith("LSM Firmware Conflict"))
        ' A second connection with a fresh simulator and closer, so no warning text from the first
        ' call can leak into this check.
        Assert.DoesNotContain(ConnectWithLsm("1.02.00"), Function(t) t.Contains("Firmware Conflict"))
    End Sub

End Class

''' <summary>The firmware-version rules of a firmware upload (AppRules.PreFirmwareUploadRules), as the upload job runs them.</summary>
Public Class FirmwareRuleTests

    Private Shared Function Args(domain As Domain, fileVersion As String, packageVersion As String) As FirmwareManagerEventArgs2
        ' The event args are built on this domain. ConnectMethods comes from the domain so the
        ' rules can reach a connected device.
        Dim fm As New FirmwareManagerEventArgs2(domain)
        fm.ConnectMethods = domain.SimpleConnectMethods
        ' The package metadata and its single file "Firmware1" each get a version. The tests pass
        ' the same string for both.
        fm.Initialize(New BasePackageController2.PackageMetadata With {.Version = New VersionUtils.BaslerVersion(packageVersion)},
                      New BasePackageController2.PackageFile With {.ID = "Firmware1", .Version = New VersionUtils.BaslerVersion(fileVersion)})
        Return fm
    End Function

    <Fact>
    Public Sub UnreadableDevice_AsksForTheHardwareVersion_AndUploadsForTheOneChosen()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            ' NewDomain is never connected, so PreFirmwareUploadRules has no device version to
            ' read.
            Dim fm = Args(domain, "3.12.00.00.27", "3.12.00.00.27")
            ' No device answers: the prompt asks which hardware version the unit is; the third entry is chosen.
            Dim asked As Boolean
            Using picker As New Timer With {.Interval = 100}
                ' A WinForms timer ticks inside the prompt's modal loop while
                ' PreFirmwareUploadRules waits on it.
                AddHandler picker.Tick, Sub()
                                            Dim prompt = Application.OpenForms.OfType(Of FirmwareUploadVersionPrompt)().FirstOrDefault()
                                            If prompt Is Nothing OrElse Not prompt.Visible Then Return
                                            picker.Stop()
                                            asked = True
                                            ' Choosing the third entry (index 2) gives
                                            ' InitialDeviceVersion.Major 3, as asserted after the
                                            ' rules return.
                                            prompt.uiVersionNumber.SelectedIndex = 2
                                            prompt.OK_Button.PerformClick()
                                        End Sub
                picker.Start()
                ' Nothing is passed as the second argument. The rules must return True once a
                ' version is chosen.
                Assert.True(domain.Rules.PreFirmwareUploadRules(fm, Nothing))
            End Using
            Assert.True(asked)
            Assert.Equal(3, fm.InitialDeviceVersion.Major)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectedDevice_RefusesAnOldPackageForOtherHardware_AndTakesOneForItsOwn()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' The device runs 3.12 (hardware version 3).
                Assert.False(domain.Rules.PreFirmwareUploadRules(Args(domain, "2.05.00.00.2", "2.05.00.00.2"), Nothing))
                ' Refusing the 2.05 package raises a "DGC-2020 Firmware Error" text.
                Assert.Contains(closer.Texts, Function(t) t.StartsWith("DGC-2020 Firmware Error"))
                ' The texts are cleared so the next check sees only what the second call raises.
                closer.Texts.Clear()
                ' A 3.13 package is accepted with no firmware error text.
                Assert.True(domain.Rules.PreFirmwareUploadRules(Args(domain, "3.13.00.00.2", "3.13.00.00.2"), Nothing))
                Assert.DoesNotContain(closer.Texts, Function(t) t.Contains("Firmware Error"))
            Finally
                ' Only the connection is closed here. NewDomain never showed a main window, so
                ' there is none to close.
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

End Class
