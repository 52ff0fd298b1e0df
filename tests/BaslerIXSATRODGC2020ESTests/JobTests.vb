''' <summary>
''' The DGC-2020ES's jobs through the plug-in's own domain, rules and controllers as the shell starts them
''' (Startup.Initialize / ShowChildForm = File > New), on the database the build made.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' A new file's settings tree must show five top nodes in this order; every named metering
    ''' screen and every settings leaf must then open, and a failing check's message carries any
    ''' dialog texts the closer caught.
    ''' </summary>
    <Fact>
    Public Sub FileNew_OpensMainWindowWithItsSettingsTree_AndEachScreen()
        ' OpenNew's own dialog closer covers only start-up, so the closer below catches dialogs
        ' raised while the screens open.
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                Dim tree As TreeView = SettingsTree(domain)
                ' Only the top-level nodes are compared, in order; the nested screens are reached
                ' leaf by leaf further down.
                Assert.Equal({"General Settings", "Generator Protection", "Breaker Management", "Engine", "Programmable Logic"},
                             tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                ' Each screen of the metering explorer (BaseMainMDIViewController.OpenNewView).
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                ' Metering entries with an empty ViewName have no screen, so they are skipped;
                ' ToList builds the list before any view opens.
                For Each item In domain.Dac.MeteringTreeView.Values.Where(Function(t) t.ViewName <> "").ToList()
                    main.OpenNewView(item.TreeAddress, TreeViewCollection.TreeViewLoadType.Metering)
                    ' The short pump lets the new view register its controller before the check
                    ' looks for it.
                    Pump(50)
                    ' A metering screen counts as open when a controller's view is titled with the
                    ' node's name.
                    Assert.True(domain.MeterControllers.Controllers.Any(Function(c) c.View.Text = item.TreeNodeName), item.TreeNodeName & ": " & String.Join(" | ", closer.Texts))
                Next
                ' Only nodes without children are opened; AllNodes walks the whole tree, so nested
                ' leaves are included.
                For Each leaf As TreeNode In AllNodes(tree.Nodes).Where(Function(n) n.Nodes.Count = 0).ToList()
                    ' The tree opens a screen on Enter or a click, as the user picks it.
                    tree.SelectedNode = leaf
                    ' OnKeyUp is protected on Control, so reflection calls it on the tree as a
                    ' released Enter key would.
                    GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                        Invoke(tree, {New KeyEventArgs(Keys.Enter)})
                    ' Unlike OpenScreen, this loop has no further wait after the 300 ms pump, so
                    ' the tree's 100 ms pick timer must fire within it.
                    Pump(300)
                    Assert.True(domain.SettingControllers.Controllers.Any(Function(c) c.View.Text = leaf.Text), leaf.Text & ": " & String.Join(" | ", closer.Texts))
                Next
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Example: after "DGC-2020ES-", the characters 1, C and 2 give the 1 A CT, engine sensing C
    ''' and no mains failure mode.
    ''' </summary>
    <Fact>
    Public Sub StyleNumber_SetOnTheFile_IsSplitIntoItsParts()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                domain.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings) = "DGC-2020ES-1C2001"
                ' The parts are derived again only here, after the Settings style has been set.
                domain.UpdateStyleParts()
                Assert.Equal(IDGC2020ES.CtModes._1A, domain.CT)
                Assert.Equal(IDGC2020ES.EngineSensingModes.C, domain.EngineSensing)
                Assert.Equal(IDGC2020ES.MainsFailureModes.None, domain.MainsFailure)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Each sensing letter is saved in turn on the same domain, and the check must report disabled
    ''' for A alone.
    ''' </summary>
    <Fact>
    Public Sub EcuChecks_AreDisabledByEngineSensingA_Only()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                For Each sensing As String In {"A", "B", "C"}
                    domain.SaveSetting(Domain.STYLE_ENGINE_SENSING_NAME, sensing)
                    Assert.Equal(sensing = "A", domain.IsFunctionDisabledbyStyle(FunctionListEnum.CheckEngineSensing))
                Next
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The under-frequency pickup's limits come from the screen control, and its starting value
    ''' comes from the new file.
    ''' </summary>
    <Fact>
    Public Sub Frequency81_PickupEditedOnItsScreen_WithinItsRange()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim view As Control = DirectCast(OpenScreen(domain, "Frequency (81O/U)").View, Control)
                Dim pickup = Find(Of Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel)(view, "uiPickup81U")
                ' 50/60 Hz units only (ElementAttributesHelper): 45 Hz to 66 Hz.
                Assert.Equal({"45", "66"}, {pickup.DeviceNumMin, pickup.DeviceNumMax})
                ' 58 is the value a new file starts with.
                Assert.Equal("58", domain.GetSettingValue("_81Group.underPickup"))
                TypeInto(pickup, "57.5")
                Assert.Equal("57.5", domain.GetSettingValue("_81Group.underPickup"))
                ' Out of range: refused, the setting keeps its value.
                TypeInto(pickup, "70")
                ' 70 lies above the 66 maximum, so the earlier 57.5 is kept.
                Assert.Equal("57.5", domain.GetSettingValue("_81Group.underPickup"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Logic_OpensInTheLogicDesigner_WithTheFilesDiagram()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            Try
                Dim controller = OpenScreen(domain, "Programmable Logic")
                ' The controller opened from the tree must also be the one the domain keeps as its
                ' LogicController.
                Assert.IsType(Of LogicController2)(controller)
                Assert.Same(controller, domain.LogicController)
                ' The designer sets itself up on its own timer, then lays out the file's diagram on its pages.
                Dim view As Control = DirectCast(controller.View, Control)
                ' The designer's types are matched by name, and the layer is polled for because it
                ' appears only after the designer's timer runs.
                Assert.True(WaitFor(Function() Flatten(view).Any(Function(c) c.GetType().Name = "LogicLayerView" AndAlso c.Text = "Main Logic")))
                ' Its inputs and outputs panel lists the device's inputs, outputs and breaker status points.
                Dim io = Flatten(view).OfType(Of TreeView)().First(Function(tv) tv.Parent.GetType().Name = "LogicTreeView")
                Assert.Equal({"Inputs", "Outputs", "Status"}, io.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                ' The node with key "2" must list 28 points.
                Assert.Equal(28, io.Nodes("2").Nodes.Count)
                ' No dialog may appear while the designer opens.
                Assert.Empty(closer.Texts)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

End Class
