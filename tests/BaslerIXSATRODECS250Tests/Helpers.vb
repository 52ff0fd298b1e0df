Imports System.IO
Imports Basler.IXSATRO.Communications

' The jobs share one Windows Forms thread and the plug-in's static state: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the plug-in as the shell's File > New does (Startup.Initialize / ShowChildForm) on the device database the
''' build made (bin/Data/DECS-250.dat), and the device stand-in on 127.0.0.1 with that database. The plug-in's own
''' Startup is used, not the shell's plug-in list, so no activation is involved.
''' </summary>
Friend Module Decs

    Friend ReadOnly Property DataFolder As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")
        End Get
    End Property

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

    ''' <summary>Every node of a tree, parents first.</summary>
    Friend Function AllNodes(nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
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
        Dim args As New List(Of String) From {"--quiet", "--model", "DECS-250", "--port", "0", "--discovery-port", "-1",
                                              "--dat", Path.Combine(DataFolder, "DECS-250.dat"), "--access", "7"}
        args.AddRange(extra)
        Return DeviceSimulator.Simulator.Start(args.ToArray())
    End Function

    Friend Function DeviceAt(sim As DeviceSimulator.Simulator) As DeviceDirectory
        Return New DeviceDirectory With {.Model = "DECS-250", .IPAddress = "127.0.0.1",
                                         .IPPort = sim.Server.Port.ToString(), .DefaultConnectMethod = IConnection.ConnectionMethod.Tcp}
    End Function

    ''' <summary>Opens a screen of the metering tree as the main window's tree does (BaseMainMDIViewController.OpenNewView).</summary>
    Friend Function OpenMeter(domain As Domain, text As String) As BaseMeterController
        Dim item As TreeViewCollection.TreeViewItem = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = text)
        Dim controller = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
        controller.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
        DirectCast(controller.View, Form).Show()
        Pump()
        Return controller
    End Function

    ''' <summary>Clicks a control as the user does (its Click event, a check box toggling).</summary>
    Friend Sub Click(control As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(control, {EventArgs.Empty})
        Pump()
    End Sub

    Friend Function Find(Of T As Control)(controller As BaseController, name As String) As T
        Return DirectCast(DirectCast(controller.View, Control).Controls.Find(name, True).First(), T)
    End Function

    Friend Function Connect(domain As Domain, sim As DeviceSimulator.Simulator) As Boolean
        Dim device As DeviceDirectory = DeviceAt(sim)
        domain.SetDeviceDirectory(device)
        Return DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device)
    End Function

    Friend Function WaitFor(condition As Func(Of Boolean), Optional ms As Integer = 5000) As Boolean
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While Not condition() AndAlso DateTime.Now < until
            Pump(50)
        End While
        Return condition()
    End Function

    ''' <summary>Runs the Windows Forms message loop for a while (views update through it).</summary>
    Friend Sub Pump(Optional ms As Integer = 200)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

End Module

''' <summary>
''' Answers every message box that opens while it is active (Yes where it asks, else OK), keeping its texts, so a
''' job that shows a message runs to its end.
''' </summary>
Friend NotInheritable Class DialogCloser
    Implements IDisposable

    Private ReadOnly _timer As New Timer With {.Interval = 100}
    Public ReadOnly Texts As New List(Of String)
    ''' <summary>A file dialog that opens is answered with this path (its name box filled, Save or Open clicked).</summary>
    Public FileName As String

    Public Sub New()
        AddHandler _timer.Tick, AddressOf Tick
        _timer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.GetType().Name.Contains("MessageBox") Then
                Dim all As List(Of Control) = Flatten(f).ToList()
                Texts.Add(f.Text & ": " & String.Join(" ", all.Select(Function(c) c.Text)))
                Dim answer As Button = all.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                If answer Is Nothing Then answer = all.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "OK")
                If answer IsNot Nothing Then
                    answer.PerformClick()
                Else
                    f.DialogResult = DialogResult.OK
                End If
                If f.Visible Then f.Close()
            ElseIf f.Modal AndAlso FileName IsNot Nothing AndAlso f.GetType().Name = "DialogForm" Then
                ' Mono's file dialog: its editable name box, then its Save/Open button.
                Dim all As List(Of Control) = Flatten(f).ToList()
                Dim name As ComboBox = all.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                name.Text = FileName
                FileName = Nothing
                all.OfType(Of Button)().First(Function(b) {"Save", "Open"}.Contains(b.Text.Replace("&", ""))).PerformClick()
            End If
        Next
    End Sub

    Private Shared Function Flatten(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Flatten(c)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
        _timer.Dispose()
    End Sub

End Class
