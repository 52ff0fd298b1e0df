Imports Basler.IXSATRO.Communications

''' <summary>
''' Starts the plug-in as the shell's File > New does (Startup.Initialize / ShowChildForm) on the device database the
''' build made (bin/Data/PCS-250.dat), and the device stand-in on 127.0.0.1 with that database. The plug-in's own
''' Startup is used, not the shell's plug-in list, so no activation is involved.
''' </summary>
Friend Module Pcs

    Friend Function OpenNew(Optional owner As Form = Nothing) As Domain
        Dim startup As New Startup
        ' Start-up messages are answered and written out, so a start that asks something does not hang.
        Using closer As New DialogCloser()
            startup.Initialize(Nothing, "PCS", "PCS-250")
            Dim domain As Domain = DirectCast(startup.Domain, Domain)
            domain.DefaultDatabasePath = DataFolder
            startup.ShowChildForm(owner)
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

    ''' <summary>
    ''' Opens a node of the settings tree as a user does: the node selected and Enter pressed (MainMDITreeView raises
    ''' TreeItemSelected 100 ms later, and the main window's controller opens the node's screen).
    ''' </summary>
    Friend Function OpenScreen(domain As Domain, text As String) As BaseController
        Dim tree As TreeView = SettingsTree(domain)
        Dim node As TreeNode = AllNodes(tree.Nodes).First(Function(n) n.Text = text)
        tree.SelectedNode = node
        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(tree, {New KeyEventArgs(Keys.Enter)})
        Pump(300)
        ' A view opened from the tree is tagged with the node's tree address. On a busy machine the 100 ms pick can
        ' still be pending after the pump (a later Enter is then ignored), so the view is waited for.
        Dim isOpen As Func(Of BaseController, Boolean) = Function(c) c.View IsNot Nothing AndAlso Equals(c.View.Tag, node.Tag)
        WaitFor(Function() domain.SettingControllers.Controllers.Any(isOpen))
        Return domain.SettingControllers.Controllers.FirstOrDefault(isOpen)
    End Function

    ''' <summary>The device stand-in as model "PCS-250", its keys and defaults from the database.</summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Return StartSimulator("PCS-250", "PCS-250.dat", extra)
    End Function

    Friend Function DeviceAt(sim As DeviceSimulator.Simulator) As DeviceDirectory
        Return DeviceFor("PCS-250", sim)
    End Function

    ''' <summary>Stops a meter's update thread and waits for its end, so none runs on into the test domain's unload.</summary>
    Friend Sub StopMeter(meter As BaseMeterController)
        meter.StopMetering()
        Dim thread = DirectCast(GetType(BaseMeterController).GetField("_updateTimerThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(meter), Threading.Thread)
        WaitFor(Function() thread Is Nothing OrElse Not thread.IsAlive, 3000)
    End Sub

End Module
