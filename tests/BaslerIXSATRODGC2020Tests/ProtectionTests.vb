Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Protection 27, 32, 40Q, 47, 59 and 78 opened from the settings tree as the main window opens them, each with its own
''' rule: the per-unit display and low line scale factor of 27/47/59 (their controllers), the protection style that
''' disables 47, and the ranges 32, 40Q and 78 take from their settings (no controller of their own).
''' </summary>
Public Class ProtectionTests

    Private Shared Function Started(ParamArray settings() As String) As Domain
        Dim domain As Domain = NewDomain()
        domain.ProgramData.InTestMode = False
        For i As Integer = 0 To settings.Length - 1 Step 2
            domain.SaveSetting(settings(i), settings(i + 1))
        Next
        Return domain
    End Function

    ''' <summary>The per-unit text a box shows beside its value (its alternate unit box).</summary>
    Private Shared Function PerUnit(controller As BaseController, name As String) As String
        Return Find(Of NumericTextBoxAndLabel)(controller, name).Controls.Find("uiAltTextBox", True).Single().Text
    End Function

    Private Shared Sub Close(controller As BaseController)
        DirectCast(controller.View, Form).Close()
    End Sub

    <Fact>
    Public Sub Protection27And59_ShowPickupsPerUnitOfRatedSecondaryVolts_AndTheScaleFactorOnlyWithLowLine()
        Using closer As New DialogCloser()
            ' 480 V rated on a 480:120 VT: 120 V secondary.
            Dim domain As Domain = Started("ratedGroup.genVtSecondary", "120", "_27Group.ThreePhasePickup", "108",
                                           "_59Group.ThreePhasePickup", "132")
            Dim uv = OpenScreen(domain, "Undervoltage (27)")
            Dim ov = OpenScreen(domain, "Overvoltage (59)")
            Assert.Equal({"0.900", "1.100"}, {PerUnit(uv, "ThreePhasePickup"), PerUnit(ov, "ThreePhasePickup")})
            ' 27's inhibit frequency per unit of the 60 Hz rated frequency.
            Assert.Equal("0.9000", PerUnit(uv, "ThreePhaseInhibitFreq"))
            Assert.Equal({False, False}, {Find(Of Control)(uv, "ScaleFactorScaleFactor").Enabled, Find(Of Control)(ov, "ScaleFactorScaleFactor").Enabled})
            Close(uv)
            Close(ov)

            ' Low line on input 3, and a 240 V secondary: the scale factors open and the per-unit values follow.
            domain.SaveSetting("inputFunctionGroup.lowLine", "3")
            domain.SaveSetting("ratedGroup.genVtSecondary", "240")
            uv = OpenScreen(domain, "Undervoltage (27)")
            ov = OpenScreen(domain, "Overvoltage (59)")
            Assert.Equal({True, True}, {Find(Of Control)(uv, "ScaleFactorScaleFactor").Enabled, Find(Of Control)(ov, "ScaleFactorScaleFactor").Enabled})
            Assert.Equal({"0.450", "0.550"}, {PerUnit(uv, "ThreePhasePickup"), PerUnit(ov, "ThreePhasePickup")})
            Close(uv)
            Close(ov)
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Protection47_StandardProtectionStyleDisablesTheScreen_EnhancedShowsItsPickupPerUnit()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            Dim controller = OpenScreen(domain, "Phase Imbalance (47)")
            Assert.True(DirectCast(controller.View, Control).Enabled)
            ' 24 V of 480 V rated secondary.
            Assert.Equal("0.050", PerUnit(controller, "Pickup"))
            Assert.False(Find(Of Control)(controller, "ScaleFactor").Enabled)
            Close(controller)

            domain.SaveSetting(Domain.STYLE_NUMER_GEN_PROTECTION_NAME, CStr(CInt(IDGC2020.GenProtectionModes.S)))
            controller = OpenScreen(domain, "Phase Imbalance (47)")
            Assert.False(DirectCast(controller.View, Control).Enabled)
            Close(controller)
        End Using
    End Sub

    <Fact>
    Public Sub Protection32_40_78_APickupTypedInItsRangeIsSaved_OneOutsideIsRefused()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            For Each screen In {("Reverse Power (32)", "_32Group.Pickup", "15", "101"),
                                ("Loss of Excitation (40Q)", "_40Group.Pickup", "35", "150"),
                                ("Vector Shift (78)", "_78Group.Pickup", "12.5", "25")}
                Dim controller = OpenScreen(domain, screen.Item1)
                Dim pickup As NumericTextBoxAndLabel = Find(Of NumericTextBoxAndLabel)(controller, "Pickup")
                TypeInto(pickup, screen.Item3)
                Assert.Equal(screen.Item3, domain.GetSettingValue(screen.Item2))
                TypeInto(pickup, screen.Item4)
                Assert.Equal(screen.Item3, domain.GetSettingValue(screen.Item2))
                Close(controller)
            Next
        End Using
    End Sub

End Class
