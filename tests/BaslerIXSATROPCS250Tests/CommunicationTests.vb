' Tests the Modbus and DNP binary input mapping screens end to end. A simulated device is started
' with a style number that enables both protocols, and the shell connects to it. The test opens
' the screen and moves one item from the source list to the destination list with the Add button.
' It then checks the saved settings and the values the upload writes into the simulator. The
' shared helpers build the simulator arguments, read a list column as strings and decode a
' two-byte device value.
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' The PCS-250's Modbus and DNP screens (opened from its settings tree, BaslerIXSATROScreenLibrary's mapping controllers over BaslerIXSATROMainLibrary's rules),
''' enabled by a style number with "3" (Modbus and DNP) at index 15: the device stand-in on 127.0.0.1 has that style.
''' </summary>
Public Class CommunicationTests

    ''' <summary>
    ''' Each character becomes two upper-case hex digits; for example, "AB" becomes "4142".
    ''' </summary>
    Private Shared Function AsciiHex(value As String) As String
        Return String.Concat(System.Text.Encoding.ASCII.GetBytes(value).Select(Function(b) b.ToString("X2")))
    End Function

    Private Shared Function DeviceWithModbusAndDnp(ParamArray extra() As String) As DeviceSimulator.Simulator
        Dim style As String = AsciiHex("PCS-250-U1511AN3E00")
        ' The same style is set under both keys. Any extra arguments from the caller follow, so a
        ' test can add more simulator values.
        Return StartDevice({"--value", "600000100=" & style, "--value", "2147549226=" & style}.Concat(extra).ToArray())
    End Function

    Private Shared Function Column(list As ListView, index As Integer) As String()
        ' Returns one string per row, taken from the sub-item at the given index; the tests
        ' compare index 1.
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(index).Text).ToArray()
    End Function

    Private Shared Function UInt16At(sim As DeviceSimulator.Simulator, key As UInteger) As Integer
        ' The device value's bytes are reversed before BitConverter reads them, so on a
        ' little-endian machine they are read most significant byte first: bytes 00 3C give 60.
        Return BitConverter.ToUInt16(sim.Device.GetValue(key).Reverse().ToArray(), 0)
    End Function

    <Fact>
    Public Sub ModbusMapping_ARegisterAddedOnItsScreen_IsSavedAndUploaded()
        Using sim As DeviceSimulator.Simulator = DeviceWithModbusAndDnp()
            Dim domain As Domain = OpenNew()
            Using closer As New DialogCloser()
                Try
                    JobTests.Connect(domain, sim, closer)
                    ' Checked before the screen is opened, so a failure here points at the style
                    ' number rather than at the screen.
                    Assert.True(domain.ModEnableByStyleNumber)
                    Dim controller = DirectCast(OpenScreen(domain, "Modbus Mapping"), ModbusMappingController)
                    Assert.NotNull(controller)
                    Dim source = Find(Of BaslerListView)(controller, "uiSourceList")
                    Dim slots = Find(Of BaslerListView)(controller, "uiDestinationList")
                    Assert.Equal(125, slots.Items.Count)
                    ' Before any change, every one of the 125 slots shows [Empty].
                    Assert.All(Column(slots, 1), Sub(s) Assert.Equal("[Empty]", s))

                    ' The frequency (two registers) added at the first slot takes 9875 and 9876.
                    source.SelectedItems.Clear()
                    ' Both selections are cleared first, so Add uses exactly the one source row
                    ' and the one slot chosen below.
                    slots.SelectedItems.Clear()
                    ' First throws if no source row reads Frequency.
                    source.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = "Frequency").Selected = True
                    slots.Items(0).Selected = True
                    Find(Of Button)(controller, "uiAddButton").PerformClick()
                    Pump()
                    ' A two-register item fills two consecutive slots and leaves the source list.
                    Assert.Equal({"60 - Frequency", "61 - Frequency"}, Column(slots, 1).Take(2).ToArray())
                    Assert.DoesNotContain("Frequency", Column(source, 1))

                    controller.Save()
                    ' Save writes the table by slot: 60 and 61 go in the first two slots, and 9874
                    ' goes in the slot after them.
                    Assert.Equal("60", domain.GetSettingValue("ModbusMappingsTable1.000"))
                    Assert.Equal("61", domain.GetSettingValue("ModbusMappingsTable1.001"))
                    Assert.Equal("9874", domain.GetSettingValue("ModbusMappingsTable1.002"))

                    domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                    Pump()
                    ' The three table entries are read back from three consecutive simulator keys
                    ' through UInt16At, after the upload and Pump have run.
                    Assert.Equal({60, 61, 9874}, {UInt16At(sim, 600160000UI), UInt16At(sim, 600160001UI), UInt16At(sim, 600160002UI)})
                    ' Cleared once the values are checked, so the screen no longer counts as
                    ' changed when the main view closes.
                    controller.IsDirty = False
                Finally
                    ' Runs even after a failed assertion, so no connection or window outlives the
                    ' test.
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub DnpBinaryMapping_APointAddedOnItsScreen_IsSavedAndItsCountUploaded()
        Using sim As DeviceSimulator.Simulator = DeviceWithModbusAndDnp()
            Dim domain As Domain = OpenNew()
            Using closer As New DialogCloser()
                Try
                    JobTests.Connect(domain, sim, closer)
                    Assert.True(domain.DnpEnableByStyleNumber)
                    Dim controller = DirectCast(OpenScreen(domain, "DNP Binary Input Mapping"), DnpBinaryInputMappingController)
                    Dim source = Find(Of BaslerListView)(controller, "uiSourceList")
                    Dim map = Find(Of BaslerListView)(controller, "uiDestinationList")
                    ' IN1 and IN2 are mapped (the device's "0:0,1:1", two active points); the outputs are left.
                    Assert.Equal(4, map.Items.Count)
                    ' Only the two outputs are left as source rows.
                    Assert.Equal({"Local Contacts Contactoutput1Remotecontrol", "Local Contacts Contactoutput2Remotecontrol"}, Column(source, 1))

                    ' OUT1 (point 2) added at the first free slot.
                    source.SelectedItems.Clear()
                    map.SelectedItems.Clear()
                    source.Items(0).Selected = True
                    ' Slot 2 is the first slot after the two mapped inputs.
                    map.Items(2).Selected = True
                    Find(Of Button)(controller, "uiAddButton").PerformClick()
                    Pump()
                    Assert.Contains("Local Contacts Contactoutput1Remotecontrol", Column(map, 1)(2))
                    ' The added output leaves the source list, so one row remains.
                    Assert.Equal(1, source.Items.Count)

                    controller.Save()
                    ' The saved map keeps the existing pairs and appends the new one, and the
                    ' active point count follows: 2 + 1 = 3.
                    Assert.Equal("0:0,1:1,2:2", domain.GetSettingValue("DNPBinaryPointMap"))
                    Assert.Equal("3", domain.GetSettingValue("DNPNumberOfActiveBIPoints"))

                    domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettings)
                    Pump()
                    ' Only the point count is checked on the device after the upload.
                    Assert.Equal(3, UInt16At(sim, 600170001UI))
                    controller.IsDirty = False
                Finally
                    domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                    domain.MainView.Close()
                End Try
            End Using
        End Using
    End Sub

End Class
