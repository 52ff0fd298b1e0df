Imports Basler.IXSATRO.Communications

''' <summary>
''' Starts the plug-in as the shell's File > New does (Startup.Initialize / ShowChildForm), or just its domain, on the
''' device database the build made (bin/Data/IEM-2020.dat), and the device stand-in on 127.0.0.1 with that database.
''' The plug-in's own Startup is used, not the shell's plug-in list, so no activation is involved.
''' </summary>
Friend Module Iem

    ''' <summary>File > New IEM-2020: the main window with its trees.</summary>
    Friend Function OpenNew() As Domain
        Dim startup As New Startup
        Using closer As New DialogCloser()
            startup.Initialize(Nothing, "IEM", "IEM-2020")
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

    ''' <summary>Opens a screen of the settings tree as the main window's tree does (BaseMainMDIViewController.OpenNewView).</summary>
    Friend Function OpenScreen(domain As Domain, treeNodeName As String) As BaseSettingsController
        Dim item As TreeViewCollection.TreeViewItem = domain.Dac.SettingsTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName)
        Dim controller = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Settings), BaseSettingsController)
        controller.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.UsesSettingGroups, item.ViewName, item.ControllerName)
        DirectCast(controller.View, Form).Show()
        Pump()
        ' The main window marks the controller of the active screen active (BaseDomain.RefreshActiveSettingsScreen).
        controller.ViewActive = True
        Return controller
    End Function

    ''' <summary>A mouse click on a node of an explorer tree (the explorer opens the node's screen 100 ms later).</summary>
    Friend Sub ClickNode(node As TreeNode)
        node.EnsureVisible()
        Dim at As Point = New Point(node.Bounds.Left + 2, node.Bounds.Top + node.Bounds.Height \ 2)
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(node.TreeView, {New MouseEventArgs(MouseButtons.Left, 1, at.X, at.Y, 0)})
        Pump(300)
    End Sub

    ''' <summary>A new domain as the shell's File > New makes it (Startup.CreateDomain), started on the built database.</summary>
    Friend Function NewDomain() As Domain
        Dim domain As Domain = DirectCast((New Startup).CreateDomain(), Domain)
        domain.DefaultDatabasePath = DataFolder
        domain.BaseStartup()
        Return domain
    End Function

    Friend Function Connect(domain As Domain, sim As DeviceSimulator.Simulator) As Boolean
        Dim device As DeviceDirectory = DeviceAt(sim)
        domain.SetDeviceDirectory(device)
        Return DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device)
    End Function

    ''' <summary>The device stand-in as model "IEM-2020", its keys and defaults from the database.</summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Return StartSimulator("IEM-2020", "IEM-2020.dat", extra)
    End Function

    Friend Function DeviceAt(sim As DeviceSimulator.Simulator) As DeviceDirectory
        Return DeviceFor("IEM-2020", sim)
    End Function

End Module
