Imports System.IO
Imports Basler.IXSATRO.Communications

' The jobs share one Windows Forms thread and the plug-in's static state: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the plug-in's domain on the device database the build made (bin/Data/DGC-2020HD.dat), and the
''' device stand-in on 127.0.0.1 with that database.
''' </summary>
Friend Module Dgc

    Friend ReadOnly Property DataFolder As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")
        End Get
    End Property

    ''' <summary>A new domain as the shell's File > New makes it (Startup.CreateDomain), on the built database.</summary>
    Friend Function NewDomain() As Domain
        Dim domain As Domain = DirectCast((New Startup).CreateDomain(), Domain)
        domain.DefaultDatabasePath = DataFolder
        Return domain
    End Function

    ''' <summary>The device stand-in as model "DGC-2020HD", its keys and defaults from the database.</summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Dim args As New List(Of String) From {"--quiet", "--model", "DGC-2020HD", "--port", "0", "--discovery-port", "-1",
                                              "--dat", Path.Combine(DataFolder, "DGC-2020HD.dat"), "--access", "7"}
        args.AddRange(extra)
        Return DeviceSimulator.Simulator.Start(args.ToArray())
    End Function

    Friend Function DeviceAt(sim As DeviceSimulator.Simulator) As DeviceDirectory
        Return New DeviceDirectory With {.Model = "DGC-2020HD", .IPAddress = "127.0.0.1",
                                         .IPPort = sim.Server.Port.ToString(), .DefaultConnectMethod = IConnection.ConnectionMethod.Tcp}
    End Function

    ''' <summary>Runs the Windows Forms message loop for a while (views update through it).</summary>
    Friend Sub Pump(Optional ms As Integer = 200)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Friend Function WaitFor(condition As Func(Of Boolean), Optional ms As Integer = 5000) As Boolean
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While Not condition() AndAlso DateTime.Now < until
            Pump(50)
        End While
        Return condition()
    End Function

End Module

''' <summary>
''' Answers every message box that opens while it is active (Yes where it asks, else OK), and keeps its texts, so a job that
''' shows a message can be run to its end; a log-in prompt gets Password typed in and Log On pressed, as a user
''' would. Other dialogs (wait views) are left to close themselves.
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
                Dim message = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Texts.Add(f.Text & ": " & String.Join(" ", all.Select(Function(c) c.Text)) & If(message Is Nothing, "", " " & CStr(message.GetValue(f))))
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
