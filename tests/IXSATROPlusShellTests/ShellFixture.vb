Imports System.Collections.ObjectModel
Imports System.IO
Imports Basler.DeviceLibrary

''' <summary>
''' What the shell's tests share: a plug-in folder holding the test plug-in alone, an activation store
''' of their own (no plug-in is active there), and a driver for the dialogs a job opens.
''' </summary>
Friend Module ShellFixture

    Public Const TEST_DEVICE As String = "Test Device"

    ''' <summary>A new folder holding a copy of the test plug-in (built into bin/TestPlugins/).</summary>
    Public Function NewPluginFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "IXSATROPlusShellTests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim built As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TestPlugins", "IXSATROPlusShellTests.TestPlugin.dll")
        File.Copy(built, Path.Combine(folder, Path.GetFileName(built)))
        Return folder
    End Function

    ''' <summary>The plug-ins of a new folder, their state read from an empty activation store.</summary>
    Public Function FindTestPlugins(Optional shellCCVersion As Integer = 1) As PluginCollection
        PluginCollection.ActivationStoreFile = Path.Combine(NewPluginFolder(), "Activation.dat")
        Dim plugins As PluginCollection = ShellPlugins.FindPlugins(Path.GetDirectoryName(PluginCollection.ActivationStoreFile), shellCCVersion)
        plugins.GetDeviceStatus()
        Return plugins
    End Function

    ''' <summary>A main window for these plug-ins (the connection info of an earlier one is dropped).</summary>
    Public Function NewShell(plugins As PluginCollection) As MainShell
        DevicePlugins.PluginInfo.Clear()
        Return New MainShell(plugins)
    End Function

    Public Function Args(ParamArray values As String()) As ReadOnlyCollection(Of String)
        Return New ReadOnlyCollection(Of String)(values)
    End Function

    ''' <summary>
    ''' Runs the job while every form it opens besides those already open is handed to onDialog, a
    ''' tenth of a second apart, until the job returns. onDialog must not block: it acts on the form
    ''' through BeginInvoke. Forms still open after 20 s are closed.
    ''' </summary>
    Public Sub WithDialogs(onDialog As Action(Of Form), job As Action)
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim started As Date = Date.Now
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) Not before.Contains(x) AndAlso x.Visible).ToList()
                        If (Date.Now - started).TotalSeconds > 20 Then f.Close() Else onDialog(f)
                    Next
                End Sub
            timer.Start()
            job()
        End Using
    End Sub

End Module
