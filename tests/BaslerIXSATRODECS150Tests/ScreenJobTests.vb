' Exercises the device's remaining screens. The docked control panel is checked through a full
' File > New; the other screens are opened with StartDomain and OpenScreen. Buttons that open
' modal dialogs are handled by OnDialog: its timer finds the dialog once it shows and acts on it
' from inside the modal loop, while Part looks up a named control in that dialog. Each test checks
' either what a screen derives from seeded settings or which setting a user edit saves. Every form
' a test opened is closed before its DialogCloser is disposed.
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The DECS-150's remaining screen jobs: the control panel docked at start, the PID calculator and auto-tune dialogs of
''' the AF gains screen, and the data log, sequence of events, PSS, synchronizer and Modbus screens of its tree.
''' </summary>
Public Class ScreenJobTests

    ''' <summary>Runs action on the first visible form of type T once it shows (a modal dialog the click opens).</summary>
    Private Shared Function OnDialog(Of T As Form)(action As Action(Of T)) As Timer
        ' A 200 ms poll is needed because the click that opens the dialog does not return until
        ' the dialog closes, so code after the click cannot reach it. WinForms timer ticks still
        ' run inside the modal message loop.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   ' Only a visible form counts, so a dialog that exists but has
                                   ' not yet shown is picked up on a later tick.
                                   Dim dialog As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                   If dialog IsNot Nothing Then
                                       ' The timer stops before action runs, so a long action, or
                                       ' one that closes the dialog, is not entered a second time.
                                       timer.Stop()
                                       action(dialog)
                                   End If
                               End Sub
        timer.Start()
        ' Callers dispose the timer with Using, which also ends polling when no dialog ever
        ' appears.
        Return timer
    End Function

    Private Shared Function Part(Of T As Control)(form As Form, name As String) As T
        ' Searches nested controls and takes the first match. First throws when the name is absent
        ' and the cast throws on a wrong type, failing the test at that point.
        Return DirectCast(form.Controls.Find(name, True).First(), T)
    End Function

    <Fact>
    Public Sub FileNew_DocksTheControlPanelAtTheRight()
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' Single both finds the control panel among the meter controllers and asserts that
                ' File > New created exactly one.
                Dim panel = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().Single(Function(c) TypeOf c Is Basler.IXSATRO.DECS_150.ControlViewController)
                Assert.Equal(MainMDIViewController.CONTROL_VIEW_TREE_ADDR, panel.View.Tag.ToString())
                Assert.Equal(WeifenLuo.WinFormsUI.Docking.DockState.DockRight, DirectCast(panel.View, WeifenLuo.WinFormsUI.Docking.DockContent).DockState)
            Finally
                ' Closed in Finally so a failed assertion does not leave the main window open for
                ' later tests.
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AfGains_PidCalculatorComputesTheGains_ApplySavesThem()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "AF Gains")
            ' T'do 6 s with the default Te (T'do / 6 = 1 s): the gains the calculator's pole placement gives.
            Dim kp, ki, kd As Single
            ' The expected gains come straight from CalculateGains for T'do 6 and Te 1, so the
            ' dialog is compared with that calculation rather than with fixed numbers. The call
            ' returns True when it produced gains.
            Assert.True(BasePidCalcController.CalculateGains(6.0F, 1.0F, kp, ki, kd))
            Dim shownKp As String = Nothing
            Using OnDialog(Of PidCalcView)(Sub(dialog)
                                               Dim tdo = Part(Of BaslerComboBoxAndLabel)(dialog, "uiTdo")
                                               ' Choosing the "6.00" entry makes the dialog
                                               ' recompute. Kp is read before Apply, and the modal
                                               ' click on the calculator button returns after
                                               ' Apply.
                                               tdo.SelectedIndex = tdo.Items.IndexOf("6.00")
                                               shownKp = Part(Of Control)(dialog, "uiKp").Text
                                               Part(Of Button)(dialog, "uiApply").PerformClick()
                                           End Sub)
                Find(Of Button)(controller, "PIDPriCalcButton").PerformClick()
            End Using
            ' Shown Kp is compared as text at two decimals, and the saved gains at two decimal
            ' places, to allow for rounding in display and storage.
            Assert.Equal(kp.ToString("0.00"), shownKp)
            Assert.Equal(kp, CDbl(domain.GetSettingValue("DecsGains.AvrKpPri")), 2)
            Assert.Equal(ki, CDbl(domain.GetSettingValue("DecsGains.AvrKiPri")), 2)
            Assert.Equal(kd, CDbl(domain.GetSettingValue("DecsGains.AvrKdPri")), 2)
            ' The secondary gains are left alone.
            Assert.Equal("80", domain.GetSettingValue("DecsGains.AvrKpSec"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub AfGains_PidCalculatorClosedWithoutApply_ChangesNothing()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "AF Gains")
            ' Only Close is clicked, never Apply, so no gain may change; the secondary Kp keeps
            ' its default "80".
            Using OnDialog(Of PidCalcView)(Sub(dialog) Part(Of Button)(dialog, "uiClose").PerformClick())
                Find(Of Button)(controller, "PIDSecCalcButton").PerformClick()
            End Using
            ' Hidden forms stay in OpenForms, so an empty list means the dialog was really closed.
            Assert.Empty(Application.OpenForms.OfType(Of PidCalcView)())
            Assert.Equal("80", domain.GetSettingValue("DecsGains.AvrKpSec"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub AfGains_AutoTuneDialogOpensAndCloses()
        ' Closing it asks whether to save gains (answered Yes: with no results yet, none is saved).
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "AF Gains")
            Dim shown As Boolean
            Using OnDialog(Of AutoTuneView)(Sub(dialog)
                                                ' The flag proves the dialog showed; a button that
                                                ' opened nothing would otherwise pass the remaining
                                                ' checks.
                                                shown = True
                                                dialog.Close()
                                            End Sub)
                Find(Of Button)(controller, "AutoTune").PerformClick()
            End Using
            Assert.True(shown)
            Assert.Empty(Application.OpenForms.OfType(Of AutoTuneView)())
            ' The primary Kp keeps its default, matching the comment's claim that no gain is saved
            ' without results.
            Assert.Equal("80", domain.GetSettingValue("DecsGains.AvrKpPri"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub DataLog_DurationsFromThePointsAndTheSampleInterval_DisabledLocksThem()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            domain.ProgramData.InTestMode = False
            ' 300 of 600 points before the trigger, every 2nd 60 Hz sample (8.332 ms): 2.500 s before and after.
            domain.SaveSetting("DataLogSettings.logselectPreTrigPts", "300")
            domain.SaveSetting("DataLogSettings.logselectSampTime", "2")
            Dim controller = OpenScreen(domain, "Data Log")
            Dim interval = Find(Of BaslerComboBoxAndLabel)(controller, "SampleInterval")
            ' Setting 2 selects the entry shown as 8.332 ms. The durations follow from it: 300 ×
            ' 8.332 ms = 2.4996 s, shown "2.500", and 600 × 8.332 ms = 4.9992 s, shown "5.000".
            Assert.Equal("8.332", interval.Items(interval.SelectedIndex).ToString())
            ' Post-trigger points are the rest of the 600: 600 - 300 = 300.
            Assert.Equal("300", Find(Of Control)(controller, "PostTrigPoints").Text)
            Assert.Equal("2.500", Find(Of Control)(controller, "PreTrigDuration").Text)
            Assert.Equal("5.000", Find(Of Control)(controller, "TotalDuration").Text)
            ' The logger is disabled by default: its settings are locked until it is enabled.
            Assert.False(Find(Of Control)(controller, "PreTrigPoints").Enabled)
            ' Index 1 of the enable list is saved as logEnable "1". Pump lets the change handlers
            ' unlock the settings before the checks.
            Find(Of BaslerComboBoxAndLabel)(controller, "DataLogEnabled").SelectedIndex = 1
            Pump()
            Assert.Equal("1", domain.GetSettingValue("DataLogSettings.logEnable"))
            Assert.True(Find(Of Control)(controller, "PreTrigPoints").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub SequenceOfEvents_PointsListedUnderTheirHeader_CheckedByTheRecordMask()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "Sequence of Events")
            ' Points sit under header nodes, so the search goes one level below "Configurable
            ' Protection". Single also asserts that each name appears once.
            Dim tree As TreeView = Find(Of TreeView)(controller, "uiSOEPoints")
            Dim header As TreeNode = tree.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Configurable Protection")
            ' The default mask has the bit of binary point 64 set, not that of 72.
            Assert.True(header.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Configurable Protection 1 Trip").Checked)
            Assert.False(header.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Configurable Protection 2 Trip").Checked)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Pss_PowerLevelFollowsTheEnableBox_ModelButtonShowsTheModel()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' Out of test mode, so the power level settings follow the enable box.
            domain.ProgramData.InTestMode = False
            Dim config = OpenScreen(domain, "PSS Configuration")
            Assert.False(Find(Of Control)(config, "PowerLevelGroupThreshold").Enabled)
            ' The box named Enable on this screen stores PSS.PowerLevelEnable, and ticking it
            ' unlocks both threshold and hysteresis.
            Click(Find(Of CheckBox)(config, "Enable"))
            Assert.Equal("1", domain.GetSettingValue("PSS.PowerLevelEnable"))
            Assert.True(Find(Of Control)(config, "PowerLevelGroupThreshold").Enabled)
            Assert.True(Find(Of Control)(config, "PowerLevelGroupHysteresis").Enabled)
            DirectCast(config.View, Form).Close()

            Dim control = OpenScreen(domain, "PSS Control")
            ' The model button opens a non-modal PssModel form, so Pump is enough and exactly one
            ' must be open afterwards.
            Find(Of Button)(control, "PSSControlModel").PerformClick()
            Pump()
            Dim models = Application.OpenForms.OfType(Of PssModel)().ToList()
            Assert.Single(models)
            models(0).Close()
            DirectCast(control.View, Form).Close()
            ' PSS Parameters is only opened and closed, checking that it builds without an
            ' exception.
            DirectCast(OpenScreen(domain, "PSS Parameters").View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub SyncCheck_DisabledModeDisablesTheElementsSettings()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Sync Check (25)")
            Assert.IsType(Of Basler.IXSATRO.DECS_150._25Controller)(controller)
            Assert.False(Find(Of Control)(controller, "SlipFrequency").Enabled)
            Assert.False(Find(Of Control)(controller, "PhaseAngle").Enabled)
            ' Index 1 of the mode list is stored as Prot25.Mode "1" and unlocks the slip, angle
            ' and voltage condition settings.
            Find(Of BaslerComboBoxAndLabel)(controller, "Mode").SelectedIndex = 1
            Pump()
            Assert.Equal("1", domain.GetSettingValue("Prot25.Mode"))
            Assert.True(Find(Of Control)(controller, "SlipFrequency").Enabled)
            Assert.True(Find(Of Control)(controller, "PhaseAngle").Enabled)
            Assert.True(Find(Of Control)(controller, "GenV>BusV").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Modbus_ShowsTheSettings_ABaudRateChosenIsSaved()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "Modbus")
            Assert.IsType(Of ModbusController)(controller)
            ' Defaults of a new file: address 1 and 9600 baud.
            Assert.Equal("1", Find(Of NumericTextBoxAndLabel)(controller, "ModbusAddress").Text)
            Dim baud = Find(Of BaslerComboBoxAndLabel)(controller, "ModbusBaud")
            Assert.Equal("9600", baud.Items(baud.SelectedIndex).ToString())
            ' Modbus.Baud stores the list index, not the rate: choosing entry 2 saves "2".
            baud.SelectedIndex = 2
            Pump()
            Assert.Equal("2", domain.GetSettingValue("Modbus.Baud"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

End Class
