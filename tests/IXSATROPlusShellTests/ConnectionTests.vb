Imports System.IO

''' <summary>
''' Communications &gt; New Connection &gt; Device (Auto-Detect): the shell connects, takes the plug-in the
''' device reports, activates it where the device is one of its model, and opens it connected.
''' </summary>
Public Class ConnectionTests

    ''' <summary>Clicks Device (Auto-Detect) and, in the connection dialog, connects to the stand-in over Ethernet as a user types it.</summary>
    Private Shared Function AutoDetect(shell As MainShell, sim As DeviceSimulator.Simulator) As List(Of String)
        Using closer As New DialogCloser()
            closer.Handle("ConnectionView", Sub(f) f.BeginInvoke(New MethodInvoker(
                Sub()
                    Dim address As Object = Find(Of Control)(f, "uiIpAddress")
                    address.IPAddressText = "127.0.0.1"
                    address.IpPortValue = sim.Server.Port.ToString()
                    Click(Find(Of Control)(f, "uiConnect"))
                End Sub)))
            shell.uiCommNewDeviceConn.PerformClick()
            Return closer.Texts
        End Using
    End Function

    ''' <summary>
    ''' A new install connecting to the device stand-in as a user starts it: the stand-in refuses its model, so the
    ''' connection fails, the plug-in stays inactive and no activation record is written.
    ''' </summary>
    <Fact>
    Public Sub AutoDetect_ToTheStandIn_LeavesThePluginInactive()
        Dim plugins As PluginCollection = FindTestPlugins()
        Using sim = DeviceSimulator.Simulator.Start({"--quiet", "--model", TEST_DEVICE, "--port", "0", "--discovery-port", "-1"}),
              shell As MainShell = NewShell(plugins)
            Assert.Equal({"Connection Failed!: OK Failed connecting to device."}, AutoDetect(shell, sim))
            Assert.Equal(0, shell.ActivePlugins.Count)
            Assert.False(plugins(TEST_DEVICE).PluginActive)
            Assert.False(File.Exists(PluginCollection.ActivationStoreFile))
        End Using
    End Sub

    ''' <summary>
    ''' To a device of an active plug-in's model (this test sets the RTD Module plug-in active on its in-memory item,
    ''' and the stand-in answers its model, PluginTestSupport.StartSimulator): the plug-in the device reports opens,
    ''' and its own connection, handed the model the shell found, ends online.
    ''' </summary>
    <Fact>
    Public Sub AutoDetect_OpensTheReportedPluginOnline()
        PluginCollection.ActivationStoreFile = Path.Combine(NewPluginFolder(), "Activation.dat")
        Dim plugins As PluginCollection = ShellPlugins.FindPlugins(AppDomain.CurrentDomain.BaseDirectory, 1)
        plugins("RTD Module").PluginActive = True
        Using data As New ProgramDataLink(), sim = StartSimulator("RTD Module", "RTDModule.dat", {}), shell As MainShell = NewShell(plugins)
            shell.Show()
            Assert.Empty(AutoDetect(shell, sim))
            Dim plugin = DirectCast(shell.ActivePlugins.GetActivePlugin, BaseStartup)
            Assert.Equal("RTD Module", plugin.Name)
            Assert.True(WaitFor(Function() plugin.Domain.IsConnected))
            plugin.Domain.ProcessShellCommand(Basler.IXSATRO.MainLibrary.ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

    ''' <summary>
    ''' Communications &gt; New Connection &gt; DGC-2020HD (this test sets the plug-in active on its in-memory item, and
    ''' the stand-in answers its model): the dialog offers the methods the plug-in names (ProgramData.CONN_LIST: serial,
    ''' TCP/IP, modem), and over Ethernet to the stand-in the DGC-2020HD opens online.
    ''' </summary>
    <Fact>
    Public Sub PluginConnection_OffersThePluginsMethods_AndOpensItOnlineOverEthernet()
        PluginCollection.ActivationStoreFile = Path.Combine(NewPluginFolder(), "Activation.dat")
        Dim plugins As PluginCollection = ShellPlugins.FindPlugins(AppDomain.CurrentDomain.BaseDirectory, 1)
        plugins("DGC-2020HD").PluginActive = True
        Using data As New ProgramDataLink(), sim = StartSimulator("DGC-2020HD", "DGC-2020HD.dat", {}), shell As MainShell = NewShell(plugins),
              closer As New DialogCloser()
            shell.Show()
            Dim offered As String() = Nothing
            closer.Handle("ConnectionView", Sub(f) f.BeginInvoke(New MethodInvoker(
                Sub()
                    offered = {"uiEthernetDirect", "uiUsbDirect", "uiSerialModemDirect"}.Where(Function(n) Find(Of Control)(f, n).Visible).ToArray()
                    Dim address As Object = Find(Of Control)(f, "uiIpAddress")
                    address.IPAddressText = "127.0.0.1"
                    address.IpPortValue = sim.Server.Port.ToString()
                    Click(Find(Of Control)(f, "uiConnect"))
                End Sub)))
            ' Its item in the Communications > New Connection list.
            Dim list = shell.uiPluginConnectionList
            GetType(MainShell).GetMethod("uiPluginConnectionList_ListItemClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                Invoke(shell, {list, New DevExpress.XtraBars.ListItemClickEventArgs(list.Strings.IndexOf("DGC-2020HD"))})
            Assert.Equal({"uiEthernetDirect", "uiSerialModemDirect"}, offered)
            Dim plugin = DirectCast(shell.ActivePlugins.GetActivePlugin, BaseStartup)
            Assert.Equal("DGC-2020HD", plugin.Name)
            Assert.True(WaitFor(Function() plugin.Domain.IsConnected), String.Join(" | ", closer.Texts))
            plugin.Domain.ProcessShellCommand(Basler.IXSATRO.MainLibrary.ShellCommands.Command.CommCloseConnection)
        End Using
    End Sub

End Class
