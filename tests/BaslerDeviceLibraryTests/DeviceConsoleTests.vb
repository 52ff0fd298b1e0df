''' <summary>The device console (Events window) sends one request for the key, type and value typed in.</summary>
Public Class DeviceConsoleTests

    <Fact>
    Public Sub ConsoleEditsAKeyAndReadsItBack()
        Using sim As Simulator = StartSimulator()
            Dim proto As TestProtocol = Nothing
            Dim comm As BaseCommunications = OpenLink(sim, proto)
            ' Set so any logon prompt the edit raises is answered with the test logon.
            proto.LogonText = LOGIN
            Dim paused As New List(Of Boolean)
            Dim console As New DeviceEditorController(proto)
            ' Each Send adds a pause and then a resume, so two sends give True, False, True,
            ' False.
            AddHandler console.UpdateRealTimeService, Sub(pause) paused.Add(pause)
            console.Initialize()

            With console.View
                .uiKey.Text = "3002"
                .uiType.SelectedItem = DeviceDataType.String.ToString()
                .uiCommand.SelectedItem = CommandPacket.Commands.Edit.ToString()
                .uiValue.Text = "Feeder 1"
                .uiSend.PerformClick()
                ' Any trailing NUL padding in the stored value is trimmed before comparing.
                Assert.Equal("Feeder 1", Text.Encoding.ASCII.GetString(sim.Device.GetValue(3002)).TrimEnd(ChrW(0)))

                .uiCommand.SelectedItem = CommandPacket.Commands.Read.ToString()
                ' Read sends no value, so choosing it disables the value box.
                Assert.False(.uiValue.Enabled)
                .uiSend.PerformClick()
                Assert.Contains("(Setting 3002,3002,Feeder 1)", .uiOutput.Text)
            End With
            Assert.Equal(New Boolean() {True, False, True, False}, paused.ToArray())

            console.View.uiClose.PerformClick()
            ' Closing the view clears the controller's View.
            Assert.Null(console.View)
            comm.Disconnect()
        End Using
    End Sub

End Class
