Imports Basler.IXSATRO.Communications

''' <summary>
''' Starts the plug-in as the shell's File > New does (Startup.Initialize / ShowChildForm) on the device database the
''' build made (bin/Data/RTDModule.dat), and the device stand-in on 127.0.0.1 with that database. The plug-in's own
''' Startup is used, not the shell's plug-in list, so no activation is involved.
''' </summary>
Friend Module Rtd

    Friend Function OpenNew(Optional file As DataFile = Nothing, Optional owner As Form = Nothing) As Domain
        Dim startup As New Startup
        startup.Initialize(Nothing, "RTD", "RTD Module")
        Dim domain As Domain = DirectCast(startup.Domain, Domain)
        domain.DefaultDatabasePath = DataFolder
        If file Is Nothing Then startup.ShowChildForm(owner) Else startup.ShowChildForm(owner, file)
        Pump()
        Return domain
    End Function

    Friend Function OpenScreen(domain As Domain, text As String) As BaseController
        Dim tree As TreeView = domain.MainView.uiSettingsExplorer.uiTreeView
        tree.SelectedNode = AllNodes(tree.Nodes).First(Function(n) n.Text = text)
        ' The explorer opens a screen on a click or on Enter (BaslerIXSATROMainLibrary MainMDITreeView): Enter is pressed here.
        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {New KeyEventArgs(Keys.Enter)})
        Pump(500)
        ' The tree picks the node from a 100 ms timer, which a busy machine may hold back past the pump.
        WaitFor(Function() domain.SettingControllers.Controllers.Any(Function(c) c.View.TabText.StartsWith(text)))
        Dim found As BaseController = domain.SettingControllers.Controllers.FirstOrDefault(Function(c) c.View.TabText.StartsWith(text))
        If found Is Nothing Then Throw New Exception(text & " did not open; open: " & String.Join(", ", domain.SettingControllers.Controllers.Select(Function(c) c.GetType().Name & "/" & c.View.TabText)))
        Return found
    End Function

    ''' <summary>The device stand-in as model "RTD Module", its keys and defaults from the database.</summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Return StartSimulator("RTD Module", "RTDModule.dat", extra)
    End Function

    Friend Function Connect(domain As Domain, sim As DeviceSimulator.Simulator) As Boolean
        Dim device As DeviceDirectory = DeviceFor("RTD Module", sim)
        Dim ok As Boolean = DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device)
        Pump()
        Return ok
    End Function

    ''' <summary>An address as the settings and IpAddressControl.DeviceData hold it (the number whose bytes, high first, are its parts).</summary>
    Friend Function Ip(address As String) As String
        Return BitConverter.ToUInt32(Net.IPAddress.Parse(address).GetAddressBytes().Reverse().ToArray(), 0).ToString()
    End Function

    ''' <summary>A UINT32 key's value on the device stand-in (it is sent high byte first).</summary>
    Friend Function DeviceNumber(sim As DeviceSimulator.Simulator, key As UInteger) As String
        Return BitConverter.ToUInt32(sim.Device.GetValue(key).Reverse().ToArray(), 0).ToString()
    End Function

End Module
