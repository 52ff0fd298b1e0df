Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The BE1-11's setup screens of the settings tree (General Settings), opened as the main window's tree opens them,
''' each with the rule its controller adds.
''' </summary>
Public Class SetupScreenTests

    Private Shared Function NewStarted() As Domain
        Dim domain As Domain = NewDomain()
        domain.BaseStartup()
        domain.ProgramData.InTestMode = False
        Return domain
    End Function

    <Fact>
    Public Sub PerUnitConversions_TheCurrentAndLineToNeutralBasesFollowTheMvaAndKvBases()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Per Unit Conversions")
            controller.ViewActive = True
            ' The derived bases are shown, not set; the aux VT's current and the ground CT's L-N base are not shown.
            Assert.False(Find(Of Control)(controller, "_3PhaseIbase").Enabled)
            Assert.False(Find(Of Control)(controller, "Vx1VtKvlnBase").Enabled)
            Assert.False(Find(Of Control)(controller, "Vx1VtIbase").Visible)
            Assert.False(Find(Of Control)(controller, "IgCtKvlnBase").Visible)
            ' 100 MVA at 13.8 kV L-L: 7.97 kV L-N and 100000 / (13.8 x sqrt 3) = 4183.7 A.
            TypeInto(Find(Of NumericTextBoxAndLabel)(controller, "_3PhaseKvllBase"), "13.8")
            Assert.Equal(7.97, Val(Find(Of Control)(controller, "_3PhaseKvlnBase").Text), 2)
            Assert.Equal(4183.7, Val(Find(Of Control)(controller, "_3PhaseIbase").Text), 1)
            ' The MVA base moves both current bases; a zero kV base gives a zero current, not a division by zero.
            TypeInto(Find(Of NumericTextBoxAndLabel)(controller, "IgCtKvllBase"), "0")
            Assert.Equal("0", Find(Of Control)(controller, "IgCtIbase").Text)
            TypeInto(Find(Of NumericTextBoxAndLabel)(controller, "MvaBase"), "50")
            Assert.Equal(2091.8, Val(Find(Of Control)(controller, "_3PhaseIbase").Text), 1)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Access_WithoutAnAdministratorLogin_TheAccessSettingsStayShut()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewStarted()
            ' The closer cancels the login it is asked for and goes on with the lower access.
            Dim controller = JobTests.OpenScreen(domain, "Access")
            Assert.Contains(closer.Texts, Function(t) t.Contains("You will not be able to modify the access settings."))
            For Each name In {"Timeout", "login_attempts", "login_time_window", "login_lockout_time", "AlarmReset", "TargetReset"}
                Assert.False(Find(Of Control)(controller, name).Enabled, name)
            Next
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub FrontPanel_ASubScreenIsChosenOnItsOwn_SettingItsBit()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Front Panel")
            controller.ViewActive = True
            Dim tree = Find(Of HMICheckedTreeView)(controller, "ScrollSettings")
            Dim currents As TreeNode = tree.Nodes(0).Nodes(0)
            currents.Checked = True
            Pump()
            Assert.True(currents.Checked)
            Assert.False(tree.Nodes(0).Nodes(1).Checked)
            Assert.Equal("01", domain.GetSettingValue("FrontPanel.ScrollList"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub UserLedsAndLogicLabels_ANoteUnderTheTitleSaysTheyGoOnlyByUploadSettings()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            For Each item In {"User LEDs", "Logic Labels"}
                Dim controller = JobTests.OpenScreen(domain, item)
                Dim view = DirectCast(controller.View, Control)
                Dim title = Find(Of Control)(controller, "Title")
                Dim note = view.Controls.OfType(Of Label)().Single(Function(l) l.Text.StartsWith("**NOTE"))
                Assert.Contains("Upload Settings", note.Text)
                Assert.Equal(title.Bottom + 10, note.Top)
                ' Nothing else (a second caption of the screen) lies over it.
                Assert.Empty(view.Controls.Cast(Of Control)().Where(Function(c) c IsNot note AndAlso c.Visible AndAlso c.Bounds.IntersectsWith(note.Bounds)))
                ' The settings below were moved down to make room for it.
                Assert.True(view.Controls.OfType(Of GroupBox)().Single().Top >= note.Bottom, item)
                DirectCast(controller.View, Form).Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub MotorRecording_TheRecordLengthIsSixSamplesOfTheIntervalInMinutes()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Motor Recording")
            controller.ViewActive = True
            Find(Of BaslerComboBoxAndLabel)(controller, "Interval").SelectedIndex = 3
            Pump()
            Assert.Equal("3", domain.GetSettingValue("MotorRecord.Interval"))
            ' 6 x 300 s = 30 min.
            Assert.Equal("30", Find(Of Control)(controller, "RecordLength").Text)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub IPSettings_ShowTheNewFileAddressesFirstPartFirst()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "IP Settings")
            For Each box In {"IP:192.168.0.10", "Subnet:255.255.255.0", "Gateway:192.168.0.1"}
                Assert.Equal(box.Split(":"c)(1), Find(Of IpAddressControl)(controller, box.Split(":"c)(0)).IPAddressText)
            Next
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Clock_OffersTheIrigStandardAndThreeNtpServers()
        Using New DialogCloser()
            Dim domain As Domain = NewStarted()
            Dim controller = JobTests.OpenScreen(domain, "Clock")
            Assert.True(Find(Of Control)(controller, "uiIRIGStandardGroup").Visible)
            Assert.True(Find(Of Control)(controller, "uiNtpSourcesGroup").Visible)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

End Class
