Imports Basler.IXSATRO.Communications

''' <summary>The IEM-2020's programmable logic as its settings tree opens it in the logic designer.</summary>
Public Class LogicTests

    Private Shared Function WaitFor(condition As Func(Of Boolean), Optional ms As Integer = 10000) As Boolean
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While Not condition() AndAlso DateTime.Now < until
            Pump(50)
        End While
        Return condition()
    End Function

    ''' <summary>A diagram drawn earlier and not yet compiled: input IN1 wired to output OUT1.</summary>
    Private Const In1ToOut1 As String =
        "<LogicGraph Device=""IEM-2020 Logic"" Version=""VER=01"" Protected=""false"" Password="""" PLCVerification=""NA"" LastPartID=""12"" LastOutputID=""0"">" &
        "<Layer LayerNumber=""0"" LayerName=""Main Logic"" LinksLayer=""False"" UserName=""**DEFAULT**"">" &
        "<Node Type=""29"" PointName=""IN1"" PartID=""0"" Locked=""false"" BPI=""1"" X=""10"" Y=""10""><Port PartID=""1"" /></Node>" &
        "<Node Type=""37"" PointName=""OUT1"" PartID=""2"" Locked=""false"" OutputID=""0"" X=""200"" Y=""10""><Port PartID=""3"" /><Port PartID=""4"" /></Node></Layer>" &
        "<Layer LayerNumber=""1"" LayerName=""Main Logic Links"" LinksLayer=""True"">" &
        "<Link Type=""0"" PartID=""12"" Locked=""false"" From=""1"" To=""3"" Points=""2"" X0=""80.5"" Y0=""35"" X1=""204.5"" Y1=""35"" /></Layer>" &
        "<Layer LayerNumber=""2"" LayerName=""Physical Output Logic"" LinksLayer=""False"">" &
        "<Node Type=""40"" PointName=""OUT1"" PartID=""5"" Locked=""false"" OutputID=""0"" X=""10"" Y=""10""><Port PartID=""6"" /><Port PartID=""7"" /></Node>" &
        "<Node Type=""41"" PointName=""OUT1"" PartID=""9"" Locked=""false"" BPI=""101"" X=""350"" Y=""10""><Port PartID=""10"" /></Node></Layer>" &
        "<Layer LayerNumber=""3"" LayerName=""Physical Output Logic Links"" LinksLayer=""True"">" &
        "<Link Type=""2"" PartID=""8"" Locked=""false"" From=""4"" To=""7"" Points=""2"" X0=""301.5"" Y0=""35"" X1=""14.5"" Y1=""20"" />" &
        "<Link Type=""1"" PartID=""11"" Locked=""false"" From=""6"" To=""10"" Points=""2"" X0=""103.5"" Y0=""20"" X1=""354.5"" Y1=""45"" /></Layer></LogicGraph>"

    <Fact>
    Public Sub Logic_NewFilesDiagramOpensInTheDesigner_IsCompiledOnSave_AndUploaded()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' A new file holds the empty default diagram of this device and logic version.
                Assert.StartsWith("<LogicGraph Device=""IEM-2020 Logic"" Version=""VER=01""",
                                  Text.Encoding.UTF8.GetString(ZipTools.DecompressByteArray(domain.Dac.SettingsFileData.LogicData(0).LogicPicFile)).TrimStart(ChrW(&HFEFF)))
                ' The new file's default logic carries the logic version and application option the designer compares it
                ' with (LogicDesignerController.CheckLogicPLCCodeVersions), so loading it is no change (Save As asked to save it).
                Assert.Equal({domain.LogicPLCCodeCCValue.ToString(), domain.ApplicationOption()},
                             {domain.Dac.SettingsFileData.LogicData(0).LogicPLCCodeCCValue.ToString(), domain.Dac.SettingsFileData.LogicData(0).LogicPLCCodeApplicationOption})
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                closer.Texts.Clear()
                domain.Dac.SettingsFileData.LogicData(0).LogicPicFile = ZipTools.CompressByteArray(Text.Encoding.UTF8.GetBytes(In1ToOut1))
                Dim controller = OpenScreen(domain, "Logic Diagram")
                ' The main window activates the screen it shows; the designer loads the diagram then.
                controller.ViewActivated()
                Dim dock = Find(Of Control)(controller, "uiDockPanel")
                Assert.True(WaitFor(Function() dock.Visible), Find(Of Control)(controller, "uiBusyLabel").Text)
                ' The designer lays out the file's diagram on its pages.
                Assert.True(WaitFor(Function() Flatten(DirectCast(controller.View, Control)).Any(Function(c) c.GetType().Name = "LogicLayerView" AndAlso c.Text = "Main Logic")))
                ' Its inputs and outputs panel groups the inputs under their Inputs node (tree address 1).
                Dim io = Flatten(DirectCast(controller.View, Control)).OfType(Of TreeView)().First(Function(tv) tv.Parent.GetType().Name = "LogicTreeView")
                Assert.Equal("Inputs", io.Nodes("1").Text)
                Assert.Contains("IN1", io.Nodes("1").Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                Assert.Empty(closer.Texts)

                ' Saving the diagram compiles it into the file's PLC code: IN1 (BPI 1) drives OUT1 (BPI 101).
                controller.Save()
                Dim code As String = domain.Dac.SettingsFileData.LogicData(0).PLCCode
                Assert.True(domain.Dac.SettingsFileData.LogicData(0).PLCCodeValid, code)
                Assert.Contains("BUF:0:101:", code)

                Dim key As UInteger = UInteger.Parse(domain.Dac.SettingNames("LogicSettings").SettingKey)
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadLogic)
                Assert.True(WaitFor(Function() Text.Encoding.ASCII.GetString(sim.Device.GetValue(key)).Contains("BUF:0:101:")),
                            Text.Encoding.ASCII.GetString(sim.Device.GetValue(key)) & " | " & String.Join(" | ", closer.Texts))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    ''' <summary>The logic designer's device data as LogicDiagramController loads it, with the plug-in's DeviceLogicRules applied.</summary>
    Private Shared Function LogicData(domain As Domain) As Basler.IXSATRO.LogicLibrary2.LogicDeviceData
        Dim data = DirectCast(Activator.CreateInstance(GetType(Basler.IXSATRO.LogicLibrary2.LogicDeviceData), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing,
                                                       New Object() {domain.MainDatabaseFileHandler, domain.DatabaseStrings, "IEM-2020"}, Nothing), Basler.IXSATRO.LogicLibrary2.LogicDeviceData)
        domain.GetDeviceLogicRules().UpdateDeviceLogic(data)
        Return data
    End Function

    <Fact>
    Public Sub LogicRules_RelayOutputsWithoutAFunction_AndTheCemPointsWithoutTheCem_AreNA()
        Const NA = Basler.IXSATRO.LogicLibrary2.LogicHelpers.EnabledStatusEnum.NA
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            Dim data = LogicData(domain)
            ' A new file: no CEM, every relay output with a function.
            Assert.Equal({True, True, False, False}, {data.DeviceLogicVariables("IN17").EnabledStatus = NA, data.DeviceLogicVariables("OUT36").EnabledStatus = NA,
                                                      data.DeviceLogicVariables("IN16").EnabledStatus = NA, data.LogicElements("PRESTARTOUT", 1).EnabledStatus = NA})
            domain.SaveSetting("CEMEnabled", "1")
            domain.SaveSetting("systemConfigGroup.prestartRelayControlData", "0")
            data = LogicData(domain)
            Assert.Equal({False, True, False}, {data.DeviceLogicVariables("IN17").EnabledStatus = NA, data.LogicElements("PRESTARTOUT", 1).EnabledStatus = NA,
                                                data.LogicElements("RUNOUTPUT", 1).EnabledStatus = NA})
        End Using
    End Sub

End Class
