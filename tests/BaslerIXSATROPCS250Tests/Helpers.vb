Imports System.IO
Imports Basler.IXSATRO.Communications

''' <summary>
''' Starts the plug-in as the shell's File > New does (Startup.Initialize / ShowChildForm) on the device database the
''' build made (bin/Data/PCS-250.dat), and the device stand-in on 127.0.0.1 with that database. The plug-in's own
''' Startup is used, not the shell's plug-in list, so no activation is involved.
''' </summary>
Friend Module Pcs

    Friend ReadOnly Property DataFolder As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")
        End Get
    End Property

    Friend Function OpenNew() As Domain
        Dim startup As New Startup
        ' Start-up messages are answered and written out, so a start that asks something does not hang.
        Using closer As New DialogCloser()
            startup.Initialize(Nothing, "PCS", "PCS-250")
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

    ''' <summary>Every node of a tree, parents first.</summary>
    Friend Function AllNodes(nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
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
        ' A view opened from the tree is tagged with the node's tree address.
        Return domain.SettingControllers.Controllers.FirstOrDefault(Function(c) c.View IsNot Nothing AndAlso Equals(c.View.Tag, node.Tag))
    End Function

    ''' <summary>The device stand-in as model "PCS-250", its keys and defaults from the database.</summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Dim args As New List(Of String) From {"--quiet", "--model", "PCS-250", "--port", "0", "--discovery-port", "-1",
                                              "--dat", Path.Combine(DataFolder, "PCS-250.dat"), "--access", "7"}
        args.AddRange(extra)
        Return DeviceSimulator.Simulator.Start(args.ToArray())
    End Function

    Friend Function DeviceAt(sim As DeviceSimulator.Simulator) As DeviceDirectory
        Return New DeviceDirectory With {.Model = "PCS-250", .IPAddress = "127.0.0.1",
                                         .IPPort = sim.Server.Port.ToString(), .DefaultConnectMethod = IConnection.ConnectionMethod.Tcp}
    End Function

    Friend Function Find(Of T As Control)(controller As BaseController, name As String) As T
        Return DirectCast(DirectCast(controller.View, Control).Controls.Find(name, True).First(), T)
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
''' job that shows a message runs to its end as a user who agrees would run it; a log-in prompt is answered with
''' UserName and Password, or cancelled when no password is given.
''' </summary>
Friend NotInheritable Class DialogCloser
    Implements IDisposable

    Private ReadOnly _timer As New Timer With {.Interval = 100}
    Public ReadOnly Texts As New List(Of String)
    ''' <summary>Typed into a log-in prompt (with UserName) before Log On is pressed; without it the prompt is cancelled.</summary>
    Public Property Password As String
    Public Property UserName As String

    Public Sub New()
        AddHandler _timer.Tick, AddressOf Tick
        _timer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.Visible AndAlso f.GetType().Name = "LogonView" Then
                Dim all As List(Of Control) = Flatten(f).ToList()
                Texts.Add(f.Text)
                If Password Is Nothing Then
                    all.OfType(Of Button)().First(Function(b) b.Name = "uiCancel").PerformClick()
                Else
                    all.First(Function(c) c.Name = "uiUsername").Text = UserName
                    all.First(Function(c) c.Name = "uiPassword").Text = Password
                    all.OfType(Of Button)().First(Function(b) b.Name = "uiLogOn").PerformClick()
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
