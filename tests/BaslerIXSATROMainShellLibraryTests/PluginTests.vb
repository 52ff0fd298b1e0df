' Tests plug-in discovery, language support, instance creation and activation against a temporary
' folder that holds the test plug-in and one library that is not a plug-in. xUnit builds a new
' class instance for every test, so the constructor and Dispose run around each one. Each test
' therefore gets its own folder, and the shared static activation store path is redirected there
' and then put back. Activation goes through the real form: fields are set by control name and
' buttons are clicked in code. The tests check that a refused key never marks the plug-in active
' and never writes the store.
Imports System.IO
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainShellLibrary.Interfaces

''' <summary>
''' Plug-in discovery and activation through the shell library, with the test plug-in copied to a
''' folder of its own and the activation store pointed at that (empty) folder.
''' </summary>
Public Class PluginTests
    Implements IDisposable

    ''' <summary>
    ''' A new GUID in the name keeps every test's folder distinct, so the copies and store file of
    ''' one test never meet another's.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "plugins-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Field initializers run before the constructor body, so this captures the store path before
    ''' the constructor redirects it. Dispose writes it back because the property is shared by all
    ''' tests.
    ''' </summary>
    Private ReadOnly _oldStore As String = PluginCollection.ActivationStoreFile

    Public Sub New()
        Directory.CreateDirectory(_folder)
        ' The plug-in is expected in a testplugins folder beside the test assembly; File.Copy
        ' throws if it is missing, which fails the test at setup.
        Dim plugin As String = Path.Combine(Path.GetDirectoryName(GetType(PluginTests).Assembly.Location), "testplugins", "Basler.IXSATRO.TestPlugin.dll")
        File.Copy(plugin, Path.Combine(_folder, Path.GetFileName(plugin)))
        ' A library that is not a plug-in, which FindPlugins must pass over.
        File.Copy(GetType(Xunit.FactAttribute).Assembly.Location, Path.Combine(_folder, "xunit.core.dll"))
        ' No activation file exists in the fresh folder yet, so every test starts as a new
        ' install.
        PluginCollection.ActivationStoreFile = Path.Combine(_folder, "Activation.dat")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restored before the deletion, so a failure while deleting cannot leave later tests
        ' pointed at this test's folder.
        PluginCollection.ActivationStoreFile = _oldStore
        ' An IOException while deleting, such as a file still in use, is ignored; the folder is
        ' then left in the temp directory.
        Try
            Directory.Delete(_folder, True)
        Catch ex As IOException
        End Try
    End Sub

    <Fact>
    Public Sub FindPlugins_FindsThePluginInTheFolder_AndCreateInstanceMakesItsStartup()
        ' The second argument is the shell's compatibility version. It equals the plug-in's
        ' ShellCCVersion of 1, so the check comes out None.
        Dim plugins As PluginCollection = ShellPlugins.FindPlugins(_folder, 1)

        Assert.Equal(1, plugins.Count)
        ' Items are looked up by the plug-in's name.
        Dim item As PluginCollection.PluginItem = plugins("Test Device")
        Assert.NotNull(item)
        Assert.Equal("2102", item.Conn_IPPort)
        Assert.Equal(PluginCollection.ShellVersionCheckType.None, item.ShellVersionCheck)

        ' German is supported but its satellite assembly is not installed; English always is.
        Dim german As PluginCollection.LanguageDetails = item.GetLanguageDetails("de-DE")
        Assert.True(german.IsSupported)
        Assert.False(german.IsInstalled)
        Assert.True(item.GetLanguageDetails("en-US").IsInstalled)
        Assert.False(item.GetLanguageDetails("fr-FR").IsSupported)

        ' Creating the instance as a Shell plug-in yields the plug-in's Startup, which also
        ' implements IDevicePlugin.
        Dim startup As BaseStartup = ShellPlugins.CreateInstance(item, ShellPlugins.PluginType.Shell)
        Assert.IsAssignableFrom(Of IDevicePlugin)(startup)
        Assert.Equal("Test Device", startup.Name)
        Assert.Equal(ShellPlugins.PluginType.Shell, startup.PluginType)

        ' A shell of an older compatibility version marks the plug-in as newer than it can use.
        Assert.Equal(PluginCollection.ShellVersionCheckType.Newer, ShellPlugins.FindPlugins(_folder, 0)("Test Device").ShellVersionCheck)
    End Sub

    <Fact>
    Public Sub NewInstall_PluginStaysInactive_AndAWrongKeyIsRefused()
        Dim plugins As PluginCollection = ShellPlugins.FindPlugins(_folder, 1)
        ' With no store file present, the status read here leaves the plug-in inactive.
        plugins.GetDeviceStatus()
        Assert.False(plugins("Test Device").PluginActive)

        ' Controls are reached by name through Controls.Find with searchAllChildren set, so nested
        ' fields are found too.
        Using form As New PluginActivation(PluginActivation.ActivationFormMode.ActivateCustom, "Test Device", plugins)
            form.Show()
            Application.DoEvents()
            form.Controls.Find("uiEmailAddress", True)(0).Text = "user@example.com"
            form.Controls.Find("uiActivationKey", True)(0).Text = "WRONG-KEY-0000"

            ' The refusal is shown in a message box; close it when it appears.
            Dim refusalShown As Boolean = False
            ' A Windows Forms timer ticks on the UI thread. PerformClick does not return while the
            ' message box is up, but the box's modal loop keeps processing messages, so Tick can
            ' find the box and close it.
            Using closer As New Timer With {.Interval = 200}
                AddHandler closer.Tick, Sub()
                                            ' ToList takes a snapshot, because closing a form
                                            ' removes it from OpenForms during the loop.
                                            For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                If open IsNot form Then
                                                    refusalShown = True
                                                    open.Close()
                                                End If
                                            Next
                                        End Sub
                closer.Start()
                DirectCast(form.Controls.Find("uiActivatePlugin", True)(0), Button).PerformClick()
                closer.Stop()
            End Using

            Assert.True(refusalShown)
            Assert.NotEqual(DialogResult.OK, form.DialogResult)
        End Using

        Assert.False(plugins("Test Device").PluginActive)
        ' A refused key writes no store file, and reading the status again afterwards still finds
        ' the plug-in inactive.
        Assert.False(File.Exists(PluginCollection.ActivationStoreFile))
        plugins.GetDeviceStatus()
        Assert.False(plugins("Test Device").PluginActive)
    End Sub

    <Fact>
    Public Sub GetData_AnEmptyClipboardLeavesTheFields_AndTheThreeLinesFillThem()
        Dim plugins As PluginCollection = ShellPlugins.FindPlugins(_folder, 1)
        Using form As New PluginActivation(PluginActivation.ActivationFormMode.ActivateCustom, "Test Device", plugins)
            form.Show()
            Dim getData As Button = DirectCast(form.Controls.Find("uiGetData", True)(0), Button)
            Dim email As Control = form.Controls.Find("uiEmailAddress", True)(0)
            Dim key As Control = form.Controls.Find("uiActivationKey", True)(0)

            ' With an empty clipboard, the click leaves the fields as they were.
            Clipboard.Clear()
            getData.PerformClick()
            Assert.Equal("", email.Text)

            ' The clipboard holds three CRLF-separated "NAME = value" lines; the EMAIL and KEY
            ' values land in their fields.
            Clipboard.SetText("DEVICE = Test Device" & vbCrLf & "EMAIL = user@example.com" & vbCrLf & "KEY = WRONG-KEY-0000")
            getData.PerformClick()
            Assert.Equal("user@example.com", email.Text)
            Assert.Equal("WRONG-KEY-0000", key.Text)
        End Using
        ' Filling the fields submits nothing, so the plug-in stays inactive.
        Assert.False(plugins("Test Device").PluginActive)
    End Sub

End Class
