Imports System.IO

''' <summary>
''' The check before a shell command (010 BaseDomain.ProcessShellCommand) on a new file with Generator Protection >
''' Phase Sequence (47) open in the main window, as its tree opens it: only the box being edited is checked.
''' </summary>
Public Class CommandValidationTests

    Private Shared Function Open47(ByRef domain As Domain) As BaseController
        Dim startup As Startup = Nothing
        domain = OpenNew(startup)
        Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
        main.OpenNewView("2.7", TreeViewCollection.TreeViewLoadType.Settings)
        Pump()
        Dim screen As BaseController = domain.SettingControllers.Controllers.Single(Function(c) TypeOf c Is Basler.IXSATRO.DGC_2020HD._47Controller)
        Assert.Same(screen.View, domain.ActiveView)
        Return screen
    End Function

    <Fact>
    Public Sub SaveAs_GoesOnWithTheDefaults_AndStopsWhileTheBoxBeingEditedHoldsAValueOutOfRange()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "dgchd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Using closer As New DialogCloser()
            Dim domain As Domain = Nothing
            Dim screen As BaseController = Open47(domain)
            Try
                ' The user clicks into Pickup's volts box and, leaving its default, chooses File > Save As.
                Dim pickup As Control = Find(Of Control)(Find(Of Control)(screen, "Pickup"), "uiTextBox")
                pickup.Focus()
                closer.FileName = Path.Combine(folder, "defaults.bstx")
                domain.ProcessShellCommand(ShellCommands.Command.SaveAs)
                Assert.True(File.Exists(Path.Combine(folder, "defaults.bstx")))

                ' 5 V lies below the range (70-576 V): the command stops, its dialog never shown.
                pickup.Text = "5"
                closer.FileName = Path.Combine(folder, "edited.bstx")
                domain.ProcessShellCommand(ShellCommands.Command.SaveAs)
                Assert.False(File.Exists(Path.Combine(folder, "edited.bstx")))
                pickup.Text = "70"
                domain.ProcessShellCommand(ShellCommands.Command.SaveAs)
                Assert.True(File.Exists(Path.Combine(folder, "edited.bstx")))
                Assert.Equal("70", domain.GetSettingValue("_47.Pickup"))
            Finally
                domain.Dac.SettingsFileData.Settings.DataDirty = False
                domain.MainView.Close()
                Directory.Delete(folder, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SaveAs_GoesOnWhileABoxTheUserDidNotTouchHoldsAValueOutOfRange()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "dgchd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Using closer As New DialogCloser()
            Dim domain As Domain = Nothing
            Dim screen As BaseController = Nothing
            Try
                ' A file made with an earlier default holds Pickup 12, below its range; the user edits Time Delay only.
                screen = Open47(domain)
                domain.SaveSetting("_47.Pickup", "12")
                screen.UpdateViewControls()
                Dim delay As Control = Find(Of Control)(Find(Of Control)(screen, "TimeDelay"), "uiTextBox")
                delay.Focus()
                delay.Text = "3"
                closer.FileName = Path.Combine(folder, "delay.bstx")
                domain.ProcessShellCommand(ShellCommands.Command.SaveAs)
                Assert.True(File.Exists(Path.Combine(folder, "delay.bstx")))
            Finally
                domain.Dac.SettingsFileData.Settings.DataDirty = False
                domain.MainView.Close()
                Directory.Delete(folder, True)
            End Try
        End Using
    End Sub

End Class
