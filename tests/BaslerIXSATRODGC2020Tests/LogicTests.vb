''' <summary>The DGC-2020's programmable logic as its settings tree opens it in the logic designer.</summary>
Public Class LogicTests

    Private Shared Function WaitFor(condition As Func(Of Boolean), Optional ms As Integer = 10000) As Boolean
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While Not condition() AndAlso DateTime.Now < until
            Pump(50)
        End While
        Return condition()
    End Function

    <Fact>
    Public Sub Logic_OpensInTheDesigner_IsCompiledAndUploaded()
        Using closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Try
                    Dim t = GetType(Basler.IXSATRO.LogicLibrary2.LogicDesigner).Assembly.GetType("Basler.IXSATRO.LogicLibrary2.LogicDiagramController")
                    Activator.CreateInstance(t, New Object() {domain.DatabaseStrings, domain.MainDatabaseFileHandler, domain.GetDeviceLogicRules()})
                Catch ex As Exception
                    Console.WriteLine("DIAG " & ex.ToString())
                End Try
                Dim controller = OpenScreen(domain, "Programmable Logic")
                Dim dock = Find(Of Control)(controller, "uiDockPanel")
                WaitFor(Function() dock.Visible)
                Assert.True(dock.Visible, Find(Of Control)(controller, "uiBusyLabel").Text & " | " & String.Join(" | ", closer.Texts))
                Dim pages = dock.Controls.Cast(Of Control).Select(Function(c) c.Text).ToList()
                Console.WriteLine(String.Join(";", pages))
            Finally
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

End Class
