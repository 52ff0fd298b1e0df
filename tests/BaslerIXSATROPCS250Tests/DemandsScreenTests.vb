' Checks that the Demands screen, opened from the settings tree, disables each threshold whose
' demand interval is zero and converts thresholds to primary units when the display mode asks for
' it. Each test saves settings through the domain, calls UpdateViewControls so the screen re-reads
' them, and then inspects the named numeric boxes. An empty DialogCloser.Texts at the end shows
' that no message box came up along the way.
Imports Basler.IXSATRO.CustomControls

''' <summary>The Demands screen (DemandsController over its generated view) as the settings tree opens it.</summary>
Public Class DemandsScreenTests

    ''' <summary>
    ''' Looks up a numeric box on the controller's view by its control name, using the shared Find
    ''' helper.
    ''' </summary>
    Private Shared Function Box(controller As BaseController, name As String) As NumericTextBoxAndLabel
        Return Find(Of NumericTextBoxAndLabel)(controller, name)
    End Function

    <Fact>
    Public Sub Demands_AZeroIntervalLocksTheThresholdsItDrives()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            ' Started without the shell's "testmode" argument (test mode enables every control).
            domain.ProgramData.InTestMode = False
            Try
                Dim controller = OpenScreen(domain, "Demands")
                Assert.IsType(Of DemandsController)(controller)
                ' These six boxes share the phase interval. The neutral and negative-sequence
                ' currents each have their own interval.
                Dim phaseDriven = {"CurrentPhase", "RealPowerForward", "RealPowerReverse", "ReactivePowerForward", "ReactivePowerReverse", "ApparentPowerSPos"}
                ' All eight boxes must be enabled before any interval is zeroed, so each later
                ' False can only come from the interval that was just changed.
                Assert.All(phaseDriven.Concat({"CurrentNeutral", "CurrentNegSeq"}), Sub(n) Assert.True(Box(controller, n).Enabled, n))

                ' The phase interval drives the phase current and every power threshold, the others one current each.
                domain.SaveSetting("Demands.IntervalPhase", "0")
                ' Each save is followed by UpdateViewControls so that the asserted Enabled states
                ' reflect the interval just written.
                controller.UpdateViewControls()
                Assert.All(phaseDriven, Sub(n) Assert.False(Box(controller, n).Enabled, n))
                Assert.True(Box(controller, "CurrentNeutral").Enabled AndAlso Box(controller, "CurrentNegSeq").Enabled)
                domain.SaveSetting("Demands.IntervalNeutral", "0")
                controller.UpdateViewControls()
                Assert.False(Box(controller, "CurrentNeutral").Enabled)
                Assert.True(Box(controller, "CurrentNegSeq").Enabled)
                domain.SaveSetting("Demands.IntervalNegSeq", "0")
                controller.UpdateViewControls()
                Assert.False(Box(controller, "CurrentNegSeq").Enabled)
                Assert.Empty(closer.Texts)
            Finally
                ' Test mode is switched back on whatever the outcome, before the main window is
                ' closed.
                domain.ProgramData.InTestMode = True
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Demands_PrimaryThresholdsTakeThePhaseCT_AndPowersAlsoThePhaseVT()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                domain.SaveSetting("ThreePhaseBus1.CtPrimary", "200")
                domain.SaveSetting("ThreePhaseBus1.PtPrimary", "60")
                domain.SaveSetting("Demands.CurrentNeutral", "5")
                domain.SaveSetting("Demands.RealPowerForward", "10")
                Dim controller = OpenScreen(domain, "Demands")
                ' The text is parsed with the invariant culture, so the check compares the number
                ' and not its formatting.
                Assert.Equal(5.0, Double.Parse(Box(controller, "CurrentNeutral").Text, Globalization.CultureInfo.InvariantCulture))
                Assert.Equal("Secondary A", Box(controller, "CurrentNeutral").Unit)

                ' Display mode 1 switches the thresholds to primary units, as the unit labels
                ' asserted below confirm.
                domain.SaveSetting("ThresholdDisplayMode", "1")
                controller.UpdateViewControls()
                Dim current = Box(controller, "CurrentNeutral"), power = Box(controller, "RealPowerForward")
                Assert.Equal("Primary A", current.Unit)
                ' The neutral current uses the phase CT ratio: 5 secondary A × 200 = 1000 primary
                ' A.
                Assert.Equal(1000.0, Double.Parse(current.Text, Globalization.CultureInfo.InvariantCulture))
                Assert.Equal("Primary W", power.Unit)
                ' Power is scaled by both ratios: 10 × 200 (CT) × 60 (VT) = 120000 primary W.
                Assert.Equal(120000.0, Double.Parse(power.Text, Globalization.CultureInfo.InvariantCulture))
                Assert.Empty(closer.Texts)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

End Class
