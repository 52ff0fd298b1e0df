Imports Basler.IXSATRO.Communications

''' <summary>
''' Starts the plug-in as the shell's File > New does (Startup.Initialize / ShowChildForm) on the device database the
''' build made (bin/Data/DGC-2020ES.dat), and the device stand-in on 127.0.0.1 with that database. The plug-in's own
''' Startup is used, not the shell's plug-in list, so no activation is involved.
''' </summary>
Friend Module Dgc

    Friend Function OpenNew(Optional file As DataFile = Nothing) As Domain
        Dim startup As New Startup
        Using closer As New DialogCloser()
            startup.Initialize(Nothing, "DGC", "DGC-2020ES")
            Dim domain As Domain = DirectCast(startup.Domain, Domain)
            domain.DefaultDatabasePath = DataFolder
            If file Is Nothing Then startup.ShowChildForm(Nothing) Else startup.ShowChildForm(Nothing, file)
            Pump()
            For Each text As String In closer.Texts
                Console.WriteLine("start-up message: " & text)
            Next
            Return domain
        End Using
    End Function

    Friend Function SettingsTree(domain As Domain) As TreeView
        Return domain.MainView.uiSettingsExplorer.uiTreeView
    End Function

    ''' <summary>Opens a screen of the settings tree as the explorer does on Enter (BaslerIXSATROMainLibrary MainMDITreeView).</summary>
    Friend Function OpenScreen(domain As Domain, text As String) As BaseController
        Dim tree As TreeView = SettingsTree(domain)
        tree.SelectedNode = AllNodes(tree.Nodes).First(Function(n) n.Text = text)
        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {New KeyEventArgs(Keys.Enter)})
        Pump(300)
        ' The tree picks the node from a 100 ms timer, which a busy machine may hold back past the pump.
        WaitFor(Function() domain.SettingControllers.Controllers.Any(Function(c) c.View.Text = text))
        Dim found As BaseController = domain.SettingControllers.Controllers.FirstOrDefault(Function(c) c.View.Text = text)
        If found Is Nothing Then Throw New Exception(text & " did not open")
        Return found
    End Function

    ''' <summary>The device stand-in as model "DGC-2020ES", its keys and defaults from the database.</summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Return StartSimulator("DGC-2020ES", "DGC-2020ES.dat", extra)
    End Function

    Friend Function Connect(domain As Domain, sim As DeviceSimulator.Simulator) As Boolean
        Dim device As DeviceDirectory = DeviceFor("DGC-2020ES", sim)
        Dim ok As Boolean = DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device)
        Pump()
        Return ok
    End Function

End Module
