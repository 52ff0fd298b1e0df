' Exercises the DGC-2020ES settings, metering and control screens end to end. Each test opens a
' fresh Domain, opens one screen by its tree caption or by its metering address, changes settings
' in the domain or on the view's own controls, and then asserts which controls are enabled, what
' they show and what the domain stored. Every test wraps its work in a DialogCloser and closes the
' domain's main view in Finally, so no window outlives the test. The live tests start a
' DeviceSimulator with key and value arguments and connect to it. Because their values arrive
' asynchronously, they poll with WaitFor, and they close the communication connection before
' closing the main view.
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The DGC-2020ES's protection, rated data, metering and control screens through the plug-in's controllers as the
''' settings and metering explorers open them, on the database the build made (and the device stand-in for the live
''' values).
''' </summary>
Public Class ScreenTests

    ''' <summary>
    ''' Runs the same disabled-then-enabled check over five screens, sharing one domain and one
    ''' DialogCloser across all of them.
    ''' </summary>
    <Fact>
    Public Sub Protection27_47_50_59_AndBusStatus_TheLowLineScaleFactorIsEditableOnlyWithLowLineOn()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                ' Each tuple pairs a tree caption with the name of that screen's scale factor
                ' control. The names differ per screen and must match the view's control names
                ' exactly, or Find cannot locate them.
                For Each screen In {("Undervoltage (27)", "ScaleFactorScaleFactor"), ("Phase Imbalance (47)", "ScaleFactor"),
                                    ("Overcurrent (50)", "ScaleFactor"), ("Overvoltage (59)", "ScaleFactorScaleFactor"),
                                    ("Bus Status Detection", "GenStableScaleFreqPanelScaleFactor")}
                    ' Resetting to 0 on every pass matters: the previous iteration left the input
                    ' at 3, and without the reset the next screen would open with its factor
                    ' already enabled, so the first assertion would fail.
                    domain.SaveSetting("inputFunctionGroup.lowLine", "0")
                    Dim controller As BaseController = OpenScreen(domain, screen.Item1)
                    ' The search starts at the controller's view, so it only finds controls
                    ' belonging to the screen just opened.
                    Dim scale As Control = Find(Of Control)(DirectCast(controller.View, Control), screen.Item2)
                    Assert.False(scale.Enabled, screen.Item1)
                    ' Low line on a programmable input (input 3).
                    domain.SaveSetting("inputFunctionGroup.lowLine", "3")
                    ' Saving the setting does not change the open view by itself.
                    ' UpdateViewControls re-runs the controller's enable rules, so the same
                    ' control instance now reflects input 3.
                    controller.UpdateViewControls()
                    Assert.True(scale.Enabled, screen.Item1)
                Next
                ' Checked once after the loop, so dialog text captured from any of the five
                ' screens fails the test.
                Assert.Empty(closer.Texts)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks that a numeric box with a unitless attribute still loads its stored value and its
    ''' limits.
    ''' </summary>
    <Fact>
    Public Sub SystemSettings_AUnitlessNumericBoxShowsItsValue_AndRefusesOneOutOfRange()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                Dim controller As BaseController = OpenScreen(domain, "System Settings")
                ' Its element attribute's unit is the database's None: with none, its limits never loaded (the box
                ' stayed empty and took any value).
                Dim teeth = Find(Of NumericTextBoxAndLabel)(DirectCast(controller.View, Control), "Panel2NumFlyWheelTeethx10")
                ' Showing the stored 12 proves the box read its value from the database rather
                ' than staying empty.
                Assert.Equal("12", teeth.Text)
                ' 99 lies outside the box's limits, so the box must refuse it instead of passing
                ' it to the domain.
                TypeInto(teeth, "99")
                ' The stored setting is still 12, which shows the refused entry never reached the
                ' domain.
                Assert.Equal("12", domain.GetSettingValue("systemGroup.numFlyWheelTeeth"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Opens the Rated Data dialog from its screen, reads the derived ratings, and confirms that OK
    ''' writes the chosen CT into the settings style number.
    ''' </summary>
    <Fact>
    Public Sub RatedData_ItsDialogShowsTheWorkedOutRatings_AndOkPutsTheCtIntoTheStyleNumber()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim view As Control = DirectCast(OpenScreen(domain, "Rated Data").View, Control)
                ' A 1 A CT chosen while the file's style number still says 5 A.
                domain.SaveSetting(Domain.STYLE_CT_NAME, "1")
                ' Filled in from inside the timer handler. If the dialog never appears, it stays
                ' Nothing and the assertion after the Using fails.
                Dim shown As String() = Nothing
                ' The Edit click opens a modal dialog and blocks until that dialog closes. A
                ' Windows Forms timer keeps ticking on the modal message loop, so it can find and
                ' drive the dialog from inside that loop.
                Using picker As New Timer With {.Interval = 100}
                    AddHandler picker.Tick, Sub()
                                                ' The dialog is recognised as an open modal form
                                                ' containing a RatedKva control, searched
                                                ' recursively, rather than by its title.
                                                Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Controls.Find("RatedKva", True).Any())
                                                ' If the dialog is not open yet, the handler waits
                                                ' for the next tick, 100 ms later.
                                                If dialog Is Nothing Then Return
                                                ' The timer is stopped before any click, so a later
                                                ' tick cannot re-enter the handler while the dialog
                                                ' is closing.
                                                picker.Stop()
                                                ' The texts are read in a fixed order (kVA, kvar,
                                                ' phase amps, secondary volts) to line up with the
                                                ' expected array below.
                                                shown = {"RatedKva", "RatedKvar", "RatedPhaseAmps", "RatedSecondaryVolts"}.Select(Function(n) dialog.Controls.Find(n, True).First().Text).ToArray()
                                                ' OK commits the dialog, and committing is what
                                                ' writes the CT into the style number.
                                                dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                                ' If OK left the dialog open, Cancel closes it. This
                                                ' lets the modal loop return so the test reaches its
                                                ' assertions instead of hanging.
                                                If dialog.Visible Then dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                                            End Sub
                    ' Started before the click, because PerformClick does not return until the
                    ' modal dialog has closed.
                    picker.Start()
                    ' The tree's screen shows the ratings; its Edit button opens the dialog that edits them.
                    view.Controls.OfType(Of Button)().First(Function(b) b.Text = "Edit").PerformClick()
                End Using
                ' 400 kW at 0.8 PF: 500 kVA, 300 kvar, 500 kVA / (1.732 x 480 V) = 601 A; a 480:480 VT keeps 480 V.
                Assert.Equal({"500", "300", "601", "480"}, shown)
                ' After OK, the 1 A CT chosen above appears in the settings style number in place
                ' of the 5 A the file carried.
                Assert.Equal("DGC-2020ES-1A1001", domain.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Edits the VT ratings on the Sensing Transformers screen, then checks the secondary values
    ''' that its Rated Data button derives from them.
    ''' </summary>
    <Fact>
    Public Sub SensingTransformers_EditedOnItsScreen_ItsRatedDataButtonShowsTheSecondaryRatingsFromThem()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim view As Control = DirectCast(OpenScreen(domain, "Sensing Transformers").View, Control)
                ' Typing into the boxes writes straight through to the domain, which the next
                ' assertion confirms for both settings.
                TypeInto(Find(Of NumericTextBoxAndLabel)(view, "VtSecondary"), "120")
                TypeInto(Find(Of NumericTextBoxAndLabel)(view, "BusVtPrimary"), "4160")
                ' Both values are read back as strings, in the same order as the array of expected
                ' values.
                Assert.Equal({"120", "4160"}, {domain.GetSettingValue("ratedGroup.genVtSecondary"), domain.GetSettingValue("ratedGroup.busVtPrimary")})
                Dim shown As String() = Nothing
                Using picker As New Timer With {.Interval = 100}
                    AddHandler picker.Tick, Sub()
                                                ' This dialog is recognised by its
                                                ' RatedSecondaryVolts control. The timer pattern
                                                ' matches the Rated Data test, because this button
                                                ' also opens a modal dialog.
                                                Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Controls.Find("RatedSecondaryVolts", True).Any())
                                                If dialog Is Nothing Then Return
                                                picker.Stop()
                                                ' Only the two secondary values are read; 120
                                                ' follows from the 120 V secondary typed above.
                                                shown = {"RatedSecondaryVolts", "RatedSecondaryPhaseAmps"}.Select(Function(n) dialog.Controls.Find(n, True).First().Text).ToArray()
                                                ' Either Cancel or Close is accepted, since this
                                                ' dialog is only inspected and nothing in it is
                                                ' committed.
                                                dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel" OrElse b.Text = "Close").PerformClick()
                                            End Sub
                    picker.Start()
                    ' Blocks until the timer handler has closed the dialog, so shown is filled by
                    ' the time the Using ends.
                    Find(Of Button)(view, "RatedData").PerformClick()
                End Using
                ' 480 V on the 480:120 VT: 120 V; 601.4 A on the 500:5 CT: 6.01 A.
                Assert.Equal({"120", "6.01"}, shown)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks the CANbus screen's dependency chain: ECU support enables the DTC box and the
    ''' address, and DTC support then enables the SPN.
    ''' </summary>
    <Fact>
    Public Sub Canbus_DisabledByEngineSensingA_DtcAndTheAddressOnlyWithEcuSupport_TheSpnWithDtcToo()
        Dim domain As Domain = OpenNew()
        ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
        domain.ProgramData.InTestMode = False
        Using New DialogCloser()
            Try
                ' The database's style has engine sensing A: the screen shows its notice.
                Dim view As Control = DirectCast(OpenScreen(domain, "CANbus Setup").View, Control)
                ' Passing False searches only the view's direct children, so the notice must sit
                ' at the top level of the form.
                Assert.True(view.Controls.Find("FuncDisabledMessage", False).Any())
                ' The view is closed and pumped before the style changes, so the screen is
                ' reopened rather than updated and its notice is decided afresh for sensing C.
                DirectCast(view, Form).Close()
                Pump()
                domain.SaveSetting(Domain.STYLE_ENGINE_SENSING_NAME, "C")
                view = DirectCast(OpenScreen(domain, "CANbus Setup").View, Control)
                Assert.False(view.Controls.Find("FuncDisabledMessage", False).Any())
                ' Defined as a lambda so each call re-reads Enabled. The order is DTC, address,
                ' SPN.
                Dim enabled = Function() {"Can1IfaceEnableDTC", "Can1IfaceAddress", "Can1IfaceSPN"}.Select(Function(n) Find(Of Control)(view, n).Enabled).ToArray()
                ' Without ECU support, all three controls start locked.
                Assert.Equal({False, False, False}, enabled())
                Find(Of CheckBox)(view, "Can1IfaceEnableECU").Checked = True
                Pump()
                ' ECU support enables DTC and the address, while the SPN still waits for DTC.
                Assert.Equal({True, True, False}, enabled())
                Find(Of CheckBox)(view, "Can1IfaceEnableDTC").Checked = True
                Pump()
                Assert.Equal({True, True, True}, enabled())
                ' Ticking the box is written to the domain as dtcSupport "1", not just shown on
                ' the view.
                Assert.Equal("1", domain.GetSettingValue("ecuConfigGroup.dtcSupport"))
                ' ECU support off clears DTC support.
                Find(Of CheckBox)(view, "Can1IfaceEnableECU").Checked = False
                Pump()
                Assert.Equal({False, False, False}, enabled())
                ' Unticking ECU support locks all three again and also resets the stored DTC
                ' support to "0". Without that reset, DTC would stay on behind a disabled box.
                Assert.Equal("0", domain.GetSettingValue("ecuConfigGroup.dtcSupport"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks the ECU Setup screen under engine sensing A and B, and how the ECU type and module
    ''' type selections enable their groups and the domain's speed demand switch.
    ''' </summary>
    <Fact>
    Public Sub Ecu_DisabledByEngineSensingA_TheEcuTypeAndMtuModulePickItsSettings_AndTheLogicsSpeedDemandSwitch()
        Dim domain As Domain = OpenNew()
        ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
        domain.ProgramData.InTestMode = False
        Using New DialogCloser()
            Try
                Dim view As Control = DirectCast(OpenScreen(domain, "ECU Setup").View, Control)
                Assert.True(view.Controls.Find("FuncDisabledMessage", False).Any())
                DirectCast(view, Form).Close()
                Pump()
                ' The screen is closed above and reopened below, so the new controller loads with
                ' sensing B.
                domain.SaveSetting(Domain.STYLE_ENGINE_SENSING_NAME, "B")
                view = DirectCast(OpenScreen(domain, "ECU Setup").View, Control)
                ' Sets a combo's index through IComboBox, then pumps so the screen's selection
                ' handlers have run before the next check reads Enabled.
                Dim pick = Sub(name As String, index As Integer)
                               DirectCast(Find(Of Control)(view, name), IComboBox).SelectedIndex = index
                               Pump()
                           End Sub
                ' Order: first ECU type group, module type, speed demand switch, speed-up buttons.
                Dim enabled = Function() {"VolvoGroup", "DraleriaGroupMdecModuleType", "DraleriaGroupSpeedDemandSwitch", "DraleriaGroupSpeedUp"}.Select(Function(n) Find(Of Control)(view, n).Enabled).ToArray()
                ' With the default ECU type, none of the four groups is editable.
                Assert.Equal({False, False, False, False}, enabled())
                ' MTU MDEC: its module type and speed demand switch; the speed buttons only with module 304.
                pick("EcuType", 2)
                ' Index 2 enables the module type and the speed demand switch, and the domain's
                ' flag turns on with them.
                Assert.Equal({False, True, True, False}, enabled())
                Assert.True(domain.IsDraleriaSpeedDemandSwitchEnabled)
                ' Index 3 is the module the speed buttons need, so the fourth control unlocks as
                ' well.
                pick("DraleriaGroupMdecModuleType", 3)
                Assert.Equal({False, True, True, True}, enabled())
                pick("EcuType", 1)
                ' Index 1 enables only the first group and locks the three MDEC controls.
                Assert.Equal({True, False, False, False}, enabled())
                ' The domain's speed demand switch flag turns off together with its control.
                Assert.False(domain.IsDraleriaSpeedDemandSwitchEnabled)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks the Breaker Hardware screen: an unconfigured breaker locks its settings, and pulse
    ''' times apply only to a pulse contact.
    ''' </summary>
    <Fact>
    Public Sub BreakerManagement_AnUnconfiguredBreakerDisablesItsSettings_PulseTimesOnlyForAPulseContact()
        Dim domain As Domain = OpenNew()
        ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
        domain.ProgramData.InTestMode = False
        Using New DialogCloser()
            Try
                ' Database defaults: generator breaker configured with a pulse contact, no mains breaker, mains failure
                ' style 1 (Detect).
                Dim view As Control = DirectCast(OpenScreen(domain, "Breaker Hardware").View, Control)
                ' Takes the names as a parameter so one helper serves both breakers. It returns
                ' Enabled in the order given.
                Dim enabled = Function(names As String()) names.Select(Function(n) Find(Of Control)(view, n).Enabled).ToArray()
                ' The configured generator breaker has its contact type, dead-gen and pulse time
                ' editable.
                Assert.Equal({True, True, True}, enabled({"GenBkrContactType", "GenBkrDeadGen", "GenBkrPanelOpenPulseTime"}))
                ' The unconfigured mains breaker has both its contact type and its pulse time
                ' locked.
                Assert.Equal({False, False}, enabled({"MainsBkrContactType", "MainsBkrPanelOpenPulseTime"}))
                ' Mains fail stays enabled with the default Detect style, even though no mains
                ' breaker is configured.
                Assert.True(Find(Of Control)(view, "MainsFail").Enabled, "mains fail")
                ' A continuous contact disables the pulse times.
                DirectCast(view, Form).Close()
                ' "1" selects the continuous contact. The screen was closed first, so the save is
                ' picked up when the screen reopens below, not applied to a stale view.
                domain.SaveSetting("breakerGroup.genBreakerContactType", "1")
                view = DirectCast(OpenScreen(domain, "Breaker Hardware").View, Control)
                Assert.False(Find(Of Control)(view, "GenBkrPanelOpenPulseTime").Enabled, "pulse time")
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks that the Remote Module Setup screen ties the CEM address and outputs to the CEM
    ''' enable box.
    ''' </summary>
    <Fact>
    Public Sub Cem_ItsAddressAndOutputsAreEditableOnlyWhileTheCemIsEnabled()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim view As Control = DirectCast(OpenScreen(domain, "Remote Module Setup").View, Control)
                Dim enable As CheckBox = Find(Of CheckBox)(view, "CemEnable")
                ' The database default has the CEM off, so both dependent controls start locked.
                Assert.False(enable.Checked)
                Assert.Equal({False, False}, {Find(Of Control)(view, "CemJ1939Addr").Enabled, Find(Of Control)(view, "CemOutputs").Enabled})
                ' Setting Checked runs the box's change handling. Pump follows, so the re-read
                ' sees the updated state.
                enable.Checked = True
                Pump()
                Assert.Equal({True, True}, {Find(Of Control)(view, "CemJ1939Addr").Enabled, Find(Of Control)(view, "CemOutputs").Enabled})
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks that CEM outputs depend on the CEM being enabled and on its output count.
    ''' </summary>
    <Fact>
    Public Sub CemContactOutputs_EditableOnlyWithTheCem_AndAn18OutputCemHasNoOutputs23To28()
        Dim domain As Domain = OpenNew()
        ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
        domain.ProgramData.InTestMode = False
        Using New DialogCloser()
            Try
                Dim controller As BaseController = OpenScreen(domain, "CEM Contact Outputs")
                Dim view As Control = DirectCast(controller.View, Control)
                ' Samples outputs 5 and 22, which span the 18 outputs of the smaller CEM (5
                ' through 22), and outputs 23 and 28, which exist only on the larger one.
                Dim enabled = Function() {"Output5", "Output22", "Output23", "Output28"}.Select(Function(n) Find(Of Control)(view, n).Enabled).ToArray()
                Assert.Equal({False, False, False, False}, enabled())
                domain.SaveSetting("CEMEnabled", "1")
                controller.UpdateViewControls()
                ' With the CEM enabled but the default output data, only outputs 5 through 22
                ' unlock; 23 and 28 stay locked.
                Assert.Equal({True, True, False, False}, enabled())
                ' Output data "1" selects the larger CEM, so the next update unlocks 23 and 28
                ' too.
                domain.SaveSetting("communicationConfigGroup.cem1OutputsData", "1")
                controller.UpdateViewControls()
                Assert.Equal({True, True, True, True}, enabled())
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks that the CEM contact inputs unlock only once the CEM is enabled.
    ''' </summary>
    <Fact>
    Public Sub CemContactInputs_EditableOnlyWithTheCem()
        Dim domain As Domain = OpenNew()
        ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
        domain.ProgramData.InTestMode = False
        Using New DialogCloser()
            Try
                Dim controller As BaseController = OpenScreen(domain, "CEM Contact Inputs")
                Dim view As Control = DirectCast(controller.View, Control)
                Dim enabled = Function() {"Input8", "Input17"}.Select(Function(n) Find(Of Control)(view, n).Enabled).ToArray()
                Assert.Equal({False, False}, enabled())
                ' The domain change reaches the open view only through the UpdateViewControls call
                ' that follows.
                domain.SaveSetting("CEMEnabled", "1")
                controller.UpdateViewControls()
                Assert.Equal({True, True}, enabled())
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks that the ECU pre-alarms follow ECU support while other pre-alarms stay editable.
    ''' </summary>
    <Fact>
    Public Sub PreAlarms_TheEcuPreAlarmsNeedEcuSupport()
        Dim domain As Domain = OpenNew()
        ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
        domain.ProgramData.InTestMode = False
        Using closer As New DialogCloser()
            Try
                Dim controller As BaseController = OpenScreen(domain, "Pre-Alarms")
                Dim view As Control = DirectCast(controller.View, Control)
                Dim enabled = Function() {"EcuComsFail", "LoCoolLvl", "LoBattVoltThreshold"}.Select(Function(n) Find(Of Control)(view, n).Enabled).ToArray()
                ' The low battery voltage threshold does not depend on ECU support and stays
                ' enabled. This guards against a rule that would lock the whole screen.
                Assert.Equal({False, False, True}, enabled())
                domain.SaveSetting("ecuConfigGroup.ecuSupport", "1")
                controller.UpdateViewControls()
                Assert.Equal({True, True, True}, enabled())
                ' Turning on ECU support must not raise any dialog.
                Assert.Empty(closer.Texts)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks that setting an NFPA level locks the cranking times and the off-mode cool-down on the
    ''' Crank Settings screen.
    ''' </summary>
    <Fact>
    Public Sub Crank_AnNfpaLevelLocksTheCrankingTimesAndTheOffModeCoolDown()
        Dim domain As Domain = OpenNew()
        ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
        domain.ProgramData.InTestMode = False
        Using New DialogCloser()
            Try
                Dim controller As BaseController = OpenScreen(domain, "Crank Settings")
                Dim view As Control = DirectCast(controller.View, Control)
                ' With no NFPA level, which is the database default, the off-mode cool-down can be
                ' edited.
                Assert.True(Find(Of Control)(view, "CoolDownOffModeCoolEnable").Enabled)
                domain.SaveSetting("systemGroup.nfpaLevel", "1")
                controller.UpdateViewControls()
                ' After the update, the cycle and continuous cranking controls and the cool-down
                ' are all locked together.
                Assert.Equal({False, False, False}, {"Cycle", "Continuous", "CoolDownOffModeCoolEnable"}.Select(Function(n) Find(Of Control)(view, n).Enabled).ToArray())
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks the System Settings screen: metric units unlock pressure units, and choosing an NFPA
    ''' level warns the user and rewrites the cranking defaults.
    ''' </summary>
    <Fact>
    Public Sub SystemSettings_AnNfpaLevelWarnsAndSetsTheCranking_PressureUnitsOnlyForMetric()
        Dim domain As Domain = OpenNew()
        ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
        domain.ProgramData.InTestMode = False
        Using closer As New DialogCloser()
            Try
                Dim view As Control = DirectCast(OpenScreen(domain, "System Settings").View, Control)
                ' Clicks a radio button by name, then pumps so its handlers, and any dialog they
                ' raise, run before the next check.
                Dim click = Sub(name As String)
                                Find(Of RadioButton)(view, name).PerformClick()
                                Pump()
                            End Sub
                ' English units (the database default): no metric pressure units.
                Assert.False(Find(Of Control)(view, "PressureUnits").Enabled)
                click("Metric")
                Assert.True(Find(Of Control)(view, "PressureUnits").Enabled)
                ' Checked before the NFPA click, because that click is expected to add a dialog
                ' text while the metric switch must not.
                Assert.Empty(closer.Texts)
                click("Nfpa1")
                ' The radio button writes level "1" to the domain immediately.
                Assert.Equal("1", domain.GetSettingValue("systemGroup.nfpaLevel"))
                ' The closer captured a dialog whose text mentions NFPA, which is the warning the
                ' test name refers to.
                Assert.Contains(closer.Texts, Function(t) t.Contains("NFPA"))
                ' The expected values line up with the setting names below, in order. All six come
                ' back as strings from GetSettingValue.
                Assert.Equal({"3", "15", "15", "45", "70", "1"},
                             {"crankGroup.NumCrankCycles", "crankGroup.CycleCrankTime", "crankGroup.CycleRestTime", "crankGroup.ContinuousCrankTime",
                              "prealarmGroup.LoCoolTemp", "systemGroup.hornEnable"}.Select(Function(n) domain.GetSettingValue(n)).ToArray())
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks the two alarm dependencies on the Alarms screen: low fuel level needs the fuel level
    ''' function, and low coolant level needs ECU support.
    ''' </summary>
    <Fact>
    Public Sub Alarms_LowFuelLevelOnlyForTheFuelLevelFunction_LowCoolantLevelOnlyWithEcuSupport()
        Dim domain As Domain = OpenNew()
        ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
        domain.ProgramData.InTestMode = False
        Using New DialogCloser()
            Try
                Dim controller As BaseController = OpenScreen(domain, "Alarms")
                Dim view As Control = DirectCast(controller.View, Control)
                Dim enabled = Function() {"LowFuelLvl", "LowCoolLvl"}.Select(Function(n) Find(Of Control)(view, n).Enabled).ToArray()
                ' Defaults: fuel level function "Fuel Level", no ECU support.
                Assert.Equal({True, False}, enabled())
                ' Function "2" moves away from the default "Fuel Level" function, which should
                ' lock the low fuel level alarm.
                domain.SaveSetting("systemGroup.fuelLevelFunction", "2")
                domain.SaveSetting("ecuConfigGroup.ecuSupport", "1")
                ' A single update applies both saves, so the assertion checks that both rules
                ' flipped at once.
                controller.UpdateViewControls()
                Assert.Equal({False, True}, enabled())
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks that the coolant sender grid lists the file's eleven points as ohms and degrees.
    ''' </summary>
    <Fact>
    Public Sub CoolantSender_ShowsTheFilesElevenPointsAsOhmsAndDegrees()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                ' Written before the screen opens, so the grid loads it into the first row.
                domain.SaveSetting("senderGroup.coolantOhms1", "45")
                Dim view As Control = DirectCast(OpenScreen(domain, "Coolant Temperature Sender").View, Control)
                ' The grid's trailing new-row placeholder is excluded, leaving only the data rows.
                Dim rows = Find(Of DataGridView)(view, "uiDataGrid").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToList()
                Assert.Equal(11, rows.Count)
                ' The first row's cells are the point number 1, the 45 ohms saved above, and 300
                ' degrees from the database, each read as text.
                Assert.Equal({"1", "45", "300"}, rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)).ToArray())
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks that the Sender Fail groups follow engine sensing and the fuel level function.
    ''' </summary>
    <Fact>
    Public Sub SenderFail_AnalogSendersOnlyWithEngineSensingAOrB_FuelLevelOnlyForTheFuelLevelFunction()
        Dim domain As Domain = OpenNew()
        ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
        domain.ProgramData.InTestMode = False
        Using New DialogCloser()
            Try
                Dim controller As BaseController = OpenScreen(domain, "Sender Fail")
                Dim view As Control = DirectCast(controller.View, Control)
                Dim enabled = Function() {"uiCoolantGroupBox", "uiOilPresGroupBox", "uiFuelLevelGroupBox"}.Select(Function(n) Find(Of Control)(view, n).Enabled).ToArray()
                ' Defaults: engine sensing A, fuel level function "Fuel Level".
                Assert.Equal({True, True, True}, enabled())
                ' Sensing C takes away the analog coolant and oil pressure senders. Together with
                ' function "2", all three group boxes should lock after one update.
                domain.SaveSetting(Domain.STYLE_ENGINE_SENSING_NAME, "C")
                domain.SaveSetting("systemGroup.fuelLevelFunction", "2")
                controller.UpdateViewControls()
                Assert.Equal({False, False, False}, enabled())
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks live generator metering against a simulated device: a live voltage appears, and a
    ''' single-phase AB connection disables Vbc.
    ''' </summary>
    <Fact>
    Public Sub LiveMetering_GeneratorVoltageFromThePuntsIsShown_AndASinglePhaseABConnectionDisablesVbc()
        ' The simulator and the closer share one Using, so both are disposed only after Finally
        ' has closed the connection and the main view.
        Using sim As DeviceSimulator.Simulator = StartDevice("--meter-key", "851969"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' The closer's texts are joined into the failure message, so a refused connection
                ' shows the dialog that explains why.
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' Val returns 0 for empty or non-numeric text, so this waits until a positive
                ' value has reached the real-time collection.
                Assert.True(WaitFor(Function() Val(domain.GetRTSettingValue("genMeterGroup.vab")) > 0), "no live value")
                ' Saved before the metering view opens, so the generator meter's Vbc rule sees the
                ' "0" connection when it loads.
                domain.SaveSetting("modbusMetering2Group.genConnectionForMeteringData", "0")
                ' MainMDIViewController is not public on BaseDomain, so it is fetched by
                ' reflection to open metering views by their tree address.
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' Address "2" is the one whose controller the next line picks out as the generator
                ' meter.
                main.OpenNewView("2", TreeViewCollection.TreeViewLoadType.Metering)
                ' Single fails the test if there is no generator meter controller, or more than
                ' one.
                Dim meter = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterGeneratorController)
                Dim vab As BaslerMeterValue = Find(Of BaslerMeterValue)(DirectCast(meter.View, Control), "Vab")
                ' The displayed value lags the domain's value, so it gets its own wait. The
                ' failure message carries what was actually shown.
                Assert.True(WaitFor(Function() Val(vab.Value) > 0), "shown: " & vab.Value)
                Assert.False(Find(Of Control)(DirectCast(meter.View, Control), "Vbc").Enabled)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks that live oil pressure appears on the engine meter and that its ECU values unlock
    ''' only with ECU support.
    ''' </summary>
    <Fact>
    Public Sub LiveMetering_EngineOilPressureFromThePuntsIsShown_TheEcuValuesOnlyWithEcuSupport()
        Using sim As DeviceSimulator.Simulator = StartDevice("--meter-key", "851996"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Assert.True(WaitFor(Function() Val(domain.GetRTSettingValue("engineMeterGroup.oilPressure")) > 0), "no live value")
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' Address "4" opens the view that the next line finds as the engine meter.
                main.OpenNewView("4", TreeViewCollection.TreeViewLoadType.Metering)
                Dim meter = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterEngineController)
                Dim view As Control = DirectCast(meter.View, Control)
                Dim oil As BaslerMeterValue = Find(Of BaslerMeterValue)(view, "EngOilPressure")
                Assert.True(WaitFor(Function() Val(oil.Value) > 0), "shown: " & oil.Value)
                ' RPM is enabled without ECU support, while the ECU coolant level and the DEF tank
                ' level start disabled.
                Assert.Equal({True, False, False}, {"EngRpm", "EcuCoolantLevel", "DefTank1Level"}.Select(Function(n) Find(Of Control)(view, n).Enabled).ToArray())
                ' The device's ECU support (read live, MeterEngineController: the Actual collection) turned on.
                sim.Device.SetValue(589841UI, {1})
                ' The view has to pick up the changed device value through its own live reads, so
                ' this waits rather than forcing an update.
                Assert.True(WaitFor(Function() Find(Of Control)(view, "EcuCoolantLevel").Enabled), "ECU coolant level")
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks that the ECU lamp LEDs reflect the lamp states read from the device: lit, blinking,
    ''' and dark.
    ''' </summary>
    <Fact>
    Public Sub LiveMetering_EcuLampsReadFromTheDevice_OnIsLit_AFastBlinkToggles_OffStaysDark()
        Using sim As DeviceSimulator.Simulator = StartDevice("--value", "852110=03", "--value", "852111=01", "--value", "852112=00", "--value", "852113=00"),
              closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' Waits until the warning lamp status "1" has reached the real-time collection
                ' before the view is opened.
                Assert.True(WaitFor(Function() domain.GetRTSettingValue("modbusECUMetering2Group.j1939ecuWarningLampStatusData") = "1"), "no live lamp")
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' Address "6" opens the view whose controller is found next as the ECU data meter.
                main.OpenNewView("6", TreeViewCollection.TreeViewLoadType.Metering)
                Dim view As Control = DirectCast(domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterEcuDataController).View, Control)
                ' Returns a lamp LED's current state, so the checks below can poll it.
                Dim led = Function(name As String) Find(Of BaslerLEDAndLabel)(view, name).LEDState
                Assert.True(WaitFor(Function() led("EcuLmpStatusWarning") = 1), "warning lamp")
                ' Collects every state sampled from the protect lamp. A blinking lamp must show
                ' two distinct states within the wait, while a steady lamp would leave only one
                ' and time out.
                Dim seen As New HashSet(Of Integer)
                Assert.True(WaitFor(Function()
                                        seen.Add(led("EcuLmpStatusProtect"))
                                        Return seen.Count = 2
                                    End Function), "protect lamp")
                ' Read once without waiting: the stop and malfunction lamps must still be dark.
                Assert.Equal({0, 0}, {led("EcuLmpStatusStop"), led("EcuLmpStatusMalfunction")})
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Opens the power, engine and mains metering views, and checks that mains shows its disabled
    ''' notice until the live mains fail transfer is set.
    ''' </summary>
    <Fact>
    Public Sub MeteringViews_PowerEngineAndMainsOpen_MainsShowsItsDisabledNoticeWithoutMainsFailTransfer()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' Each address is opened in turn, with a pump after each, so every view has
                ' finished opening before the controllers are listed.
                For Each address As String In {"3", "4", "5"}
                    main.OpenNewView(address, TreeViewCollection.TreeViewLoadType.Metering)
                    Pump()
                Next
                Dim types = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Select(Function(c) c.GetType()).ToList()
                ' Contains only checks presence, so other meter controllers may be in the list as
                ' well.
                Assert.Contains(GetType(MeterPowerController), types)
                Assert.Contains(GetType(MeterEngineController), types)
                Dim mains = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterMainsController)
                ' The live mains fail transfer (key 65561) is off in the database's live defaults.
                Assert.True(DirectCast(mains.View, Control).Controls.Find("FuncDisabledMessage", False).Any())
                ' Closed before the live setting changes, so the reopened view decides its notice
                ' afresh.
                DirectCast(mains.View, Form).Close()
                Pump()
                ' The save targets the RealTime collection, not Settings, because the mains view's
                ' notice follows the live value.
                domain.SaveSetting("mainsFailGroup.mainsFailTransfer", "1", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                ' Reopening address "5" creates a new mains controller. That is why the next line
                ' looks it up again instead of reusing the old one.
                main.OpenNewView("5", TreeViewCollection.TreeViewLoadType.Metering)
                Pump()
                mains = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is MeterMainsController)
                Assert.False(DirectCast(mains.View, Control).Controls.Find("FuncDisabledMessage", False).Any())
                ' Neither opening the views nor reopening mains may raise a dialog.
                Assert.Empty(closer.Texts)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks that the control view's breaker lights and generator status follow the metered
    ''' values, and that the mains close button sends its command when the device has a mains
    ''' breaker.
    ''' </summary>
    <Fact>
    Public Sub ControlView_TheBreakerLightsFollowTheDevice_AMainsBreakerConfiguredOnTheDeviceTakesItsCommand_GenStatusAsMetered()
        ' The device meters its auto mode (852122), its generator breaker closed (852100, bit 8) and its generator status
        ' (852102, "READY"); it has its mains breaker configured (65543), which Mains Brkr Cls (852133) closes (852101, bit 7).
        Using sim As DeviceSimulator.Simulator = StartDevice("--value", "852122=01", "--meter-setting", "852122", "--value", "852100=0001",
                                                             "--meter-setting", "852100", "--value", "852102=5245414459", "--meter-setting", "852102",
                                                             "--value", "65543=01", "--command", "852133=852101:8000"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                ' The control view opens beside the tree at start (MainMDIViewController.AppSpecificLayout).
                Dim control = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is Basler.IXSATRO.DGC_2020ES.ControlViewController)
                Dim view As Control = DirectCast(control.View, Control)
                Dim genLed As BaslerLEDAndLabel = Find(Of BaslerLEDAndLabel)(view, "uiGenBrkrStatusLed")
                ' The light must first come on from the metered breaker word.
                Assert.True(WaitFor(Function() genLed.LEDState = 1), "generator breaker light: " & genLed.LEDState)
                ' Clearing the word on the simulator must turn the light off again. This shows the
                ' light follows the device rather than a value fixed when the view opened.
                sim.Device.SetValue(852100, {0, 0})
                Assert.True(WaitFor(Function() genLed.LEDState = 0), "generator breaker light: " & genLed.LEDState)
                Assert.Equal("READY", Find(Of BaslerMeterValue)(view, "uiGenStatus").Value)
                Dim mainsLed As BaslerLEDAndLabel = Find(Of BaslerLEDAndLabel)(view, "uiMainsBrkrStatusLed")
                ' The mains controls unlock only after the device's configured mains breaker has
                ' been read, which is why this waits.
                Assert.True(WaitFor(Function() Find(Of Control)(view, "uiMainsBrkrGroup").Enabled), "mains breaker controls")
                Click(Find(Of BaslerButton)(view, "uiMainsBrkrClsBtn"))
                ' The click must have written the command key on the simulator. The command's
                ' configured response then sets the mains breaker bit that lights the LED.
                Assert.NotNull(sim.Device.GetValue(852133))
                Assert.True(WaitFor(Function() mainsLed.LEDState = 1), "mains breaker light: " & mainsLed.LEDState)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Checks that the auto mode button writes its command and that the mode lights and generator
    ''' breaker controls follow the resulting device state.
    ''' </summary>
    <Fact>
    Public Sub ControlView_AutoModeButtonWritesItsCommand_TheModeLightsFollowTheDevice()
        Using sim As DeviceSimulator.Simulator = StartDevice("--command", "852126=852120:00,852121:00,852122:01"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim control = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is Basler.IXSATRO.DGC_2020ES.ControlViewController)
                Dim view As Control = DirectCast(control.View, Control)
                ' The device starts in off mode: the generator breaker's controls are locked.
                Assert.True(WaitFor(Function() Find(Of BaslerLEDAndLabel)(view, "uiOffModeLed").LEDState = 1), "off light")
                ' In off mode the generator breaker controls are locked, which is the state the
                ' auto click must change.
                Assert.False(Find(Of Control)(view, "uiGenBrkrGroup").Enabled)
                Click(Find(Of BaslerButton)(view, "uiAutoModeButton"))
                ' The click wrote the auto mode command key on the simulator, whose command
                ' argument then sets the auto mode value.
                Assert.NotNull(sim.Device.GetValue(852126))
                Assert.True(WaitFor(Function() Find(Of BaslerLEDAndLabel)(view, "uiAutoModeLed").LEDState = 1), "auto light")
                ' Read right after the auto light came on, because the mode lights switch together
                ' and the off light must now be dark.
                Assert.Equal(0, Find(Of BaslerLEDAndLabel)(view, "uiOffModeLed").LEDState)
                ' Leaving off mode unlocks the generator breaker controls, but only after the view
                ' has seen the new mode, hence the wait.
                Assert.True(WaitFor(Function() Find(Of Control)(view, "uiGenBrkrGroup").Enabled), "generator breaker controls")
                ' The device has no mains breaker configured: its controls stay disabled.
                Assert.False(Find(Of Control)(view, "uiMainsBrkrGroup").Enabled)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Polls a condition until it holds or the given number of seconds (10 by default) has passed.
    ''' Between checks it calls Pump(100) instead of sleeping.
    ''' </summary>
    Private Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        ' The deadline uses wall-clock time, so a long pump simply means fewer checks before the
        ' timeout, never a longer wait.
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < until
            If condition() Then Return True
            ' Each pump runs between checks, so views can update while the test waits; 100 gives
            ' roughly ten checks per second.
            Pump(100)
        End While
        ' One last check after the deadline, so a condition that became true during the final pump
        ' is not reported as a timeout.
        Return condition()
    End Function

End Class
