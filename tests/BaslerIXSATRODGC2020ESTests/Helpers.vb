Imports System.IO

' The jobs open windows: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the plug-in as the shell's File > New does (Startup.Initialize / ShowChildForm) on the device database the
''' build made (bin/Data/DGC-2020ES.dat). The plug-in's own Startup is used, not the shell's plug-in list, so no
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
        Using closer As New DialogCloser()
            startup.Initialize(Nothing, "DGC", "DGC-2020ES")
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
''' Answers every message box that opens while it is active (OK), keeping its texts, so a job that shows a
''' message runs to its end.
''' </summary>
Friend NotInheritable Class DialogCloser
    Implements IDisposable

    Private ReadOnly _timer As New Timer With {.Interval = 100}
    Public ReadOnly Texts As New List(Of String)

    Public Sub New()
        AddHandler _timer.Tick, AddressOf Tick
        _timer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.GetType().Name.Contains("MessageBox") Then
                Texts.Add(f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                f.DialogResult = DialogResult.OK
                f.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
        _timer.Dispose()
    End Sub

End Class
