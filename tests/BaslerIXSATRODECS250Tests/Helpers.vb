Imports Basler.IXSATRO.Communications

''' <summary>
''' Starts the plug-in as the shell's File > New does (Startup.Initialize / ShowChildForm) on the device database the
''' build made (bin/Data/DECS-250.dat), and the device stand-in on 127.0.0.1 with that database. The plug-in's own
''' Startup is used, not the shell's plug-in list, so no activation is involved.
''' </summary>
Friend Module Decs

    Friend Function OpenNew() As Domain
        Dim startup As New Startup
        ' Start-up messages are answered and written out, so a start that asks something does not hang.
        Using closer As New DialogCloser()
            startup.Initialize(Nothing, "DECS", "DECS-250")
            Dim domain As Domain = DirectCast(startup.Domain, Domain)
            domain.DefaultDatabasePath = DataFolder
            startup.ShowChildForm(Nothing)
            Pump()
            For Each text As String In closer.Texts
                Console.WriteLine("start-up message: " & text)
            Next
            Return domain
        End Using
    End Function

    ''' <summary>
    ''' File > New up to the new file's settings (BaseDomain.BaseStartup: database, security, rules, settings
    ''' file), without the main window, for the rules the screens rest on.
    ''' </summary>
    Friend Function StartDomain() As Domain
        Dim startup As New Startup
        startup.Initialize(Nothing, "DECS", "DECS-250")
        Dim domain As Domain = DirectCast(startup.Domain, Domain)
        domain.DefaultDatabasePath = DataFolder
        domain.BaseStartup()
        Return domain
    End Function

    Friend Function SettingsTree(domain As Domain) As TreeView
        Return domain.MainView.uiSettingsExplorer.uiTreeView
    End Function

    ''' <summary>Opens a screen of the settings tree as the main window's tree does (BaseMainMDIViewController.OpenNewView).</summary>
    Friend Function OpenScreen(domain As Domain, text As String) As BaseSettingsController
        Dim item As TreeViewCollection.TreeViewItem = domain.Dac.SettingsTreeView.Values.Single(Function(t) t.TreeNodeName = text)
        Dim controller = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Settings), BaseSettingsController)
        controller.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.UsesSettingGroups, item.ViewName, item.ControllerName)
        DirectCast(controller.View, Form).Show()
        ' The main window activates a screen it shows; edits on it are saved only while it is active.
        controller.ViewActivated()
        Pump()
        Return controller
    End Function

    ''' <summary>The device stand-in as model "DECS-250", its keys and defaults from the database.</summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Return StartSimulator("DECS-250", "DECS-250.dat", extra)
    End Function

    Friend Function DeviceAt(sim As DeviceSimulator.Simulator) As DeviceDirectory
        Return DeviceFor("DECS-250", sim)
    End Function

    ''' <summary>Opens a screen of the metering tree as the main window's tree does (BaseMainMDIViewController.OpenNewView).</summary>
    Friend Function OpenMeter(domain As Domain, text As String) As BaseMeterController
        ' The control panel stands twice: in the explorer and at the address the main window docks at start.
        Dim item As TreeViewCollection.TreeViewItem = domain.Dac.MeteringTreeView.Values.First(Function(t) t.TreeNodeName = text)
        Dim controller = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
        controller.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
        DirectCast(controller.View, Form).Show()
        Pump()
        Return controller
    End Function

    Friend Function Connect(domain As Domain, sim As DeviceSimulator.Simulator) As Boolean
        Dim device As DeviceDirectory = DeviceAt(sim)
        domain.SetDeviceDirectory(device)
        Return DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device)
    End Function

End Module
