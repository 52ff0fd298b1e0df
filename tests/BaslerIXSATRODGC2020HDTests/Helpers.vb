Imports System.IO
Imports Basler.IXSATRO.Communications

''' <summary>
''' Starts the plug-in's domain on the device database the build made (bin/Data/DGC-2020HD.dat), and the
''' device stand-in on 127.0.0.1 with that database.
''' </summary>
Friend Module Dgc

    ''' <summary>A new domain as the shell's File > New makes it (Startup.CreateDomain), on the built database.</summary>
    Friend Function NewDomain() As Domain
        Dim domain As Domain = DirectCast((New Startup).CreateDomain(), Domain)
        domain.DefaultDatabasePath = DataFolder
        Return domain
    End Function

    ''' <summary>The device stand-in as model "DGC-2020HD", its keys and defaults from the database.</summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Return StartSimulator("DGC-2020HD", "DGC-2020HD.dat", extra)
    End Function

    Friend Function DeviceAt(sim As DeviceSimulator.Simulator) As DeviceDirectory
        Return DeviceFor("DGC-2020HD", sim)
    End Function

    Friend Function OpenNew(ByRef startup As Startup) As Domain
        startup = New Startup
        startup.Initialize(Nothing, "DGC-2020HD", "DGC-2020HD")
        Dim domain As Domain = DirectCast(startup.Domain, Domain)
        domain.DefaultDatabasePath = DataFolder
        startup.ShowChildForm(Nothing)
        Pump()
        Return domain
    End Function

    ''' <summary>Opens a screen of the settings tree as the main window's tree does (BaseMainMDIViewController.OpenNewView).</summary>
    Friend Function OpenScreen(domain As Domain, treeNodeName As String) As BaseSettingsController
        Dim item As TreeViewCollection.TreeViewItem = domain.Dac.SettingsTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName)
        Dim controller = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Settings), BaseSettingsController)
        controller.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.UsesSettingGroups, item.ViewName, item.ControllerName)
        ' As the main window (BaseMainMDIViewController.OpenNewView), it is marked initialized once made.
        controller.Initialized = True
        DirectCast(controller.View, Form).Show()
        ' The main window marks the screen it shows as the active one; only then are edits saved.
        controller.ViewActive = True
        Pump()
        Return controller
    End Function

    Friend Function Connect(domain As Domain, sim As DeviceSimulator.Simulator) As Boolean
        Dim device As DeviceDirectory = DeviceAt(sim)
        domain.SetDeviceDirectory(device)
        Return DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device)
    End Function

End Module

''' <summary>
''' The folders the loader keeps its file in (common and local application data); the run puts back what was
''' there: a folder it made is removed, a file that was there is written back.
''' </summary>
Friend NotInheritable Class LoaderFolders
    Implements IDisposable

    Private ReadOnly _state As New List(Of Tuple(Of String, Boolean, Boolean, Byte()))

    Public Sub New()
        For Each special In {Environment.SpecialFolder.CommonApplicationData, Environment.SpecialFolder.LocalApplicationData}
            Dim vendor As String = Path.Combine(Environment.GetFolderPath(special), "Basler Electric")
            Dim file As String = Path.Combine(vendor, "Firmware Upload Tool", "DeviceUploader_DGC-2020HD.dat")
            _state.Add(Tuple.Create(vendor, Directory.Exists(vendor), Directory.Exists(Path.GetDirectoryName(file)),
                                    If(IO.File.Exists(file), IO.File.ReadAllBytes(file), Nothing)))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each s In _state
            Dim folder As String = Path.Combine(s.Item1, "Firmware Upload Tool")
            Dim file As String = Path.Combine(folder, "DeviceUploader_DGC-2020HD.dat")
            If Not s.Item3 Then
                If Directory.Exists(folder) Then Directory.Delete(folder, True)
                ' The vendor folder goes too if the run made it and nothing else is in it now.
                If Not s.Item2 AndAlso Directory.Exists(s.Item1) AndAlso Not Directory.EnumerateFileSystemEntries(s.Item1).Any() Then Directory.Delete(s.Item1)
            ElseIf s.Item4 IsNot Nothing Then
                IO.File.WriteAllBytes(file, s.Item4)
            ElseIf IO.File.Exists(file) Then
                IO.File.Delete(file)
            End If
        Next
    End Sub
End Class
