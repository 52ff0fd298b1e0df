Imports System.IO
Imports Basler.IXSATRO.Communications

' The jobs share one Windows Forms thread and the plug-in's static state: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the plug-in as the shell's File > New does (Startup.Initialize / ShowChildForm) on the device database the
''' build made (bin/Data/DGC-2020.dat), opens its tree screens as the main window's tree does, and starts the device
''' stand-in on 127.0.0.1 from that database. The plug-in's own Startup is used, not the shell's plug-in list, so no
''' activation is involved.
''' </summary>
Friend Module Dgc

    Friend ReadOnly Property DataFolder As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")
        End Get
    End Property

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

    Friend Function Find(Of T As Control)(controller As BaseController, name As String) As T
        Return DirectCast(DirectCast(controller.View, Control).Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>
    ''' The device stand-in as model "DGC-2020", its keys and defaults from the database; its logic file holds a logic
    ''' text and its logic picture file an empty compressed picture, as a read of all settings and logic expects.
    ''' </summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Dim args As New List(Of String) From {"--quiet", "--model", "DGC-2020", "--port", "0", "--discovery-port", "-1",
                                              "--dat", Path.Combine(DataFolder, "DGC-2020.dat"), "--access", "7",
                                              "--value", "34603009=" & Ascii("LOGIC"), "--value", "34603010=78DA030000000001"}
        args.AddRange(extra)
        Return DeviceSimulator.Simulator.Start(args.ToArray())
    End Function

    Friend Function Ascii(value As String) As String
        Return String.Concat(System.Text.Encoding.ASCII.GetBytes(value).Select(Function(b) b.ToString("X2")))
    End Function

    Friend Function Connect(domain As Domain, sim As DeviceSimulator.Simulator) As Boolean
        Dim device As New DeviceDirectory With {.Model = "DGC-2020", .IPAddress = "127.0.0.1",
                                                .IPPort = sim.Server.Port.ToString(), .DefaultConnectMethod = IConnection.ConnectionMethod.Tcp}
        domain.SetDeviceDirectory(device)
        Return DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device)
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
''' Answers every message box that opens while it is active (Yes where it asks, else OK), and keeps its texts, so a job
''' that shows a message can be run to its end; a log-in prompt gets Password typed in and Log On pressed.
''' </summary>
Friend NotInheritable Class DialogCloser
    Implements IDisposable

    Private ReadOnly _timer As New Timer With {.Interval = 100}
    Public ReadOnly Texts As New List(Of String)
    Public Property Password As String

    Public Sub New()
        AddHandler _timer.Tick, AddressOf Tick
        _timer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.GetType().Name = "LogonView" AndAlso Password IsNot Nothing Then
                Dim all As List(Of Control) = Flatten(f).ToList()
                Dim box As TextBox = all.OfType(Of TextBox)().FirstOrDefault(Function(t) t.Name = "uiPassword")
                Dim logOn As Button = all.OfType(Of Button)().FirstOrDefault(Function(b) b.Name = "uiLogOn")
                If box IsNot Nothing AndAlso logOn IsNot Nothing Then
                    Texts.Add(f.Text)
                    box.Text = Password
                    logOn.PerformClick()
                End If
            ElseIf f.Modal AndAlso f.GetType().Name.Contains("MessageBox") Then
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
