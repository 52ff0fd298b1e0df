Imports Basler.IXSATRO.Communications

''' <summary>The DECS-250's programmable logic as its settings tree opens it in the logic designer.</summary>
Public Class LogicTests

    ''' <summary>A diagram drawn earlier and not yet compiled: INPUT1 wired to OUTPUT1, and a status point (Type 32) placed.</summary>
    Private Const Input1ToOutput1 As String =
        "<LogicGraph Device=""DECS-250 Logic"" Version=""VER=03"" Protected=""false"" Password="""" PLCVerification=""NA"" LastPartID=""14"" LastOutputID=""0"">" &
        "<Layer LayerNumber=""0"" LayerName=""Main Logic"" LinksLayer=""False"" UserName=""**DEFAULT**"">" &
        "<Node Type=""29"" PointName=""INPUT1"" PartID=""0"" Locked=""false"" BPI=""1"" X=""10"" Y=""10""><Port PartID=""1"" /></Node>" &
        "<Node Type=""32"" PointName=""AEM_OUTPUT_1_OUT_OF_RANGE"" PartID=""13"" Locked=""false"" X=""10"" Y=""100""><Port PartID=""14"" /></Node>" &
        "<Node Type=""37"" PointName=""OUTPUT1"" PartID=""2"" Locked=""false"" OutputID=""0"" X=""200"" Y=""10""><Port PartID=""3"" /><Port PartID=""4"" /></Node></Layer>" &
        "<Layer LayerNumber=""1"" LayerName=""Main Logic Links"" LinksLayer=""True"">" &
        "<Link Type=""0"" PartID=""12"" Locked=""false"" From=""1"" To=""3"" Points=""2"" X0=""80.5"" Y0=""35"" X1=""204.5"" Y1=""35"" /></Layer>" &
        "<Layer LayerNumber=""2"" LayerName=""Physical Output Logic"" LinksLayer=""False"">" &
        "<Node Type=""40"" PointName=""OUTPUT1"" PartID=""5"" Locked=""false"" OutputID=""0"" X=""10"" Y=""10""><Port PartID=""6"" /><Port PartID=""7"" /></Node>" &
        "<Node Type=""41"" PointName=""OUTPUT1"" PartID=""9"" Locked=""false"" BPI=""101"" X=""350"" Y=""10""><Port PartID=""10"" /></Node></Layer>" &
        "<Layer LayerNumber=""3"" LayerName=""Physical Output Logic Links"" LinksLayer=""True"">" &
        "<Link Type=""2"" PartID=""8"" Locked=""false"" From=""4"" To=""7"" Points=""2"" X0=""301.5"" Y0=""35"" X1=""14.5"" Y1=""20"" />" &
        "<Link Type=""1"" PartID=""11"" Locked=""false"" From=""6"" To=""10"" Points=""2"" X0=""103.5"" Y0=""20"" X1=""354.5"" Y1=""45"" /></Layer></LogicGraph>"

    <Fact>
    Public Sub Logic_OpensInTheDesigner_IsCompiledOnSave_AndUploaded()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' Connected first: the connection reads the device's settings and logic into the file.
                Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
                closer.Texts.Clear()
                domain.Dac.SettingsFileData.LogicData(0).LogicPicFile = ZipTools.CompressByteArray(Text.Encoding.UTF8.GetBytes(Input1ToOutput1))
                ' The tree's Programmable Logic node opens the designer on the file's diagram.
                Dim controller = OpenScreen(domain, "Programmable Logic")
                ' As the view's activation does: the designer loads the diagram on its timer, its pages hidden meanwhile.
                controller.ViewActivated()
                Dim dock = Find(Of WeifenLuo.WinFormsUI.Docking.DockPanel)(controller, "uiDockPanel")
                Assert.True(WaitFor(Function() dock.Visible, 10000), Find(Of Control)(controller, "uiBusyLabel").Text)
                Assert.Empty(closer.Texts)
                Assert.Equal({"Main Logic", "Physical Output Logic"}, dock.Documents.Cast(Of Form)().Select(Function(d) d.Text).OrderBy(Function(t) t).ToArray())
                ' The inputs/outputs tree lists, under Status, the status points the device's binary points name, draggable.
                Dim ioTree = Find(Of TreeView)(dock.Contents.OfType(Of Form)().First(Function(c) c.GetType().Name = "LogicTreeView"), "uiTreeView")
                Dim status = ioTree.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Status")
                Assert.Contains(status.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Aem Output 1 Out Of Range").ImageIndex, {1, 2})
                ' A status point placed on the diagram carries the database's own binary point (AEMCONFIG_AEM_OUTPUT_1_OUT_OF_RANGE).
                Dim goView As Object = Flatten(dock.Documents.OfType(Of Form)().First(Function(d) d.Text = "Main Logic")).First(Function(c) c.GetType().Name = "BaslerGoView")
                Dim placed As Object = CType(goView.Document, IEnumerable).Cast(Of Object)().Single(Function(o) o.GetType().Name = "StatusInput")
                Assert.Equal(218, CInt(placed.BinaryPointIndex))
                ' Saving the diagram compiles it into the file's PLC code: INPUT1 (BPI 1) drives OUTPUT1 (BPI 101).
                controller.Save()
                Dim code As String = domain.Dac.SettingsFileData.LogicData(0).PLCCode
                Assert.True(domain.Dac.SettingsFileData.LogicData(0).PLCCodeValid, code)
                Assert.Contains("BUF:0:101:", code)

                Dim key As UInteger = UInteger.Parse(domain.Dac.SettingNames("LogicSettings").SettingKey)
                domain.ProcessShellCommand(ShellCommands.Command.CommUploadLogic)
                Assert.True(WaitFor(Function() Text.Encoding.ASCII.GetString(If(sim.Device.GetValue(key), {})).Contains("BUF:0:101:")),
                            String.Join(" | ", closer.Texts))
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Logic_ActivatedBeforeItsWindowExists_LoadsOnceShown()
        Using closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                Dim item As TreeViewCollection.TreeViewItem = domain.Dac.SettingsTreeView.Values.Single(Function(t) t.TreeNodeName = "Programmable Logic")
                Dim controller = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Settings), BaseSettingsController)
                controller.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.UsesSettingGroups, item.ViewName, item.ControllerName)
                ' Activated while the view has no window yet: the designer's set-up timer fired on a pool thread,
                ' failed there unseen and the designer stayed on "Initializing...".
                controller.ViewActivated()
                Pump(1000)
                DirectCast(controller.View, Form).Show()
                Dim dock = Find(Of WeifenLuo.WinFormsUI.Docking.DockPanel)(controller, "uiDockPanel")
                Assert.True(WaitFor(Function() dock.Visible, 10000), Find(Of Control)(controller, "uiBusyLabel").Text)
                Assert.Equal(2, dock.Documents.Count())
                ' The new file's default logic, once loaded, is no change of the file (Connect asked to save it).
                Assert.False(controller.IsDirty)
            Finally
                domain.MainView.Close()
                Pump()
            End Try
        End Using
    End Sub

End Class
