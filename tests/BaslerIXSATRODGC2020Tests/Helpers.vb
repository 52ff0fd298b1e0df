Imports Basler.IXSATRO.Communications

''' <summary>
''' Starts the plug-in as the shell's File > New does (Startup.Initialize / ShowChildForm) on the device database the
''' build made (bin/Data/DGC-2020.dat), opens its tree screens as the main window's tree does, and starts the device
''' stand-in on 127.0.0.1 from that database. The plug-in's own Startup is used, not the shell's plug-in list, so no
''' activation is involved.
''' </summary>
Friend Module Dgc

    Friend Function OpenNew() As Domain
        Dim startup As New Startup
        startup.Initialize(Nothing, "DGC", "DGC-2020")
        Dim domain As Domain = DirectCast(startup.Domain, Domain)
        domain.DefaultDatabasePath = DataFolder
        startup.ShowChildForm(Nothing)
        Pump()
        Return domain
    End Function

    ''' <summary>A new domain as the shell's File > New makes it (Startup.CreateDomain), started on the built database.</summary>
    Friend Function NewDomain() As Domain
        Dim domain As Domain = DirectCast((New Startup).CreateDomain(), Domain)
        domain.DefaultDatabasePath = DataFolder
        domain.BaseStartup()
        Return domain
    End Function

    ''' <summary>Opens a screen of the settings tree as the main window's tree does (BaseMainMDIViewController.OpenNewView).</summary>
    Friend Function OpenScreen(domain As Domain, item As TreeViewCollection.TreeViewItem) As BaseSettingsController
        Dim controller = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Settings), BaseSettingsController)
        controller.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.UsesSettingGroups, item.ViewName, item.ControllerName)
        DirectCast(controller.View, Form).Show()
        ' The main window activates a screen it shows; edits on it are saved only while it is active.
        controller.ViewActivated()
        Pump(50)
        Return controller
    End Function

    Friend Function OpenScreen(domain As Domain, treeNodeName As String) As BaseSettingsController
        Return OpenScreen(domain, domain.Dac.SettingsTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName))
    End Function

    ''' <summary>The device stand-in as model "DGC-2020", its keys and defaults from the database.</summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Return StartSimulator("DGC-2020", "DGC-2020.dat", extra)
    End Function

    Friend Function Connect(domain As Domain, sim As DeviceSimulator.Simulator) As Boolean
        Dim device As DeviceDirectory = DeviceFor("DGC-2020", sim)
        domain.SetDeviceDirectory(device)
        Return DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device)
    End Function

End Module
