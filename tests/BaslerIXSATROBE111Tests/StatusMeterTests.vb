' Checks the meters that show live device state. Each test starts a domain, writes live values
' with SaveRTSetting before the meter opens: label texts, the "AllBitsBitmap" bit field built by
' BitsWith, and analog output parameter selections. It then opens the meter through
' FaultRecordTests.OpenMeter and reads the LED states and captions of the named controls. The
' motor status test also writes a style number to the settings file first. Every test closes its
' form inside the DialogCloser block.
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities

''' <summary>
''' The BE1-11's indicator status and motor status meters (LEDs lit from the live bit field by the binary points their
''' controllers name) and its remote analog input and output meters, as the main window's metering tree opens them.
''' </summary>
Public Class StatusMeterTests

    <Fact>
    Public Sub IndicatorStatus_EachLightFollowsItsPoint_CaptionedByItsLiveLabel()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Only Indicator 3 gets a live label, so Indicator 4 shows its default caption
            ' "INDICATOR 4" and not a blank one.
            domain.SaveRTSetting("IndicatorLabels.Indicator3", "TRIP")
            domain.SaveRTSetting("AllBitsBitmap", BitsWith(4418))
            Dim meter = FaultRecordTests.OpenMeter(domain, "Indicator Status")
            Dim led3 = Find(Of BaslerLEDAndLabel)(meter, "IndicatorStatusLEDsIndicator3")
            ' LEDState 1 is lit and 0 is dark; only one point is set in the bit field, so each
            ' light is lit by its own point alone.
            Assert.Equal(1, led3.LEDState)
            Assert.Equal("TRIP", led3.Description)
            Assert.Equal(0, Find(Of BaslerLEDAndLabel)(meter, "IndicatorStatusLEDsIndicator4").LEDState)
            Assert.Equal("INDICATOR 4", Find(Of BaslerLEDAndLabel)(meter, "IndicatorStatusLEDsIndicator4").Description)
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub MotorStatus_TheRtdAlarmLightsOnAnyRtdPickup()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' The style number goes to the settings file through SaveSetting, not to the live
            ' values, and is written before the meter is opened.
            domain.SaveSetting("StyleNumber.StyleNumber", "BE1-11mM1E1N1P0A0N000")
            ' RTD 4 picked up (the light's own point is RTD 1's) and the motor running.
            domain.SaveRTSetting("AllBitsBitmap", BitsWith(3489, 3366))
            Dim meter = FaultRecordTests.OpenMeter(domain, "Motor Status")
            ' This light is lit even though RTD 1's point, the one it names, is clear.
            Assert.Equal(1, Find(Of BaslerLEDAndLabel)(meter, "MotorStausLEDSRTDAlarm").LEDState)
            Assert.Equal(1, Find(Of BaslerLEDAndLabel)(meter, "MotorStausLEDSMotorRunning").LEDState)
            ' Stopped and overload stay dark because their points are not among the bits set here.
            Assert.Equal(0, Find(Of BaslerLEDAndLabel)(meter, "MotorStausLEDSMotorStopped").LEDState)
            Assert.Equal(0, Find(Of BaslerLEDAndLabel)(meter, "MotorStausLEDSOverload").LEDState)
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub RemoteAnalogInputs_EachInputIsDescribedByItsLiveLabel()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' The key "Label2-3" reaches the control Module2Input3, while the unlabelled
            ' Module1Input3 falls back to "ANALOG 1-3".
            domain.SaveRTSetting("AnalogInputLabels.Label2-3", "OIL TEMP")
            Dim meter = FaultRecordTests.OpenMeter(domain, "Remote Analog Inputs")
            Assert.Equal("OIL TEMP", Find(Of BaslerMeterValue)(meter, "Module2Input3").Description)
            Assert.Equal("ANALOG 1-3", Find(Of BaslerMeterValue)(meter, "Module1Input3").Description)
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

    <Fact>
    Public Sub RemoteAnalogOutputs_EachOutputIsDescribedByTheParameterItSends_AnUnlistedOneShownRaw()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Configs map four per module: 6 gives module (6-1)\4+1 = 2, output (6-1) Mod 4+1 = 2,
            ' and 3 gives module 1, output 3.
            domain.SaveRTSetting("AnalogOutputConfig6.ParamSelection", "61")
            domain.SaveRTSetting("AnalogOutputConfig3.ParamSelection", "7")
            Dim meter = FaultRecordTests.OpenMeter(domain, "Remote Analog Outputs")
            Assert.Equal("Thermal Capacity", Find(Of BaslerMeterValue)(meter, "Module2Output2").Description)
            Assert.Equal("Invalid Selection: 7", Find(Of BaslerMeterValue)(meter, "Module1Output3").Description)
            ' Output 1 is given no selection and shows "Phase A Current".
            Assert.Equal("Phase A Current", Find(Of BaslerMeterValue)(meter, "Module1Output1").Description)
            DirectCast(meter.View, Form).Close()
        End Using
    End Sub

End Class
