Imports System.IO
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DGC_2020HD.DeviceLoader

''' <summary>
''' The multi-unit device loader (test menu "Device Firmware Loader") and the engine and ECU screens.
''' </summary>
Public Class EngineScreenTests

    ''' <summary>
    ''' From the main window's test menu the loader opens; a unit added in its dialog and the options set in theirs
    ''' are saved when it closes, and a new loader reads them back.
    ''' </summary>
    <Fact>
    Public Sub DeviceLoader_DeviceAddedAndOptionsSet_AreReadBackByANewLoader()
        ' LoaderFolders records the loader's folders and file so that disposing puts them back,
        ' since closing the loader here saves its devices and options there.
        Using folders As New LoaderFolders(), closer As New DialogCloser()
            Dim startup As Startup = Nothing
            ' OpenNew shows the main window on a new file; its view is closed in Finally even when
            ' an assert fails.
            Dim domain As Domain = OpenNew(startup)
            Try
                ' Both are set inside the handlers while the menu item runs and are checked only
                ' after it returns.
                Dim listed As String() = Nothing
                Dim boxesInReach As Boolean
                closer.Handle("AddDeviceDialog", Sub(f)
                                                     ' The address's four numbers and its port lie within the address control.
                                                     Dim address As Control = Find(Of Control)(f, "uiAddress")
                                                     ' Each box's client rectangle is mapped to the
                                                     ' screen and back into the address control's client
                                                     ' coordinates, so a box even partly outside the
                                                     ' control fails Contains and the whole check fails.
                                                     boxesInReach = Flatten(address).OfType(Of DevExpress.XtraEditors.TextEdit)().Count() = 5 AndAlso
                                                         Flatten(address).OfType(Of DevExpress.XtraEditors.TextEdit)().All(Function(box) address.ClientRectangle.Contains(address.RectangleToClient(box.RectangleToScreen(box.ClientRectangle))))
                                                     Find(Of TextBox)(f, "uiDevice").Text = "Unit 7"
                                                     Find(Of Control)(f, "uiAddress").Text = "127.0.0.1:2102"
                                                     ' BeginInvoke posts the OK click to run after this
                                                     ' handler returns rather than inside it.
                                                     f.BeginInvoke(New Action(Sub() Click(Find(Of Button)(f, "uiOK"))))
                                                 End Sub)
                closer.Handle("DeviceLoaderOptions", Sub(f)
                                                         Find(Of TextBox)(f, "uiWaitForComplete").Text = "30"
                                                         ' Index 1 of the file-name options is the choice
                                                         ' read back below as ShowFileNameOnly = True.
                                                         Find(Of DevExpress.XtraEditors.RadioGroup)(f, "uiFileNameOptions").SelectedIndex = 1
                                                         f.BeginInvoke(New Action(Sub() Click(Find(Of Button)(f, "uiClose"))))
                                                     End Sub)
                ' One posted action runs the whole session: Add raises AddDeviceDialog and Options
                ' raises DeviceLoaderOptions, each answered by the handlers above, then the list
                ' is read and the loader closed.
                closer.Handle("DeviceLoaderView", Sub(f)
                                                      f.BeginInvoke(New Action(Sub()
                                                                                   Click(Find(Of Button)(f, "uiAdd"))
                                                                                   Click(Find(Of Button)(f, "uiOptions"))
                                                                                   Dim list = Find(Of DevExpress.XtraTreeList.TreeList)(f, "uiDeviceList")
                                                                                   listed = list.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().
                                                                                       Select(Function(n) n.GetValue(list.Columns("Name")).ToString() & "@" & n.GetValue(list.Columns("IPAddress")).ToString()).ToArray()
                                                                                   Click(Find(Of Button)(f, "uiClose"))
                                                                               End Sub))
                                                  End Sub)
                ' Single throws unless exactly one test-menu item has this name.
                Dim menuItem = domain.TestMethods.Single(Function(t) t.Name = "Device Firmware Loader")
                menuItem.Test.Invoke(Nothing, Nothing)

                ' The asserts below rely on the invoke above returning only after the loader has
                ' closed and its handlers have run.
                Assert.True(boxesInReach)
                Assert.Equal({"Unit 7@127.0.0.1:2102"}, listed)
                ' A new controller reads the saved file, so these checks pass only if the unit and
                ' options were written when the loader closed.
                Dim again As New DeviceLoaderController()
                Assert.Equal({"Unit 7@127.0.0.1:2102"}, again.Devices.Select(Function(d) d.Name & "@" & d.IPAddress).ToArray())
                Assert.Equal(30, again.ApplicationOptions.WaitTime)
                Assert.True(again.ApplicationOptions.ShowFileNameOnly)
                Assert.Empty(closer.Texts)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The ECU type enables the ECU functions: the MTU speed commands only for an MDEC with an ADEC module (not a
    ''' 201), Scania (insulated) or the Deutz units; the memory commands only for a Cummins ECM 1587 (this file is CC 8).
    ''' </summary>
    <Fact>
    Public Sub EcuSetup_EcuTypeAndModuleTypeEnableTheirFunctions()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            domain.ProgramData.InTestMode = False
            ' OpenScreen marks the screen active, and only then are edits saved; the stored-value
            ' check at the module type depends on that.
            Dim controller = OpenScreen(domain, "ECU Setup")
            Assert.IsType(Of Basler.IXSATRO.DGC_2020HD.CanbusEcuController)(controller)
            Dim ecu = Find(Of BaslerComboBoxAndLabel)(controller, "EcuType")
            Dim mdec = Find(Of BaslerComboBoxAndLabel)(controller, "DraleriaGroupMdecModuleType")
            Dim speedUp = Find(Of Control)(controller, "DraleriaGroupSpeedUp")
            Dim clearMemory = Find(Of Control)(controller, "ClearECUMemory")
            Assert.False(speedUp.Enabled)
            ' The enum value is used directly as the combo index, so this holds only while the
            ' combo's item order matches the enum.
            ecu.SelectedIndex = Basler.IXSATRO.ScreenLibrary.CanbusEcuController.EcuType.DRALERIA_MDEC
            Pump()
            ' MDEC alone leaves the speed commands off; they also need an ADEC module type.
            Assert.False(speedUp.Enabled)
            mdec.SelectedIndex = 4 ' ADEC IP
            Pump()
            Assert.True(speedUp.Enabled)
            Assert.True(Find(Of Control)(controller, "DraleriaGroupEcuFanOverride").Enabled)
            ' The module type is stored as its index in text form, so index 4 reads back as "4".
            Assert.Equal("4", domain.GetSettingValue("EcuSetup.DraleriaGroupMdecModuleType"))
            ' Deutz keeps the speed commands but disables the MDEC fan override that was enabled
            ' just before.
            ecu.SelectedIndex = Basler.IXSATRO.ScreenLibrary.CanbusEcuController.EcuType.Deutz_OLD
            Pump()
            Assert.True(speedUp.Enabled)
            Assert.False(Find(Of Control)(controller, "DraleriaGroupEcuFanOverride").Enabled)
            Assert.False(clearMemory.Enabled)
            ' Cummins ECM 1587 is the one case here that enables the memory and escape mode
            ' commands, and it turns the speed commands back off.
            ecu.SelectedIndex = Basler.IXSATRO.ScreenLibrary.CanbusEcuController.EcuType.Cummins_ECM_1587
            Pump()
            Assert.True(clearMemory.Enabled)
            Assert.True(Find(Of Control)(controller, "EscapeModeRequest").Enabled)
            Assert.False(speedUp.Enabled)
            DirectCast(controller.View, Form).Close()
            Assert.Empty(closer.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Works like OpenScreen but for the metering tree: it finds the single item by node name
    ''' (throwing on none or several), creates its controller with the Metering load type,
    ''' initializes it and shows it. The Initialized and ViewActive flags that OpenScreen sets are
    ''' not set here.
    ''' </summary>
    Private Shared Function OpenMeter(domain As Domain, treeNodeName As String) As BaseMeterController
        Dim item = domain.Dac.MeteringTreeView.Values.Single(Function(t) t.TreeNodeName = treeNodeName)
        Dim meter = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
        meter.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
        DirectCast(meter.View, Form).Show()
        Pump()
        Return meter
    End Function

    ''' <summary>
    ''' Online, the engine readings from the ECU are greyed without ECU support while the battery voltage stays live;
    ''' the speed source code is shown as its text (0: no source active). The states are set as the screen opens.
    ''' </summary>
    <Fact>
    Public Sub EngineMeter_EcuReadingsNeedEcuSupport_SpeedSourceShownAsText()
        ' StartDevice with no extra arguments serves the database's values; a failed Connect
        ' reports the collected dialog texts.
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' Before EcuSupport is saved as "1", the ECU readings are disabled and the battery
                ' voltage, which does not come from the ECU, stays enabled.
                Dim meter = OpenMeter(domain, "Engine Data")
                Assert.Equal("No source active", Find(Of BaslerMeterValue)(meter, "EngineEngSpeedSource").Value)
                Assert.False(Find(Of Control)(meter, "EngineSpeed").Enabled)
                Assert.False(Find(Of Control)(meter, "EngineDefTank1Level").Enabled)
                Assert.True(Find(Of Control)(meter, "EngineBatteryVolts").Enabled)
                DirectCast(meter.View, Form).Close()
                domain.SaveSetting("EcuConfig.EcuSupport", "1")
                meter = OpenMeter(domain, "Engine Data")
                Assert.True(Find(Of Control)(meter, "EngineSpeed").Enabled)
                Assert.True(Find(Of Control)(meter, "EngineDefTank1Level").Enabled)
                DirectCast(meter.View, Form).Close()
            Finally
                ' The connection is closed whatever the asserts did, before the Using block
                ' disposes the simulator and the closer.
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Online, a charger's indicators follow its CAN bus type as edited: none greys them all (and the temperatures
    ''' while both are none), Standard enables the basic alarms, Sens all of them.
    ''' </summary>
    <Fact>
    Public Sub BatteryChargerMeter_IndicatorsFollowTheChargersCanbusType()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                ' Opens a fresh meter on each call because the indicator states are set only as it
                ' opens, and checks the AC Off LED is bound to its binary point. It returns the
                ' four enabled flags in the listed order.
                Dim states = Function() As Boolean()
                                 Dim meter = OpenMeter(domain, "Battery Chargers")
                                 Assert.Equal(domain.Dac.BinaryPoints.GetBPI("BATTERYCHARGER1_AC_OFF_STATUS"), Find(Of BaslerLEDAndLabel)(meter, "Group1StatusLedACOff").Bit)
                                 Dim result = {"Group1StatusLedChargerCommsFail", "Group1StatusLedThermalLimit", "Temperature1", "Group2StatusLedChargerCommsFail"}.
                                     Select(Function(n) Find(Of Control)(meter, n).Enabled).ToArray()
                                 DirectCast(meter.View, Form).Close()
                                 Return result
                             End Function
                ' Both chargers start with CAN bus type none, so even Temperature1 is off. Type 1
                ' (Standard) gives True, False, True, False: comms fail and temperature on,
                ' thermal limit off. Type 2 (Sens) also turns on thermal limit. Charger 2 stays
                ' none throughout, so its comms fail flag stays False.
                Assert.Equal({False, False, False, False}, states())
                domain.SaveSetting("BatteryCharger1.CanbusType", "1")
                Assert.Equal({True, False, True, False}, states())
                domain.SaveSetting("BatteryCharger1.CanbusType", "2")
                Assert.Equal({True, True, True, False}, states())
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Each logic control relay LED is on its relay's binary point and named by its number; online, a file before CC 5
    ''' has only relays 1 to 16.
    ''' </summary>
    <Fact>
    Public Sub LogicControlRelayMeter_EachLedOnItsRelay_AndBeforeCc5OnlyTheFirst16()
        Using sim = StartDevice(), closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                Dim meter = OpenMeter(domain, "Logic Control Relays")
                ' LED names are zero-based: LED0 is relay 1 on the first input group, and LED63 is
                ' relay 64 on the fourth.
                Dim first = Find(Of BaslerLEDAndLabel)(meter, "LED0")
                Assert.Equal(domain.Dac.BinaryPoints.GetBPI("LCRINPUTS_INPUT_1"), first.Bit)
                Assert.Equal(domain.Dac.BinaryPoints.GetBPI("LCRINPUTS4_INPUT64"), Find(Of BaslerLEDAndLabel)(meter, "LED63").Bit)
                Assert.Equal("Logic Control Relay 1", first.Description)
                Assert.True(Find(Of Control)(meter, "LED16").Enabled)
                DirectCast(meter.View, Form).Close()
                ' A version list of "4" puts the file before CC 5, so LED15 (relay 16) stays
                ' enabled and LED16 (relay 17) is disabled.
                domain.SaveSetting("AppVersionList", "4")
                meter = OpenMeter(domain, "Logic Control Relays")
                Assert.True(Find(Of Control)(meter, "LED15").Enabled)
                Assert.False(Find(Of Control)(meter, "LED16").Enabled)
                DirectCast(meter.View, Form).Close()
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A unit configured as a tie breaker (system breaker configuration 9) runs no engine: the engine, engine
    ''' configuration, ECU data and MTU status screens say so instead of metering; the battery chargers stay.
    ''' </summary>
    <Fact>
    Public Sub EngineMeters_DisabledOnATieBreakerUnit()
        ' The simulator starts with key 600870309 set to "9" encoded into 4 bytes, each byte
        ' written as two hex digits and joined after "key=".
        Using sim = StartDevice("--value", "600870309=" & String.Concat(DeviceSimulator.Device.Encode("9", 4).Select(Function(b) b.ToString("X2")))),
              closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Assert.True(Connect(domain, sim), String.Join(" | ", closer.Texts))
            Try
                Dim shown = Function(name As String) As Boolean
                                Dim meter = OpenMeter(domain, name)
                                ' The message is searched for among nested controls; a meter that
                                ' lacks it counts as not showing it.
                                Dim message = DirectCast(meter.View, Control).Controls.Find("FuncDisabledMessage", True).FirstOrDefault()
                                Dim result = message IsNot Nothing AndAlso message.Visible
                                DirectCast(meter.View, Form).Close()
                                Return result
                            End Function
                ' The expected flags pair with the names by position: the four engine screens show
                ' the message, the battery chargers do not.
                Assert.Equal({True, True, True, True, False},
                             {"Engine Data", "Engine Configuration", "ECU Data", "MTU Status", "Battery Chargers"}.Select(shown).ToArray())
            Finally
                domain.ProcessShellCommand(ShellCommands.Command.CommCloseConnection)
            End Try
        End Using
    End Sub

    ''' <summary>Each screen of the metering tree's Engine folder opens.</summary>
    <Fact>
    Public Sub EachEngineMeter_Opens()
        Using closer As New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' Tree addresses beginning "4." are the Engine folder's items; the count is pinned at
            ' 8, so adding or removing a screen fails here.
            Dim items = domain.Dac.MeteringTreeView.Values.Where(Function(t) t.TreeAddress.StartsWith("4.")).ToList()
            Assert.Equal(8, items.Count)
            For Each item In items
                Dim meter = OpenMeter(domain, item.TreeNodeName)
                ' Each screen is checked in turn with its node name as the failure message, then
                ' closed before the next opens.
                Assert.True(DirectCast(meter.View, Form).Visible, item.TreeNodeName)
                DirectCast(meter.View, Form).Close()
            Next
            Assert.Empty(closer.Texts)
        End Using
    End Sub

End Class
