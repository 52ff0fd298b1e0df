Imports Basler.IXSATRO.CustomControls

''' <summary>The PCS-250's protection screens as its settings tree opens them.</summary>
Public Class ProtectionTests

    <Fact>
    Public Sub VoltsPerHertz_ShowsEveryBoxsSetting_AndItsPrimaryUnitsFollowTheMode()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                domain.SaveSetting("_24.DTTime10", "750")
                Dim controller = OpenScreen(domain, "24 Volts/Hertz")
                Assert.IsType(Of Basler.IXSATRO.PCS_250._24Controller)(controller)
                Assert.Empty(closer.Texts)
                ' Every box of the screen shows its setting of the active group.
                Assert.Equal("750", Find(Of NumericTextBoxAndLabel)(controller, "uiDTTime1").Text)
                Assert.Equal("1.0", Find(Of NumericTextBoxAndLabel)(controller, "uiITTimeDial").Text)
                Assert.Equal("(M-1)^0.5", Find(Of BaslerComboBoxAndLabel)(controller, "uiITCurve").Text)

                ' Primary display: the alarm threshold always, the pickups only while the element is on.
                domain.SaveSetting("ThresholdDisplayMode", "1")
                controller.UpdateViewControls()
                Assert.Equal(ProgramData.PrimaryUnitFormat, Find(Of NumericTextBoxAndLabel)(controller, "uiAlarmThreshold").UnitFormat)
                Assert.Equal(ProgramData.SecondaryUnitFormat, Find(Of NumericTextBoxAndLabel)(controller, "uiITPickup").UnitFormat)
                domain.SaveSetting("_24.Mode0", "1")
                controller.UpdateViewControls()
                Assert.Equal(ProgramData.PrimaryUnitFormat, Find(Of NumericTextBoxAndLabel)(controller, "uiITPickup").UnitFormat)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

End Class
