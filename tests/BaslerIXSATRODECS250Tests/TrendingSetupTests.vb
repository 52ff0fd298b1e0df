Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The Trending setup screen (General Settings > Trending, the plug-in's TrendingConfigController) as the settings tree
''' opens it: its enable is what Metering > Trending asks for before it downloads the trend log.
''' </summary>
Public Class TrendingSetupTests

    <Fact>
    Public Sub Trending_EnabledOnItsScreen_TheTrendLogDownloads()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "decs250-trend-" & Guid.NewGuid().ToString("N"))
        Const Log As String = "Time,Vab" & vbCrLf & "0,480" & vbCrLf
        ' Trending off on the device (its default), its trend log holding two lines.
        Using sim = StartDevice("--value", "402000010=" & String.Concat(Text.Encoding.ASCII.GetBytes(Log).Select(Function(b) b.ToString("X2")))),
              closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                domain.ProgramData.InTestMode = False
                Dim setup = OpenScreen(domain, "Trending")
                Dim enable As BaslerComboBoxAndLabel = Find(Of BaslerComboBoxAndLabel)(setup, "Enable")
                Assert.Equal("Disabled", enable.Items(enable.SelectedIndex).ToString())
                ' Outside test mode the programmable diagnostics are no trended parameter.
                Dim param As BaslerComboBoxAndLabel = Find(Of BaslerComboBoxAndLabel)(setup, "TrendingParamsParam1")
                Assert.DoesNotContain("ProgrammableDiagnostic1", param.Items.Cast(Of Object)().Select(Function(i) i.ToString()))
                enable.SelectedIndex = 1
                Pump()
                Assert.Equal(1, sim.Device.GetValue(600400020UI).Last())
                DirectCast(setup.View, Form).Close()

                closer.Texts.Clear()
                Dim meter = OpenMeter(domain, "Trending")
                Dim download As Button = Find(Of Button)(meter, "Download")
                Assert.True(WaitFor(Function() download.Enabled), "download not enabled while connected")
                closer.FileName = file
                download.PerformClick()
                Assert.True(WaitFor(Function() IO.File.Exists(file & ".log"), 10000), String.Join(" | ", closer.Texts))
                Assert.Equal(Log, IO.File.ReadAllText(file & ".log"))
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
                IO.File.Delete(file & ".log")
            End Try
        End Using
    End Sub

End Class
