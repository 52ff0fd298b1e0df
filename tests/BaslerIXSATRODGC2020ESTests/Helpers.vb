Imports System.IO
Imports Basler.IXSATRO.Communications

' The jobs open windows: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the plug-in as the shell's File > New does (Startup.Initialize / ShowChildForm) on the device database the
''' build made (bin/Data/DGC-2020ES.dat), and the device stand-in on 127.0.0.1 with that database. The plug-in's own
''' Startup is used, not the shell's plug-in list, so no activation is involved.
''' </summary>
Friend Module Dgc

    Friend ReadOnly Property DataFolder As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")
        End Get
    End Property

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

    ''' <summary>Every node of a tree, parents first.</summary>
    Friend Function AllNodes(nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function

    Friend Function SettingsTree(domain As Domain) As TreeView
        Return domain.MainView.uiSettingsExplorer.uiTreeView
    End Function

    ''' <summary>Opens a screen of the settings tree as the explorer does on Enter (010 MainMDITreeView).</summary>
    Friend Function OpenScreen(domain As Domain, text As String) As BaseController
        Dim tree As TreeView = SettingsTree(domain)
        tree.SelectedNode = AllNodes(tree.Nodes).First(Function(n) n.Text = text)
        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {New KeyEventArgs(Keys.Enter)})
        Pump(300)
        Dim found As BaseController = domain.SettingControllers.Controllers.FirstOrDefault(Function(c) c.View.Text = text)
        If found Is Nothing Then Throw New Exception(text & " did not open")
        Return found
    End Function

    ''' <summary>The control of that name on a form or view (designer fields are Friend).</summary>
    Friend Function Find(Of T As Control)(root As Control, name As String) As T
        Return DirectCast(root.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>The device stand-in as model "DGC-2020ES", its keys and defaults from the database.</summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Dim args As New List(Of String) From {"--quiet", "--model", "DGC-2020ES", "--port", "0", "--discovery-port", "-1",
                                              "--dat", Path.Combine(DataFolder, "DGC-2020ES.dat"), "--access", "7"}
        args.AddRange(extra)
        Return DeviceSimulator.Simulator.Start(args.ToArray())
    End Function

    Friend Function Connect(domain As Domain, sim As DeviceSimulator.Simulator) As Boolean
        Dim device As New DeviceDirectory With {.Model = "DGC-2020ES", .IPAddress = "127.0.0.1",
                                                .IPPort = sim.Server.Port.ToString(), .DefaultConnectMethod = IConnection.ConnectionMethod.Tcp}
        Dim ok As Boolean = DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device)
        Pump()
        Return ok
    End Function

    ''' <summary>Types a value into a numeric box and tabs out of it, as a user does (Validating, then Validated).</summary>
    Friend Sub TypeInto(box As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel, text As String)
        Dim inner As TextBox = Find(Of TextBox)(box, "uiTextBox")
        inner.Text = text
        Dim f = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim e As New ComponentModel.CancelEventArgs()
        GetType(Control).GetMethod("OnValidating", f).Invoke(inner, {e})
        If Not e.Cancel Then GetType(Control).GetMethod("OnValidated", f).Invoke(inner, {EventArgs.Empty})
        Pump()
    End Sub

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
''' Answers every message box that opens while it is active (Yes where offered, else OK), keeping its texts, so a
''' job that shows a message runs to its end. A form whose type name is given to Handle is passed to its action
''' once it shows; a log-on prompt is cancelled.
''' </summary>
Friend NotInheritable Class DialogCloser
    Implements IDisposable

    Private ReadOnly _timer As New Timer With {.Interval = 100}
    Private ReadOnly _handlers As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly _handled As New HashSet(Of Form)
    Public ReadOnly Texts As New List(Of String)

    Public Sub New()
        AddHandler _timer.Tick, AddressOf Tick
        _timer.Start()
    End Sub

    Public Sub Handle(typeName As String, action As Action(Of Form))
        _handlers(typeName) = action
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If _handlers.ContainsKey(f.GetType().Name) AndAlso f.Visible AndAlso _handled.Add(f) Then
                _handlers(f.GetType().Name)(f)
            ElseIf f.Modal AndAlso f.GetType().Name = "LogonView" Then
                f.DialogResult = DialogResult.Cancel
                f.Close()
            ElseIf f.Modal AndAlso f.GetType().Name.Contains("MessageBox") Then
                Texts.Add(f.Text & ": " & MessageText(f))
                Dim yes As Control = AllControls(f).FirstOrDefault(Function(c) TypeOf c Is Button AndAlso c.Text.Replace("&", "") = "Yes")
                If yes IsNot Nothing Then
                    DirectCast(yes, Button).PerformClick()
                Else
                    f.DialogResult = DialogResult.OK
                    f.Close()
                End If
            End If
        Next
    End Sub

    ''' <summary>The text of a message box (Mono's MessageBoxForm draws it, so it is no control's text).</summary>
    Private Shared Function MessageText(f As Form) As String
        Dim field As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(field Is Nothing, String.Join(" ", AllControls(f).Select(Function(c) c.Text)), CStr(field.GetValue(f)))
    End Function

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
        _timer.Dispose()
    End Sub

End Class
