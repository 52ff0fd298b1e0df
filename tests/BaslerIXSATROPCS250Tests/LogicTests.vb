' Runs the logic workflow against a device started for each test. The first test uploads settings
' together with the file's default logic. The second loads a stored diagram into the logic
' designer, compiles it on Save and uploads only the compiled code. Each test opens a new file,
' connects over TCP through IDeviceConnection and clears the closer's texts so later checks see
' only texts raised afterwards. Its Finally block closes the connection before the main view. The
' diagram constant is stored compressed, the same form the picture setting is decompressed from in
' the first test.
Imports Basler.IXSATRO.Communications

''' <summary>The PCS-250's programmable logic as its settings tree opens it in the logic designer.</summary>
Public Class LogicTests

    ''' <summary>A diagram drawn earlier and not yet compiled: contact input IN1 (BPI 7) wired to output OUT1 (BPI 11).</summary>
    Private Const In1ToOut1 As String =
        "<LogicGraph Device=""PCS-250 Logic"" Version=""VER=01"" Protected=""false"" Password="""" PLCVerification=""NA"" LastPartID=""12"" LastOutputID=""0"">" &
        "<Layer LayerNumber=""0"" LayerName=""Main Logic"" LinksLayer=""False"" UserName=""**DEFAULT**"">" &
        "<Node Type=""29"" PointName=""LOCAL_CONTACTS_IN1"" PartID=""0"" Locked=""false"" BPI=""7"" X=""10"" Y=""10""><Port PartID=""1"" /></Node>" &
        "<Node Type=""37"" PointName=""LOCAL_CONTACTS_OUT1"" PartID=""2"" Locked=""false"" OutputID=""0"" X=""200"" Y=""10""><Port PartID=""3"" /><Port PartID=""4"" /></Node></Layer>" &
        "<Layer LayerNumber=""1"" LayerName=""Main Logic Links"" LinksLayer=""True"">" &
        "<Link Type=""0"" PartID=""12"" Locked=""false"" From=""1"" To=""3"" Points=""2"" X0=""80.5"" Y0=""35"" X1=""204.5"" Y1=""35"" /></Layer>" &
        "<Layer LayerNumber=""2"" LayerName=""Physical Output Logic"" LinksLayer=""False"">" &
        "<Node Type=""40"" PointName=""LOCAL_CONTACTS_OUT1"" PartID=""5"" Locked=""false"" OutputID=""0"" X=""10"" Y=""10""><Port PartID=""6"" /><Port PartID=""7"" /></Node>" &
        "<Node Type=""41"" PointName=""LOCAL_CONTACTS_OUT1"" PartID=""9"" Locked=""false"" BPI=""11"" X=""350"" Y=""10""><Port PartID=""10"" /></Node></Layer>" &
        "<Layer LayerNumber=""3"" LayerName=""Physical Output Logic Links"" LinksLayer=""True"">" &
        "<Link Type=""2"" PartID=""8"" Locked=""false"" From=""4"" To=""7"" Points=""2"" X0=""301.5"" Y0=""35"" X1=""14.5"" Y1=""20"" />" &
        "<Link Type=""1"" PartID=""11"" Locked=""false"" From=""6"" To=""10"" Points=""2"" X0=""103.5"" Y0=""20"" X1=""354.5"" Y1=""45"" /></Layer></LogicGraph>"

    <Fact>
    Public Sub DefaultLogic_IsUploadedWithTheSettings()
        ' Both resources are disposed as the test leaves the Using block, after the Finally block
        ' has closed the connection and the main view.
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Dim device As DeviceDirectory = DeviceAt(sim)
                domain.SetDeviceDirectory(device)
                ' CreateConnection is reached through the IDeviceConnection interface of the
                ' domain; if it returns False, the texts held by the closer become the failure
                ' message.
                Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device), String.Join(" | ", closer.Texts))
                ' Cleared after connecting so the "Failed" check below judges only texts raised by
                ' the upload.
                closer.Texts.Clear()
                ' The 120 saved here must come back from the device under key 500000004 once the
                ' upload has run.
                domain.SaveSetting("ThreePhaseBus1.PtPrimary", "120")
                ' Settings and logic: the file's logic (the database's default diagram, read back for the device's
                ' "DEFAULT" picture) is loaded and compiled before anything is sent.
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadSettingsAndLogic)
                Pump()
                Assert.DoesNotContain(closer.Texts, Function(t) t.Contains("Failed"))
                ' The bytes read from the device are reversed before BitConverter.ToSingle reads
                ' them in the machine's order, and must give 120.0F.
                Assert.Equal(120.0F, BitConverter.ToSingle(sim.Device.GetValue(500000004UI).Reverse().ToArray(), 0))
                ' The picture setting's key is looked up by name, parsed as an unsigned number and
                ' used to read the uploaded bytes back.
                Dim picture As Byte() = sim.Device.GetValue(UInteger.Parse(domain.Dac.SettingNames("LogicSettingsPic").SettingKey))
                ' The picture is decompressed, decoded as UTF-8 and stripped of a leading U+FEFF,
                ' which Encoding.UTF8.GetString keeps as a character, before its LogicGraph header
                ' is compared.
                Assert.StartsWith("<LogicGraph Device=""PCS-250 Logic"" Version=""VER=01""",
                                  Text.Encoding.UTF8.GetString(ZipTools.DecompressByteArray(picture)).TrimStart(ChrW(&HFEFF)))
            Finally
                ' Runs even when an assertion failed, so the connection is closed and the main
                ' view shut whatever the outcome.
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Logic_OpensInTheDesigner_IsCompiledOnSave_AndUploaded()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Dim device As DeviceDirectory = DeviceAt(sim)
                domain.SetDeviceDirectory(device)
                Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(IConnection.ConnectionMethod.Tcp, device), String.Join(" | ", closer.Texts))
                closer.Texts.Clear()
                ' Puts the IN1-to-OUT1 diagram into the first logic entry, compressed with
                ' ZipTools, before the Logic screen opens; the designer must lay out this diagram.
                domain.Dac.SettingsFileData.LogicData(0).LogicPicFile = ZipTools.CompressByteArray(Text.Encoding.UTF8.GetBytes(In1ToOut1))
                ' The Logic node shows the operation view opened at start; changed logic data reloads its diagram (as
                ' the domain's refresh after a logic change does), loaded on the view's activation.
                Dim controller = OpenScreen(domain, "Logic")
                DirectCast(controller, LogicController2).RefreshLogicDiagram(True, False)
                controller.ViewActivated()
                ' Waits for the designer's dock panel to become visible, with 10000 as the WaitFor
                ' limit; if it stays hidden, the busy label's text is the failure message.
                Dim dock = Find(Of WeifenLuo.WinFormsUI.Docking.DockPanel)(controller, "uiDockPanel")
                Assert.True(WaitFor(Function() dock.Visible, 10000), Find(Of Control)(controller, "uiBusyLabel").Text)
                ' The designer lays out the file's diagram on its pages.
                Assert.True(WaitFor(Function() Flatten(DirectCast(controller.View, Control)).Any(Function(c) c.GetType().Name = "LogicLayerView" AndAlso c.Text = "Main Logic")))
                ' Loading the diagram must raise no text in the closer.
                Assert.Empty(closer.Texts)
                ' Saving the diagram compiles it into the file's PLC code: IN1 (BPI 7) drives OUT1 (BPI 11).
                DirectCast(controller, LogicController2).Save()
                ' PLCCode is read after Save, and the code itself is the failure message if
                ' PLCCodeValid is not set, so a bad compile shows what it produced.
                Dim code As String = domain.Dac.SettingsFileData.LogicData(0).PLCCode
                Assert.True(domain.Dac.SettingsFileData.LogicData(0).PLCCodeValid, code)
                Assert.Contains("BUF:0:11:", code)

                ' The compiled logic's key is resolved by setting name, as the picture key is in
                ' the first test.
                Dim key As UInteger = UInteger.Parse(domain.Dac.SettingNames("LogicSettings").SettingKey)
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadLogic)
                ' Polls the device's value under that key; a missing value becomes an empty array
                ' so decoding does not fail before the upload lands, and the ASCII text must carry
                ' the same OUT1 entry as the compiled code.
                Assert.True(WaitFor(Function() Text.Encoding.ASCII.GetString(If(sim.Device.GetValue(key), {})).Contains("BUF:0:11:")),
                            String.Join(" | ", closer.Texts))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

End Class
