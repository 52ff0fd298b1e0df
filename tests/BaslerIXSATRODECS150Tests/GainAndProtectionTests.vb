''' <summary>The gain, protection and limiter screens of the settings tree: FCR gains, field overvoltage, 27/59/81, configurable protection and the UEL limiter.</summary>
Public Class GainAndProtectionTests

    <Fact>
    Public Sub FcrGains_RecommendedKaFollowsTheFieldAndPowerInputVoltages()
        ' Dialogs raised while a screen opens are closed, so the test does not wait on a message
        ' box.
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "FCR Gains")
            Assert.IsType(Of FCRGainController)(controller)
            ' No-load field voltage 10 V, power input 20 V: Ka = 10 / (1.35 * 20).
            Dim recommended = Find(Of Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel)(controller, "FCRRecommendedKa")
            ' 10 / (1.35 × 20) = 10 / 27 ≈ 0.370, compared to 3 decimal places.
            Assert.Equal(10 / 27, CDbl(recommended.DeviceData), 3)
            DirectCast(controller.View, Form).Close()
            ' A power input of 40 V halves it.
            domain.SaveSetting("SystemConfig.PowerInputVoltage", "40")
            ' The screen is reopened so the recommendation is worked out again from the saved
            ' power input.
            controller = OpenScreen(domain, "FCR Gains")
            recommended = Find(Of Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel)(controller, "FCRRecommendedKa")
            ' 10 / (1.35 × 40) = 10 / 54 ≈ 0.185, half the earlier value.
            Assert.Equal(10 / 54, CDbl(recommended.DeviceData), 3)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub FieldOvervoltage_ADisabledGroupLocksItsSettings()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' Test mode is switched off before the screen opens, as in the other tests of locked
            ' groups.
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Field Overvoltage")
            Assert.IsType(Of FieldOVController)(controller)
            ' The secondary group is disabled by default, the primary enabled.
            Assert.True(Find(Of Control)(controller, "PrimaryPickup").Enabled)
            Assert.False(Find(Of Control)(controller, "SecondaryPickup").Enabled)
            Assert.False(Find(Of Control)(controller, "SecondaryActDelay").Enabled)
            ' Choosing mode index 1 enables the secondary group; Pump lets the change reach the
            ' setting and the lock states.
            Find(Of Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel)(controller, "SecondaryMode").SelectedIndex = 1
            Pump()
            ' The combo's index is stored as text in FieldOV.SecondaryMode.
            Assert.Equal("1", domain.GetSettingValue("FieldOV.SecondaryMode"))
            Assert.True(Find(Of Control)(controller, "SecondaryPickup").Enabled)
            ' The delay unlocks together with the pickup.
            Assert.True(Find(Of Control)(controller, "SecondaryActDelay").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub VoltageAndFrequencyProtection_EachScreenOpensAndItsModeUnlocksItsGroup()
        Using closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            domain.ProgramData.InTestMode = False
            ' Each entry pairs the tree text with the expected controller type and the section its
            ' settings are stored under; the section need not match the text, as Frequency81
            ' shows.
            For Each screen In {New With {.Text = "Undervoltage (27)", .Type = GetType(Basler.IXSATRO.DECS_150._27Controller), .Section = "Undervoltage"},
                                New With {.Text = "Overvoltage (59)", .Type = GetType(Basler.IXSATRO.DECS_150._59Controller), .Section = "Overvoltage"},
                                New With {.Text = "Frequency (81)", .Type = GetType(Basler.IXSATRO.DECS_150._81Controller), .Section = "Frequency81"}}
                Dim controller = OpenScreen(domain, screen.Text)
                Assert.IsType(screen.Type, controller)
                ' The secondary group starts disabled; enabling its mode unlocks its pickup.
                Assert.False(Find(Of Control)(controller, "SecondaryPickup").Enabled)
                Find(Of Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel)(controller, "SecondaryMode").SelectedIndex = 1
                Pump()
                ' The setting name is built from the section, so for the 81 screen it is
                ' Frequency81.SecondaryMode.
                Assert.Equal("1", domain.GetSettingValue(screen.Section & ".SecondaryMode"))
                Assert.True(Find(Of Control)(controller, "SecondaryPickup").Enabled)
                ' Each screen is closed before the next one opens.
                DirectCast(controller.View, Form).Close()
            Next
            ' The database holds every row the screens read: no message opened.
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurableProtection_ASetupParameterTheListDoesNotOfferFallsBackToTheFirst()
        Using closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            ' Parameter 5 (Bus Vab) is not in the screen's list; 8 (Gen Hz) is.
            domain.SaveSetting("ConfigProt1.ParamSelection", "5")
            domain.SaveSetting("ConfigProt2.ParamSelection", "8")
            Dim controller = OpenScreen(domain, "Configurable Protection 1")
            Assert.IsType(Of ConfigProtectionController)(controller)
            ' Opening the screen replaces the selection that is not offered with "0", the first
            ' entry in the list.
            Assert.Equal("0", domain.GetSettingValue("ConfigProt1.ParamSelection"))
            DirectCast(controller.View, Form).Close()
            controller = OpenScreen(domain, "Configurable Protection 2")
            ' A selection that the list offers is kept unchanged.
            Assert.Equal("8", domain.GetSettingValue("ConfigProt2.ParamSelection"))
            ' With parameter 8 selected, the fourth element's threshold is shown.
            Assert.True(Find(Of Control)(controller, "ElementThreshold4Threshold").Visible)
            DirectCast(controller.View, Form).Close()
            ' The database holds every row the screens read: no message opened.
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub UelLimiter_ShowsTheFileValuesWithinTheDatabaseRangesAndSavesAnEdit()
        Using closer As New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "UEL")
            Assert.IsType(Of UELimiterController)(controller)
            Dim exponent = Find(Of Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel)(controller, "VoltageDependency")
            ' The value 2 comes from the settings, and the maximum of 3 comes from the database
            ' range for this control.
            Assert.Equal(2.0, CDbl(exponent.DeviceData))
            Assert.Equal(3.0, CDbl(exponent.DeviceNumMax))
            ' Writing the text alone does not save it; ValidateChildren commits the edit and Pump
            ' lets the save run.
            exponent.DeviceData = "1.5"
            exponent.ValidateChildren()
            Pump()
            ' The edit is saved under DecsLimiters.UelVoltageDependency, a name that differs from
            ' the control's.
            Assert.Equal(1.5, CDbl(domain.GetSettingValue("DecsLimiters.UelVoltageDependency")))
            DirectCast(controller.View, Form).Close()
            ' No message was raised, so every value lay within its database range.
            Assert.Empty(closer.Texts)
        End Using
    End Sub

End Class
