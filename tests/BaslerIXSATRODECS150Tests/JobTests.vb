''' <summary>
''' The DECS-150's jobs, each through the plug-in's own domain, rules and controllers as the shell starts them
''' (Startup.Initialize / ShowChildForm = File > New), on the database the build made.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub FileNew_OpensMainWindowWithItsSettingsTree()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                Dim tree As TreeView = SettingsTree(domain)
                Assert.Equal({"General Settings", "System Parameters", "Operating Settings"},
                             tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                For Each leaf As TreeNode In AllNodes(tree.Nodes).Where(Function(n) n.Nodes.Count = 0).ToList()
                    Assert.NotNull(OpenScreen(domain, leaf.Text).View)
                Next
                Assert.IsType(Of RatedDataController)(OpenScreen(domain, "Rated Data"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RatedData_GivesGeneratorAndFieldRatings()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' 100 kVA at 480 V: 100000 / (480 * sqrt 3) = 120.28 A.
            Assert.Equal(120.28, domain.GetRatedCurrent(IRegulation.RatingType.Generator), 2)
            Assert.Equal(3.0, domain.GetRatedCurrent(IRegulation.RatingType.Field))
            Assert.Equal(50.0, domain.GetRatedVoltage(IRegulation.RatingType.Field))
            Assert.Equal(480.0, domain.GetRatedVoltage(IRegulation.RatingType.Generator))
            domain.SaveSetting("GenBusConfig.RatedKVA", "200")
            Assert.Equal(240.56, domain.GetRatedCurrent(IRegulation.RatingType.Generator), 2)
        End Using
    End Sub

    <Fact>
    Public Sub SetpointRange_FollowsTheRatingAndClampsTheSetpoint()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' AVR limits 70 % to 110 % of 480 V: 336 V to 528 V.
            domain.SaveSettingByKey(AppCommonKeys.AVRSetpoint, "600")
            domain.UpdateSetpointRangeByKey(AppCommonKeys.AVRSetpoint, AppCommonKeys.RatedOutputVoltage,
                                            AppCommonKeys.AVRSetpointMinLimit, AppCommonKeys.AVRSetpointMaxLimit)
            Assert.Equal(528.0, CDbl(domain.GetSettingValueByKey(AppCommonKeys.AVRSetpoint)))
            domain.SaveSettingByKey(AppCommonKeys.AVRSetpoint, "100")
            domain.UpdateSetpointRangeByKey(AppCommonKeys.AVRSetpoint, AppCommonKeys.RatedOutputVoltage,
                                            AppCommonKeys.AVRSetpointMinLimit, AppCommonKeys.AVRSetpointMaxLimit)
            Assert.Equal(336.0, CDbl(domain.GetSettingValueByKey(AppCommonKeys.AVRSetpoint)))
        End Using
    End Sub

    <Fact>
    Public Sub StyleGates_SecondRegulatorPowerUsbRtd_AndCurrentOutput()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            ' Default style DECS-150-5PAUA2B2S: protection A, controls P, USB power 2, RTD 2, standard output S.
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.SecondAutoRegulation))
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.SecondStageRegulation))
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.Power))
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.USB))
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.RTD))
            Assert.Equal(IDECS_150.CurrentOutputType.S, domain.CurrentOutput)

            domain.SaveSetting("StyleNumber.Protection", "N")
            domain.SaveSetting("StyleNumber.Controls", "N")
            domain.SaveSetting("StyleNumber.Option6", "1")
            domain.SaveSetting("StyleNumber.Option8", "1")
            domain.SaveSetting("StyleNumber.Option9", "R")
            Assert.False(domain.IsFunctionDisabledbyStyle(FunctionListEnum.SecondAutoRegulation))
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.SecondStageRegulation))
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.Power))
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.USB))
            Assert.True(domain.IsFunctionDisabledbyStyle(FunctionListEnum.RTD))
            Assert.Equal(IDECS_150.CurrentOutputType.R, domain.CurrentOutput)
        End Using
    End Sub

    <Fact>
    Public Sub UsbPowerOnlyMode_NeedsAConnection()
        Dim domain As Domain = StartDomain()
        Using New DialogCloser()
            domain.UsbPowerMode = True
            ' Offline the device cannot be in USB-power-only mode.
            Assert.False(domain.DeviceInUsbPowerMode())
        End Using
    End Sub

End Class
