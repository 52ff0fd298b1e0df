' Opens the PCS-250 summary screens in a new settings file and checks the LEDs and mode labels
' they show. A test changes settings with SaveSetting, then calls Refresh so the controller
' updates its controls and queued messages run before Led reads the state of a named
' SummaryLEDAndLabel. One test instead searches the log file for summary errors, counting only
' lines written after a baseline taken before any screen opens. Each test keeps a DialogCloser
' around its work and closes the main window in Finally, so a failed assertion leaves no window
' open for the next test.
Imports Basler.IXSATRO.CustomControls

''' <summary>The PCS-250's summary screens: each element's LED and mode label from its settings.</summary>
Public Class SummaryTests

    ''' <summary>
    ''' Finds the named SummaryLEDAndLabel among the controller's controls and returns only its
    ''' state, so tests compare it against SummaryLEDStates values.
    ''' </summary>
    Private Shared Function Led(controller As BaseController, name As String) As SummaryLEDState.SummaryLEDStates
        Return Find(Of SummaryLEDAndLabel)(controller, name).SummaryLEDState
    End Function

    ''' <summary>As a changed setting updates an open screen: its controller updates its controls (SetLEDS).</summary>
    Private Shared Sub Refresh(controller As BaseController)
        ' Each test calls this after SaveSetting so the next LED read reflects the new value; the
        ' Pump lets the window messages that the update queues run before the assertion.
        controller.UpdateViewControls()
        Pump()
    End Sub

    <Fact>
    Public Sub Summaries_OpenAndShowEveryElementWithoutErrors()
        ' The errors the summary controllers log (Log.Error, one for each element they cannot find) are read
        ' back from the log file.
        Dim file = Basler.TracerX.Logger.DefaultBinaryFile
        ' The file is opened before the baseline count so that its path is ready to read.
        file.Open()
        Dim domain As Domain = OpenNew()
        ' The baseline: only lines appended after it are searched, so errors written to the same
        ' log by earlier tests do not count.
        Dim before As Integer = System.IO.File.ReadAllLines(file.FullPath).Length
        Using New DialogCloser()
            Try
                ' Nine screens, each opened in turn in the same window.
                For Each name As String In {"General Summary", "System Summary", "Protection Summary", "Current Protection Summary",
                                            "Voltage Protection Summary", "Frequency Protection Summary", "Power Protection Summary",
                                            "Control Summary", "Alarm Summary"}
                    Assert.NotNull(OpenScreen(domain, name))
                Next
                ' A line counts only when it holds both " Error " with its spaces and "Summary";
                ' errors from other components are ignored.
                Dim errors = System.IO.File.ReadAllLines(file.FullPath).Skip(before).Where(Function(l) l.Contains(" Error ") AndAlso l.Contains("Summary")).ToList()
                ' The failure message lists every matching line, one per row.
                Assert.True(errors.Count = 0, String.Join(Environment.NewLine, errors))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AlarmSummary_EachBreakerAlarmLightSitsBesideItsOwnMode()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim alarms = OpenScreen(domain, "Alarm Summary")
                For Each n As String In {"1", "2", "3"}
                    ' The LED and its mode label are looked up by the same number, for example
                    ' uiBreakerAlarm2LED and uiBreakerAlarm2Mode.
                    Dim led = Find(Of SummaryLEDAndLabel)(alarms, "uiBreakerAlarm" & n & "LED")
                    ' DirectCast throws if the LED's direct parent is not a TableLayoutPanel,
                    ' which also fails the test.
                    Dim table = DirectCast(led.Parent, TableLayoutPanel)
                    ' Equal row numbers put the LED on its own mode's row; the columns are not
                    ' checked.
                    Assert.Equal(table.GetRow(Find(Of Control)(alarms, "uiBreakerAlarm" & n & "Mode")), table.GetRow(led))
                Next
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ControlSummary_LegendColoursFollowTheirDescriptions()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim control = OpenScreen(domain, "Control Summary")
                ' Description and state are checked separately: the legend's text and its colour
                ' must agree.
                Assert.Equal("Disabled by Setting, Mode Enabled", Find(Of SummaryLEDAndLabel)(control, "uiLegend2").Description)
                Assert.Equal(SummaryLEDState.SummaryLEDStates.DisabledBySetting, Led(control, "uiLegend2"))
                Assert.Equal("Disabled by Mode, Setting Enabled", Find(Of SummaryLEDAndLabel)(control, "uiLegend3").Description)
                Assert.Equal(SummaryLEDState.SummaryLEDStates.DisabledByMode, Led(control, "uiLegend3"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AlarmSummary_BreakerAlarmWithATypeButNoThreshold_IsRed_AndDemandsNeedTheirInterval()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim controller = OpenScreen(domain, "Alarm Summary")
                ' In a new file the first breaker alarm has no type, so its LED shows None.
                Assert.Equal(SummaryLEDState.SummaryLEDStates.None, Led(controller, "uiBreakerAlarm1LED"))
                ' Type "1" alone gives Red with mode "Duty"; adding threshold "1000" turns it
                ' Green, so Red here means in use but not set.
                domain.SaveSetting("BreakerMonitoring.Alarm1Type", "1")
                Refresh(controller)
                Assert.Equal(SummaryLEDState.SummaryLEDStates.Red, Led(controller, "uiBreakerAlarm1LED"))
                Assert.Equal("Duty", Find(Of Control)(controller, "uiBreakerAlarm1Mode").Text)
                domain.SaveSetting("BreakerMonitoring.Alarm1Threshold", "1000")
                Refresh(controller)
                Assert.Equal(SummaryLEDState.SummaryLEDStates.Green, Led(controller, "uiBreakerAlarm1LED"))

                ' A demand alarm lights only with both its level and its interval set.
                domain.SaveSetting("Demands.CurrentPhase", "5")
                Refresh(controller)
                Assert.Equal(SummaryLEDState.SummaryLEDStates.Green, Led(controller, "uiPhaseCurrentLED"))
                domain.SaveSetting("Demands.IntervalPhase", "0")
                Refresh(controller)
                Assert.Equal(SummaryLEDState.SummaryLEDStates.None, Led(controller, "uiPhaseCurrentLED"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VoltageSummary_59XElementShowsItsOwnModeAndPickup()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim controller = OpenScreen(domain, "Voltage Protection Summary")
                ' 59X-1 on (mode 1, 3V0) without a pickup: in use but not set.
                domain.SaveSetting("_59XX1.Mode.Group0", "1")
                Refresh(controller)
                Assert.Equal(SummaryLEDState.SummaryLEDStates.Red, Led(controller, "ui59X_1LED"))
                Assert.Equal("3V0", Find(Of Control)(controller, "ui59X_1Mode").Text)
                domain.SaveSetting("_59XX1.Pickup.Group0", "130")
                Refresh(controller)
                Assert.Equal(SummaryLEDState.SummaryLEDStates.Green, Led(controller, "ui59X_1LED"))
                ' The 59P-1 element's settings are not the 59X-1 ones.
                Assert.Equal(SummaryLEDState.SummaryLEDStates.None, Led(controller, "ui59P_1LED"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ControlSummary_LockoutAndSyncCheckFollowTheirModes()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim control = OpenScreen(domain, "Control Summary")
                ' Only the second lockout's mode is set, so ui86_1LED stays None while ui86_2LED
                ' turns Green.
                domain.SaveSetting("_86_2.Mode", "1")
                Refresh(control)
                Assert.Equal(SummaryLEDState.SummaryLEDStates.None, Led(control, "ui86_1LED"))
                Assert.Equal(SummaryLEDState.SummaryLEDStates.Green, Led(control, "ui86_2LED"))

                ' A second screen is opened while Control Summary stays open; Refresh is called on
                ' this controller, since its LED is the one read.
                Dim voltage = OpenScreen(domain, "Voltage Protection Summary")
                ' The sync-check mode alone turns its LED Red, the in-use-but-not-set state seen
                ' for the other elements.
                domain.SaveSetting("_25.Mode", "1")
                Refresh(voltage)
                Assert.Equal(SummaryLEDState.SummaryLEDStates.Red, Led(voltage, "ui25LED"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Summaries_NewFile_ShowThePowerAndDifferentialGroupsOfEnabledElements()
        ' The PCS-250's style enables 32-1, 32-2 and 87, so their groups and LEDs show once the screen is open.
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                ' "Protection Summary" appears in both loops because it shows the power and the
                ' differential groups together.
                For Each name As String In {"Power Protection Summary", "Protection Summary"}
                    Dim controller = OpenScreen(domain, name)
                    ' Visible is true only if the control and its parents are shown; the screen
                    ' name is the failure message.
                    Assert.True(Find(Of Control)(controller, "uiPowerGroup").Visible, name)
                    Assert.True(Find(Of SummaryLEDAndLabel)(controller, "ui32_1LED").Visible, name)
                    Assert.True(Find(Of SummaryLEDAndLabel)(controller, "ui32_2LED").Visible, name)
                Next
                For Each name As String In {"Current Protection Summary", "Protection Summary"}
                    Dim controller = OpenScreen(domain, name)
                    Assert.True(Find(Of Control)(controller, "uiCurrentDifferentialGroup").Visible, name)
                    Assert.True(Find(Of SummaryLEDAndLabel)(controller, "ui87_1LED").Visible, name)
                Next
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

End Class
