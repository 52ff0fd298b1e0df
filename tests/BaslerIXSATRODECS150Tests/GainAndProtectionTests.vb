''' <summary>The FCR gains and field overvoltage screens of the settings tree.</summary>
Public Class FcrGainTests

    <Fact>
    Public Sub FcrGains_RecommendedKaFollowsTheFieldAndPowerInputVoltages()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            Dim controller = OpenScreen(domain, "FCR Gains")
            Assert.IsType(Of FCRGainController)(controller)
            ' No-load field voltage 10 V, power input 20 V: Ka = 10 / (1.35 * 20).
            Dim recommended = Find(Of Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel)(controller, "FCRRecommendedKa")
            Assert.Equal(10 / 27, CDbl(recommended.DeviceData), 3)
            DirectCast(controller.View, Form).Close()
            ' A power input of 40 V halves it.
            domain.SaveSetting("SystemConfig.PowerInputVoltage", "40")
            controller = OpenScreen(domain, "FCR Gains")
            recommended = Find(Of Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel)(controller, "FCRRecommendedKa")
            Assert.Equal(10 / 54, CDbl(recommended.DeviceData), 3)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub FieldOvervoltage_ADisabledGroupLocksItsSettings()
        Using New DialogCloser()
            Dim domain As Domain = StartDomain()
            domain.ProgramData.InTestMode = False
            Dim controller = OpenScreen(domain, "Field Overvoltage")
            Assert.IsType(Of FieldOVController)(controller)
            ' The secondary group is disabled by default, the primary enabled.
            Assert.True(Find(Of Control)(controller, "PrimaryPickup").Enabled)
            Assert.False(Find(Of Control)(controller, "SecondaryPickup").Enabled)
            Assert.False(Find(Of Control)(controller, "SecondaryActDelay").Enabled)
            Find(Of Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel)(controller, "SecondaryMode").SelectedIndex = 1
            Pump()
            Assert.Equal("1", domain.GetSettingValue("FieldOV.SecondaryMode"))
            Assert.True(Find(Of Control)(controller, "SecondaryPickup").Enabled)
            Assert.True(Find(Of Control)(controller, "SecondaryActDelay").Enabled)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

End Class
