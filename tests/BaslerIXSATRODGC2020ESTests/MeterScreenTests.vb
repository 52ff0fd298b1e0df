Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The DGC-2020ES's status, summary and device screens through the plug-in's controllers as the metering and settings
''' explorers open them, connected to the device stand-in for the live values the rules read.
''' </summary>
Public Class MeterScreenTests

    <Fact>
    Public Sub MeterStatus_AnOverrideLightOnlyWithItsInputAssigned_ReadLive()
        ' ATS on input 1; the battle override unassigned.
        Using sim As DeviceSimulator.Simulator = StartDevice("--value", "393297=01"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
            domain.ProgramData.InTestMode = False
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim meter As BaseMeterController = OpenMeter(domain, "1", GetType(Basler.IXSATRO.DGC_2020ES.MeterStatusController))
                Dim view As Control = DirectCast(meter.View, Control)
                Dim enabled = Function(name As String) Find(Of Control)(view, name).Enabled
                Assert.True(WaitFor(Function() enabled("AutoTransferSwitch")), "ATS")
                Assert.False(enabled("BatlOvride"))
                ' The battle override assigned to input 2 in the live collection (custom reads come once a minute).
                domain.SaveSetting("inputFunctionGroup.battle", "2", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                meter.UpdateViewControls()
                Assert.True(enabled("BatlOvride"))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MeterSummary_DeltaLineToNeutralVoltsOnlyWithTheGroundedDeltaInput_ASinglePhaseBusLacksItsPhases()
        ' Generator delta (7), bus 1 phase AB (0) as metered (Domain's live connections), no grounded delta input.
        Using sim As DeviceSimulator.Simulator = StartDevice("--value", "721000=07", "--value", "721001=00"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            ' Out of test mode, so the screen's rules decide (BaseController.SetEnabled enables everything in test mode).
            domain.ProgramData.InTestMode = False
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim meter As BaseMeterController = OpenMeter(domain, "9", GetType(Basler.IXSATRO.DGC_2020ES.MeterSummaryController))
                Dim view As Control = DirectCast(meter.View, Control)
                Dim enabled = Function() {"GenVoltsAb", "GenVoltsAn", "BusVoltsAb", "BusVoltsBc"}.Select(Function(n) Find(Of Control)(view, n).Enabled).ToArray()
                Assert.True(WaitFor(Function() enabled().SequenceEqual({True, False, True, False})), String.Join(",", enabled()))
                ' The grounded delta input assigned to input 3 in the live collection.
                domain.SaveSetting("inputFunctionGroup.groundedDelta", "3", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                meter.UpdateViewControls()
                Assert.True(WaitFor(Function() enabled().SequenceEqual({True, True, True, False})), String.Join(",", enabled()))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MeterDeviceInfo_ShowsTheFilesStyleNumberAndTheLiveDeviceId_TheCemGroupOnlyWithTheCem()
        ' The device's ID "GEN-7" as ASCII.
        Using sim As DeviceSimulator.Simulator = StartDevice("--value", "458880=47454E2D37"), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                Dim meter As BaseMeterController = OpenMeter(domain, "10", GetType(MeterDeviceInfoController))
                Dim view As Control = DirectCast(meter.View, Control)
                Assert.True(WaitFor(Function() Find(Of Control)(view, "DeviceID").Text = "GEN-7"), Find(Of Control)(view, "DeviceID").Text)
                Assert.Equal(domain.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Offline), Find(Of BaslerMeterValue)(view, "StyleNumber").Value)
                Assert.False(Find(Of Control)(view, "CEMGroup").Enabled)
                domain.SaveSetting("CEMEnabled", "1", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                meter.UpdateViewControls()
                Assert.True(Find(Of Control)(view, "CEMGroup").Enabled)
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>Opens a metering explorer node and returns its controller.</summary>
    Private Shared Function OpenMeter(domain As Domain, address As String, controllerType As Type) As BaseMeterController
        Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
        main.OpenNewView(address, TreeViewCollection.TreeViewLoadType.Metering)
        Pump()
        Dim controllers = domain.MeterControllers.Controllers.Cast(Of BaseMeterController)().ToList()
        Dim found = controllers.FirstOrDefault(Function(c) c.GetType() Is controllerType)
        Assert.True(found IsNot Nothing, String.Join(",", controllers.Select(Function(c) c.GetType().FullName)))
        Return found
    End Function

    Private Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < until
            If condition() Then Return True
            Pump(100)
        End While
        Return condition()
    End Function

End Class
