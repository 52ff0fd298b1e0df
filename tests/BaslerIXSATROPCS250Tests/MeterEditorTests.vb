Imports System.ComponentModel
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The metering edit dialogs, each opened by the Edit button of its meter while connected to the stand-in: a value typed
''' on the modal dialog is uploaded with its Upload button.
''' </summary>
Public Class MeterEditorTests

    ''' <summary>Opens the meter of a metering-tree node, presses its Edit button, types value in the dialog's box and uploads it.</summary>
    Private Shared Sub EditOnTheMetersDialog(Of TEditor As Form)(meterNode As String, boxName As String, value As String, key As UInteger, expected As Single, editorText As String)
        Using sim As DeviceSimulator.Simulator = StartDevice()
            Dim domain As Domain = OpenNew()
            Using closer As New DialogCloser()
                Try
                    JobTests.Connect(domain, sim, closer)
                    Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = meterNode)
                    Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
                    meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
                    DirectCast(meter.View, Form).Show()

                    ' The dialog is modal: a timer plays the user, typing in the box, leaving it, and pressing Upload.
                    Dim shown As String = Nothing
                    Dim edit As New Timer With {.Interval = 200}
                    Dim ticks As Integer = 0
                    AddHandler edit.Tick, Sub()
                                              Dim editor = Application.OpenForms.OfType(Of TEditor)().FirstOrDefault()
                                              If editor Is Nothing OrElse Not editor.Visible Then Return
                                              ticks += 1
                                              If ticks = 1 Then
                                                  shown = editor.Text
                                                  Dim field = DirectCast(editor.Controls.Find(boxName, True).First(), NumericTextBoxAndLabel)
                                                  field.Text = value
                                                  ' Leaving its text box validates it (ValidatingChild), and the edit is kept.
                                                  Dim box As Control = field.Controls.Find("uiTextBox", True).First()
                                                  Dim raise = Function(name As String, args As EventArgs) GetType(Control).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(box, {args})
                                                  raise("OnValidating", New CancelEventArgs())
                                                  raise("OnValidated", EventArgs.Empty)
                                                  Dim upload = DirectCast(editor.Controls.Find("uiUpload", True).First(), Button)
                                                  editor.BeginInvoke(New Action(AddressOf upload.PerformClick))
                                              ElseIf ticks > 50 Then
                                                  closer.Texts.Add("editor left open")
                                                  editor.Close()
                                              End If
                                          End Sub
                    edit.Start()
                    Find(Of Button)(meter, "EditButton").PerformClick()
                    edit.Dispose()
                    Assert.Equal(editorText, shown)
                    Assert.False(closer.Texts.Contains("editor left open"), String.Join(" | ", closer.Texts))
                    Assert.Equal(expected, BitConverter.ToSingle(sim.Device.GetValue(key).Reverse().ToArray(), 0))
                    DirectCast(meter.View, Form).Close()
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub DemandEditor_APeakCurrentEditedOnItsDialog_IsUploaded()
        EditOnTheMetersDialog(Of DemandCurrentEditor)("Current", "uiCurrentIA", "12.5", 700100010UI, 12.5F, "Demand Current Editor")
    End Sub

End Class
