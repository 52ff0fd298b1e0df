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

End Class
