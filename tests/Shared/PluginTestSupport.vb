Imports System.IO
Imports Basler.IXSATRO.Communications

' Linked into each plug-in's test project: the jobs share one Windows Forms thread and the plug-in's static state,
' so one test at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The message loop, the built databases and the device stand-in, as every plug-in's tests use them.</summary>
Friend Module PluginTestSupport

    Friend ReadOnly Property DataFolder As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")
        End Get
    End Property

    ''' <summary>The device stand-in as that model, its keys and defaults from the database the build made.</summary>
    Friend Function StartSimulator(model As String, database As String, extra() As String) As DeviceSimulator.Simulator
        Dim args As New List(Of String) From {"--quiet", "--model", model, "--port", "0", "--discovery-port", "-1",
                                              "--dat", Path.Combine(DataFolder, database), "--access", "7"}
        args.AddRange(extra)
        Dim sim As DeviceSimulator.Simulator = DeviceSimulator.Simulator.Start(args.ToArray())
        ' The tests connect plug-ins they open themselves (no licence check runs), so the stand-in answers its model.
        sim.Device.AnswersModelName = True
        Return sim
    End Function

    Friend Function DeviceFor(model As String, sim As DeviceSimulator.Simulator) As DeviceDirectory
        Return New DeviceDirectory With {.Model = model, .IPAddress = "127.0.0.1", .IPPort = sim.Server.Port.ToString(),
                                         .DefaultConnectMethod = IConnection.ConnectionMethod.Tcp}
    End Function

    ''' <summary>Every node of a tree, parents first.</summary>
    Friend Function AllNodes(nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function

    ''' <summary>Every control on a form or control, parents first.</summary>
    Friend Function Flatten(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Flatten(c)))
    End Function

    ''' <summary>The control of that name on a form or view (designer fields are Friend).</summary>
    Friend Function Find(Of T As Control)(root As Control, name As String) As T
        Return DirectCast(root.Controls.Find(name, True).First(), T)
    End Function

    Friend Function Find(Of T As Control)(controller As Basler.IXSATRO.MainLibrary.BaseController, name As String) As T
        Return Find(Of T)(controller.View, name)
    End Function

    ''' <summary>Clicks a control as the user does (its Click event, a check box toggling).</summary>
    Friend Sub Click(control As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(control, {EventArgs.Empty})
        Pump()
    End Sub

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

    ''' <summary>Types a value key by key into a numeric box, as the keyboard does (a key its filter refuses is not typed), then tabs out.</summary>
    Friend Sub TypeKeys(box As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel, text As String)
        Dim inner As TextBox = Find(Of TextBox)(box, "uiTextBox")
        inner.Text = ""
        For Each key As Char In text
            Dim press As New KeyPressEventArgs(key)
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(inner, {press})
            If Not press.Handled Then inner.Text &= key
        Next
        TypeInto(box, inner.Text)
    End Sub

    ''' <summary>A text as the hex of its ASCII bytes (the stand-in's --value form).</summary>
    Friend Function Ascii(value As String) As String
        Return String.Concat(System.Text.Encoding.ASCII.GetBytes(value).Select(Function(b) b.ToString("X2")))
    End Function

    ''' <summary>Runs the Windows Forms message loop for a while (views update through it).</summary>
    Friend Sub Pump(Optional ms As Integer = 200)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Pumps the message loop until the condition holds or the time is up.</summary>
    Friend Function WaitFor(condition As Func(Of Boolean), Optional ms As Integer = 5000) As Boolean
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While Not condition() AndAlso DateTime.Now < until
            Pump(50)
        End While
        Return condition()
    End Function

End Module

''' <summary>
''' A domain the program starts (the shell's plug-in, the loader's units) finds its database in Data beside the running
''' program (Application.StartupPath); under the test runner that is the runner's folder. For a test's duration that
''' folder gets a Data link to the test's own Data, removed if the test made it.
''' </summary>
Friend NotInheritable Class ProgramDataLink
    Implements IDisposable

    Private ReadOnly _link As String = Path.Combine(Application.StartupPath, "Data")
    Private ReadOnly _madeLink As Boolean

    Public Sub New()
        ' A Data folder there is used as it is; a broken link (left by a run that was killed) is replaced.
        If Not Directory.Exists(_link) Then
            Using ln As Process = Process.Start(New ProcessStartInfo("ln", $"-sfn ""{DataFolder}"" ""{_link}""") With {.UseShellExecute = False})
                ln.WaitForExit()
            End Using
            _madeLink = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _madeLink Then File.Delete(_link)
    End Sub

End Class

''' <summary>
''' Answers every message box that opens while it is active (Yes where offered, else OK) and keeps its texts, so a job
''' that shows a message runs to its end. A log-in prompt gets UserName and Password typed in and Log On pressed, as a
''' user would, and is cancelled when no Password is set; a file dialog gets FileName (or, with none, Cancel after a while); a form whose type name is given
''' to Handle is passed to its action once it shows; a file's properties get OK. Other dialogs (wait views) are left to
''' close themselves.
''' </summary>
Friend NotInheritable Class DialogCloser
    Implements IDisposable

    Private ReadOnly _timer As New Timer With {.Interval = 100}
    Private ReadOnly _handlers As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly _handled As New HashSet(Of Form)
    Private ReadOnly _unnamed As New Dictionary(Of Form, DateTime)
    Public ReadOnly Texts As New List(Of String)
    Public Property Password As String
    Public Property UserName As String
    ''' <summary>A file dialog that opens is answered with this path (its name box filled, Save or Open clicked).</summary>
    Public FileName As String

    ''' <summary>
    ''' With no handler, Mono's WinForms ends every message loop on an exception thrown on the UI thread, closing open
    ''' dialogs; its drawing library now and then fails a fill while painting. The exception is written out instead,
    ''' and the job's own result decides the test.
    ''' </summary>
    Private ReadOnly _uiFault As Threading.ThreadExceptionEventHandler = Sub(o, a) Console.WriteLine("UI thread exception: " & a.Exception.Message)

    Public Sub New()
        AddHandler _timer.Tick, AddressOf Tick
        AddHandler Application.ThreadException, _uiFault
        _timer.Start()
    End Sub

    Public Sub Handle(typeName As String, action As Action(Of Form))
        _handlers(typeName) = action
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If _handlers.ContainsKey(f.GetType().Name) AndAlso f.Visible AndAlso _handled.Add(f) Then
                _handlers(f.GetType().Name)(f)
            ElseIf f.Modal AndAlso f.Visible AndAlso f.GetType().Name = "LogonView" Then
                Dim all As List(Of Control) = Flatten(f).ToList()
                Texts.Add(f.Text)
                If Password Is Nothing Then
                    all.OfType(Of Button)().First(Function(b) b.Name = "uiCancel").PerformClick()
                Else
                    If UserName IsNot Nothing Then all.First(Function(c) c.Name = "uiUsername").Text = UserName
                    all.First(Function(c) c.Name = "uiPassword").Text = Password
                    all.OfType(Of Button)().First(Function(b) b.Name = "uiLogOn").PerformClick()
                End If
            ElseIf f.Modal AndAlso f.GetType().Name.Contains("MessageBox") Then
                Dim all As List(Of Control) = Flatten(f).ToList()
                ' Mono's MessageBoxForm draws its text, so it is no control's text.
                Dim message As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Texts.Add(f.Text & ": " & String.Join(" ", all.Select(Function(c) c.Text)) & If(message Is Nothing, "", " " & CStr(message.GetValue(f))))
                Dim answer As Button = all.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                If answer Is Nothing Then answer = all.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "OK")
                If answer IsNot Nothing Then
                    answer.PerformClick()
                Else
                    f.DialogResult = DialogResult.OK
                End If
                If f.Visible Then f.Close()
            ElseIf f.Modal AndAlso f.Visible AndAlso f.GetType().Name = "FilePropertiesView" AndAlso _handled.Add(f) Then
                ' Save As (also a close's "save changes") shows the file's properties first.
                f.BeginInvoke(Sub() Find(Of Button)(f, "uiOK").PerformClick())
            ElseIf f.Modal AndAlso f.GetType().Name = "DialogForm" AndAlso
                   TypeOf f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f) Is FileDialog Then
                ' Mono's file dialog: its editable name box, then its Save/Open button. With no FileName it is left a
                ' while to a test's own answer, then cancelled.
                Dim all As List(Of Control) = Flatten(f).ToList()
                If FileName Is Nothing Then
                    If Not _unnamed.ContainsKey(f) Then _unnamed(f) = DateTime.Now
                    If DateTime.Now > _unnamed(f).AddSeconds(2) Then all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Cancel").PerformClick()
                    Continue For
                End If
                Dim name As ComboBox = all.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                name.Text = FileName
                FileName = Nothing
                all.OfType(Of Button)().First(Function(b) {"Save", "Open"}.Contains(b.Text.Replace("&", ""))).PerformClick()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.ThreadException, _uiFault
        _timer.Stop()
        _timer.Dispose()
    End Sub

End Class
