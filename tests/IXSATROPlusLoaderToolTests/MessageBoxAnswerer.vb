' Windows Forms (and the fonts under it) is used from one thread at a time: the test classes run in turn.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers (OK) every message box that opens on this thread while it is active and keeps their texts, so
''' a job that shows a message runs to its end. Needs a display (Xvfb).
''' </summary>
Friend NotInheritable Class MessageBoxAnswerer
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
                ' Mono's message box draws its text itself (field msgbox_text); elsewhere it is a control's.
                Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Texts.Add(If(field IsNot Nothing, CStr(field.GetValue(f)), String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text))))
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
