Imports System.IO

''' <summary>
''' File menu jobs on a plug-in's settings document, through the shell's menu as the program joins it.
''' </summary>
Public Class FileMenuTests

    Private Const DEVICE As String = "RTD Module"

    <Fact>
    Public Sub FileSaveAs_WritesASettingsFileThatReopens()
        ' The plug-ins the build put beside the shell, their state read from an empty activation store; the one
        ' used is set active by this test on its in-memory item.
        PluginCollection.ActivationStoreFile = Path.Combine(NewPluginFolder(), "Activation.dat")
        Dim plugins As PluginCollection = ShellPlugins.FindPlugins(AppDomain.CurrentDomain.BaseDirectory, 1)
        plugins.GetDeviceStatus()
        plugins(DEVICE).PluginActive = True
        Dim saved As String = Path.Combine(Path.GetDirectoryName(PluginCollection.ActivationStoreFile), "Saved.bstx")

        Using data As New ProgramDataLink(), shell As MainShell = NewShell(plugins), closer As New DialogCloser With {.FileName = saved}
            shell.Show()
            Assert.True(shell.LaunchPlugin(DEVICE))

            shell.uiFileSaveAs.PerformClick()
            Assert.True(File.Exists(saved))

            shell.uiFileClose.PerformClick()
            Assert.True(WaitFor(Function() shell.ActivePlugins.Count = 0))
            closer.FileName = saved
            shell.uiFileOpen.PerformClick()
            Assert.True(WaitFor(Function() shell.ActivePlugins.CheckIfFileOpen(saved)))
        End Using
    End Sub

    <Fact>
    Public Sub FileExit_ClosesTheShellOnce_AndKeepsTheRecentFiles()
        Dim recent As String = Path.Combine(NewPluginFolder(), "Recent.bstx")
        Dim closings As Integer = 0
        Using shell As MainShell = NewShell(FindTestPlugins())
            shell.Show()
            AddHandler shell.FormClosing, Sub() closings += 1
            shell.AddMRUFile(recent)
            shell.uiFileExit.PerformClick()
            Assert.True(shell.IsDisposed)
            Application.DoEvents() ' takes the quit message Application.Exit posts, which would end the next test's dialog
        End Using
        Assert.Equal(1, closings)

        ' The next start reads the list back (the entry is then taken out of the user's list again).
        Using mru As New Basler.Utilities.MRUMenuDX(New DevExpress.XtraBars.BarListItem(), Nothing, "Software\Basler Electric\IXSATRO Shell\MRU", True, 10, False)
            Assert.Equal(0, mru.FindFilenameNumber(recent))
            mru.RemoveFile(recent, False)
            mru.SaveMRUToRegistry()
        End Using
    End Sub

End Class
