''' <summary>The BE1-11's programmable logic as its settings tree opens it in the logic designer.</summary>
Public Class LogicTests

    ''' <summary>A diagram drawn earlier and not yet compiled: IN1 (binary point 21) wired to OUT1 (binary point 25).</summary>
    Private Const In1ToOut1 As String =
        "<LogicGraph Device=""BE1-11 Logic"" Version=""VER=05"" Protected=""false"" Password="""" PLCVerification=""NA"" LastPartID=""12"" LastOutputID=""0"">" &
        "<Layer LayerNumber=""0"" LayerName=""Main Logic"" LinksLayer=""False"" UserName=""**DEFAULT**"">" &
        "<Node Type=""29"" PointName=""IN1"" PartID=""0"" Locked=""false"" BPI=""21"" X=""10"" Y=""10""><Port PartID=""1"" /></Node>" &
        "<Node Type=""37"" PointName=""OUT1"" PartID=""2"" Locked=""false"" OutputID=""0"" X=""200"" Y=""10""><Port PartID=""3"" /><Port PartID=""4"" /></Node></Layer>" &
        "<Layer LayerNumber=""1"" LayerName=""Main Logic Links"" LinksLayer=""True"">" &
        "<Link Type=""0"" PartID=""12"" Locked=""false"" From=""1"" To=""3"" Points=""2"" X0=""80.5"" Y0=""35"" X1=""204.5"" Y1=""35"" /></Layer>" &
        "<Layer LayerNumber=""2"" LayerName=""Physical Output Logic"" LinksLayer=""False"">" &
        "<Node Type=""40"" PointName=""OUT1"" PartID=""5"" Locked=""false"" OutputID=""0"" X=""10"" Y=""10""><Port PartID=""6"" /><Port PartID=""7"" /></Node>" &
        "<Node Type=""41"" PointName=""OUT1"" PartID=""9"" Locked=""false"" BPI=""25"" X=""350"" Y=""10""><Port PartID=""10"" /></Node></Layer>" &
        "<Layer LayerNumber=""3"" LayerName=""Physical Output Logic Links"" LinksLayer=""True"">" &
        "<Link Type=""2"" PartID=""8"" Locked=""false"" From=""4"" To=""7"" Points=""2"" X0=""301.5"" Y0=""35"" X1=""14.5"" Y1=""20"" />" &
        "<Link Type=""1"" PartID=""11"" Locked=""false"" From=""6"" To=""10"" Points=""2"" X0=""103.5"" Y0=""20"" X1=""354.5"" Y1=""45"" /></Layer></LogicGraph>"

    Private Shared Function OpenDesigner(domain As Domain, closer As DialogCloser) As BaseSettingsController
        Dim controller = JobTests.OpenScreen(domain, "Programmable Logic")
        ' As the view's activation does: the designer loads the diagram on its timer, its pages hidden meanwhile.
        controller.ViewActivated()
        Dim dock = Find(Of WeifenLuo.WinFormsUI.Docking.DockPanel)(controller, "uiDockPanel")
        Assert.True(WaitFor(Function() dock.Visible, 10000), Find(Of Control)(controller, "uiBusyLabel").Text)
        Assert.Empty(closer.Texts)
        Assert.Equal({"Main Logic", "Physical Output Logic"}, dock.Documents.Cast(Of Form)().Select(Function(d) d.Text).OrderBy(Function(t) t).ToArray())
        Return controller
    End Function

    <Fact>
    Public Sub Logic_TheDefaultDiagramOpensInTheDesigner_ADrawnOneIsCompiledOnSave()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' A new file's default diagram (the database's DefaultLogicData) opens with its pages, as no change of the file.
            Dim controller = OpenDesigner(domain, closer)
            Assert.False(controller.IsDirty)
            DirectCast(controller.View, Form).Close()
            Pump()
            closer.Texts.Clear()

            ' Saving a drawn diagram compiles it into the file's PLC code: IN1 (BPI 21) drives OUT1 (BPI 25).
            domain.Dac.SettingsFileData.LogicData(0).LogicPicFile = ZipTools.CompressByteArray(Text.Encoding.UTF8.GetBytes(In1ToOut1))
            controller = OpenDesigner(domain, closer)
            controller.Save()
            Dim code As String = domain.Dac.SettingsFileData.LogicData(0).PLCCode
            Assert.True(domain.Dac.SettingsFileData.LogicData(0).PLCCodeValid, code)
            Assert.Contains("BUF:0:25:", code)
            DirectCast(controller.View, Form).Close()
            Pump()
        End Using
    End Sub

    <Fact>
    Public Sub Logic_ACompiledDiagramIsUploadedToTheDevice()
        Using sim = StartDevice(), closer As New DialogCloser()
            ' As File > New: the upload first asks the main window for an open, modified diagram.
            Dim startup As Startup = Nothing
            Dim domain As Domain = JobTests.OpenNew(startup)
            Dim device As Basler.IXSATRO.Communications.DeviceDirectory = DeviceAt(sim)
            domain.SetDeviceDirectory(device)
            ' Connecting reads the device's settings and logic into the file; the diagram is drawn after.
            Assert.True(DirectCast(domain, IDeviceConnection).CreateConnection(Basler.IXSATRO.Communications.IConnection.ConnectionMethod.Tcp, device), String.Join(" | ", closer.Texts))
            closer.Texts.Clear()
            domain.Dac.SettingsFileData.LogicData(0).LogicPicFile = ZipTools.CompressByteArray(Text.Encoding.UTF8.GetBytes(In1ToOut1))
            Dim controller = OpenDesigner(domain, closer)
            controller.Save()
            Assert.True(domain.Dac.SettingsFileData.LogicData(0).PLCCodeValid, domain.Dac.SettingsFileData.LogicData(0).PLCCode)

            ' Comm > Upload Logic sends the compiled PLC code to the device's logic key.
            Dim key As UInteger = UInteger.Parse(domain.Dac.SettingNames("LogicSettings").SettingKey)
            domain.ProcessShellCommand(ShellCommands.Command.CommUploadLogic)
            Assert.True(WaitFor(Function() Text.Encoding.ASCII.GetString(If(sim.Device.GetValue(key), {})).Contains("BUF:0:25:")),
                        String.Join(" | ", closer.Texts))
            DirectCast(controller.View, Form).Close()
            Pump()
            domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            domain.MainView.Close()
            Pump()
        End Using
    End Sub

End Class
