' Each test starts a fresh domain with test mode off, presets any settings it needs, opens one
' settings screen by its tree node name, and checks which controls are enabled, whether the screen
' shows its disabled-function message, and what an edit saves. A screen is closed and opened again
' after a setting changes, so the new state is read when the screen opens. Within one open screen,
' each edit is followed by Pump so queued handlers run before the saved values or enabled flags
' are read back.
Imports Basler.IXSATRO.CustomControls

''' <summary>Settings screens of the plug-in's own controllers, opened from the settings tree with test mode off.</summary>
Public Class ScreenTests

    ''' <summary>
    ''' Takes settings as name/value pairs: each even index is a name and the next index its value,
    ''' so Started("a", "1") saves a=1. An odd count leaves the last name without a value and
    ''' indexes past the end of the array.
    ''' </summary>
    Private Shared Function Started(ParamArray settings() As String) As Domain
        Dim domain As Domain = NewDomain()
        ' Test mode is switched off before any setting is saved, so every screen opened from this
        ' domain starts from that state.
        domain.ProgramData.InTestMode = False
        For i As Integer = 0 To settings.Length - 1 Step 2
            domain.SaveSetting(settings(i), settings(i + 1))
        Next
        Return domain
    End Function

    ''' <summary>
    ''' Returns each named control's Enabled flag in the order the names are passed, so the result
    ''' compares directly with a Boolean array literal.
    ''' </summary>
    Private Shared Function Enabled(controller As BaseController, ParamArray names() As String) As Boolean()
        Return names.Select(Function(n) Find(Of Control)(controller, n).Enabled).ToArray()
    End Function

    ''' <summary>
    ''' True when a control named FuncDisabledMessage is among the view's direct children; the
    ''' search does not go into nested containers. The tests use this to tell whether a screen's
    ''' function is unavailable.
    ''' </summary>
    Private Shared Function Disabled(controller As BaseController) As Boolean
        Return DirectCast(controller.View, Control).Controls.Find("FuncDisabledMessage", False).Any()
    End Function

    <Fact>
    Public Sub AemAnalogInput_IsThereOnlyWithTheAem_AndItsTypeEnablesItsRange()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            Dim controller = OpenScreen(domain, "AEM Analog Input 2")
            ' A new file has no AEM, so input 2's screen opens with its disabled message.
            Assert.True(Disabled(controller))
            DirectCast(controller.View, Form).Close()

            domain.SaveSetting("remoteGroup.Aem", "1")
            controller = OpenScreen(domain, "AEM Analog Input 2")
            Assert.False(Disabled(controller))
            Assert.Equal({True, True, False, False}, Enabled(controller, "InputRangeVoltMin", "InputRangeVoltMax", "InputRangeCurrMin", "InputRangeCurrMax"))
            ' Current chosen on the screen: saved to input 2 alone, and the current range takes over.
            Find(Of BaslerComboBoxAndLabel)(controller, "InputSetupMode").SelectedIndex = 1
            ' Lets the combo box's change handlers run before the saved modes and the range boxes
            ' are read.
            Pump()
            Assert.Equal({"1", "0"}, {domain.GetSettingValue("aemAnalogInput2Group.Mode"), domain.GetSettingValue("aemAnalogInput1Group.Mode")})
            Assert.Equal({False, False, True, True}, Enabled(controller, "InputRangeVoltMin", "InputRangeVoltMax", "InputRangeCurrMin", "InputRangeCurrMax"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub Identification_IsEditableOnlyWithLoadSharing()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            Dim controller = OpenScreen(domain, "Identification")
            Assert.False(Find(Of Control)(controller, "Identification").Enabled)
            DirectCast(controller.View, Form).Close()
            domain.SaveSetting("remoteGroup.Lsm", "1")
            controller = OpenScreen(domain, "Identification")
            Assert.True(Find(Of Control)(controller, "Identification").Enabled)
            ' The typed value is saved straight away, so the setting can be read back without
            ' closing the screen.
            TypeInto(Find(Of NumericTextBoxAndLabel)(controller, "UnitId"), "3")
            Assert.Equal("3", domain.GetSettingValue("identificationGroup.unitId"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub SensChargerPreAlarms_EachChargersAreEditableOnlyForASensCharger()
        Using New DialogCloser()
            ' Charger 2 is a SENS charger (CAN bus type 2), charger 1 none.
            Dim domain As Domain = Started("ecuConfigGroup.BattCharger2", "2")
            Dim controller = OpenScreen(domain, "SENS Battery Charger Pre-Alarms")
            ' The flags come back as charger 1's two boxes followed by charger 2's, so only the
            ' second pair is editable.
            Assert.Equal({False, False, True, True}, Enabled(controller, "SensPreAlarm1ThermalLimit", "SensPreAlarm1LowOutputVoltage",
                                                             "SensPreAlarm2ThermalLimit", "SensPreAlarm2LowOutputVoltage"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub LsmAnalogInput_IsThereOnlyWithLoadSharing_AndItsTypeIsTheLsmInputType()
        Using New DialogCloser()
            Dim domain As Domain = Started()
            Dim controller = OpenScreen(domain, "LSM Analog Input")
            Assert.True(Disabled(controller))
            DirectCast(controller.View, Form).Close()

            domain.SaveSetting("remoteGroup.Lsm", "1")
            controller = OpenScreen(domain, "LSM Analog Input")
            Assert.False(Disabled(controller))
            ' Before the mode is changed, the voltage maximum is editable and the current maximum
            ' is not.
            Assert.Equal({True, False}, Enabled(controller, "Input1VoltMax", "Input1CurrMax"))
            Find(Of BaslerComboBoxAndLabel)(controller, "Input1Mode").SelectedIndex = 1
            Pump()
            ' Picking the combo box's second entry makes the domain report the current input type.
            Assert.Equal(IDGC2020.LsmInputType.Current, domain.LsmInput)
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

End Class
