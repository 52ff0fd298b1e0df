' Tests the shell's start. FindTestPlugins gives a fresh folder holding only the test plug-in,
' with an empty activation store, and NewShell builds a MainShell over it. Each click on the File
' menu rebuilds the File > New list from the plug-ins' current state. The command-line test calls
' ProcessCommandLine before and after Show and cancels the PluginActivation dialog through
' WithDialogs, so the plug-in stays inactive. The single-instance test runs a first
' SingleInstanceHandler on its own thread and checks that a later handler with the same registry
' key and identifier hands its arguments to it.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Threading
Imports Basler.Utilities

''' <summary>
''' The shell's start: the plug-ins found in a folder listed under File &gt; New, the command line
''' turned into the shell's actions, and a second start handing its arguments to the first.
''' </summary>
Public Class ShellStartTests

    <Fact>
    Public Sub PluginFolder_IsListedUnderFileNew_InactiveOnesMarked()
        Dim plugins As PluginCollection = FindTestPlugins()
        ' The folder holds only the copied test plug-in dll, so exactly one plug-in is found.
        Assert.Equal(1, plugins.Count)
        Dim item As PluginCollection.PluginItem = plugins(TEST_DEVICE)
        Assert.False(item.PluginActive)
        ' The test plug-in reports ShellCCVersion 1, and FindTestPlugins passes 1 by default, so
        ' no mismatch is flagged.
        Assert.Equal(PluginCollection.ShellVersionCheckType.None, item.ShellVersionCheck)

        Using shell As MainShell = NewShell(plugins)
            ' File > New marks an inactive plug-in with " (Not Activated)", while the connection
            ' list shows the bare name.
            shell.uiFileMenu.PerformClick()
            Assert.Equal({TEST_DEVICE & " (Not Activated)"}, shell.uiFileNewList.Strings)
            Assert.Equal({TEST_DEVICE}, shell.uiPluginConnectionList.Strings)

            ' As an activation does it, set by this test on the in-memory item.
            item.PluginActive = True
            ' The second click rebuilds the list from the item's state as it is now, so the mark
            ' is gone.
            shell.uiFileMenu.PerformClick()
            Assert.Equal({TEST_DEVICE}, shell.uiFileNewList.Strings)
        End Using
    End Sub

    <Fact>
    Public Sub PluginOfAnotherShellVersion_IsNotListed()
        ' A shell version of 2 against the plug-in's 1 gives Older, and such a plug-in is left out
        ' of File > New altogether.
        Dim plugins As PluginCollection = FindTestPlugins(shellCCVersion:=2)
        Assert.Equal(PluginCollection.ShellVersionCheckType.Older, plugins(TEST_DEVICE).ShellVersionCheck)
        Using shell As MainShell = NewShell(plugins)
            shell.uiFileMenu.PerformClick()
            Assert.Empty(shell.uiFileNewList.Strings)
        End Using
    End Sub

    <Fact>
    Public Sub CommandLine_SetsModes_AndLaunchesTheNamedPluginThroughActivation()
        Dim plugins As PluginCollection = FindTestPlugins()
        Using shell As MainShell = NewShell(plugins)
            Dim asked As New List(Of String)
            Dim answer As Action(Of Form) =
                Sub(f)
                    Dim activation = TryCast(f, PluginActivation)
                    ' The timer calls this every 100 ms. The Tag marks a dialog already answered,
                    ' so Cancel is not queued again while the dialog is closing.
                    If activation Is Nothing OrElse activation.Tag IsNot Nothing Then Return
                    activation.Tag = "answered"
                    asked.Add(activation.DeviceName)
                    ' BeginInvoke keeps the handler from blocking, as WithDialogs requires.
                    activation.BeginInvoke(Sub() Find(Of Button)(activation, "uiCancel").PerformClick())
                End Sub

            ' At start the file and plug-in are kept until the window has loaded.
            shell.ProcessCommandLine(Args("-testmode", "-l", TEST_DEVICE, "-f", Path.Combine(Path.GetTempPath(), "missing.bstx")))
            ' -testmode takes effect at once, but the -l plug-in is held back until the window
            ' loads, so no dialog has opened yet.
            Assert.True(shell.InTestMode)
            Assert.Empty(asked)
            ' Loading the window launches the held plug-in. Since it is inactive, the activation
            ' dialog opens, and cancelling it leaves nothing active.
            WithDialogs(answer, Sub() shell.Show())
            Assert.Equal({TEST_DEVICE}, asked)
            Assert.Equal(0, shell.ActivePlugins.Count)
            Assert.False(plugins(TEST_DEVICE).PluginActive)

            ' Once started, a plug-in is launched at once; an unknown one is not.
            asked.Clear()
            ' An unknown name opens no activation dialog.
            WithDialogs(answer, Sub() shell.ProcessCommandLine(Args("-l", "No Such Device")))
            Assert.Empty(asked)
            WithDialogs(answer, Sub() shell.ProcessCommandLine(Args("-l", TEST_DEVICE)))
            Assert.Equal({TEST_DEVICE}, asked)
            Assert.Equal(0, shell.ActivePlugins.Count)
        End Using
    End Sub

    <Fact>
    Public Sub SecondStart_HandsItsArgumentsToTheFirst()
        Dim key As String = "Software\IXSATROPlusShellTests\" & Guid.NewGuid().ToString("N")
        Dim received As New List(Of StartUpEventArgs)
        Dim forwarded As New ManualResetEventSlim()
        Dim finish As New ManualResetEventSlim()
        ' All three handlers share this key and identifier, which is what makes them count as one
        ' program.
        Dim first As New SingleInstanceHandler With {.RegistryKey = key, .UniqueIdentifier = "first-test-id"}
        AddHandler first.StartUpEvent,
            Sub(sender, e)
                received.Add(e)
                If e.NewInstance Then
                    first.Initialized = True
                    ' The first instance marks itself initialized, then blocks its own thread
                    ' until finish is set, so it stays the running instance while the second
                    ' starts.
                    finish.Wait(10000)
                Else
                    forwarded.Set()
                End If
            End Sub
        Dim running As New Thread(Sub() first.Run(Args("-testmode")))
        running.Start()
        ' Waits until the first handler has raised its start event before the second runs.
        SpinWait.SpinUntil(Function() received.Count > 0, 5000)

        Dim secondStarted As Boolean
        Dim second As New SingleInstanceHandler With {.RegistryKey = key, .UniqueIdentifier = "first-test-id"}
        AddHandler second.StartUpEvent, Sub(sender, e) secondStarted = True
        second.Run(Args("-f", "C:\settings.bstx"))

        Assert.True(forwarded.Wait(5000))
        ' The second handler raises no start event of its own; its arguments go to the first one
        ' instead.
        Assert.False(secondStarted)
        finish.Set()
        running.Join(5000)
        Assert.True(received(0).NewInstance)
        Assert.Equal({"-testmode"}, received(0).Args)
        Assert.False(received(1).NewInstance)
        Assert.Equal({"-f", "C:\settings.bstx"}, received(1).Args)

        ' With the first one ended, the next start runs the program itself.
        Dim third As New SingleInstanceHandler With {.RegistryKey = key, .UniqueIdentifier = "first-test-id"}
        Dim thirdNew As Boolean
        AddHandler third.StartUpEvent, Sub(sender, e) thirdNew = e.NewInstance
        ' With the first thread ended, this handler becomes the new instance.
        third.Run(Args())
        Assert.True(thirdNew)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(key)
    End Sub

End Class
