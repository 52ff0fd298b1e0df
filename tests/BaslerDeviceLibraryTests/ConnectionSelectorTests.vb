Imports Basler.Communication.BinaryProtocol

''' <summary>The new-connection dialog: the methods it offers and what each connection view shows here.</summary>
Public Class ConnectionSelectorTests

    ''' <summary>
    ''' Each method a plug-in allows is offered once, in the same order as the methods themselves;
    ''' a device taking USB through its serial port names the serial method so.
    ''' </summary>
    <Fact>
    Public Sub MethodsOfferedMatchTheAllowedListOncePerMethod()
        Dim allowed As IConnection.ConnectionMethod = IConnection.ConnectionMethod.Ethernet Or IConnection.ConnectionMethod.USB Or IConnection.ConnectionMethod.SerialRS232

        Assert.Equal(New String() {"Ethernet", "USB", "Serial RS232"}, BaseConnectionController.GetConnectMethodItems(allowed, False))
        Assert.Equal(New String() {"Ethernet", "USB", "USB via Serial RS232"}, BaseConnectionController.GetConnectMethodItems(allowed, True))
        Assert.Equal(New IConnection.ConnectionMethod() {IConnection.ConnectionMethod.Ethernet, IConnection.ConnectionMethod.USB, IConnection.ConnectionMethod.SerialRS232},
                     BaseConnectionController.GetConnectMethodsList(allowed))
        Assert.Equal(4, BaseConnectionController.GetConnectMethodItems(IConnection.ConnectionMethod.CONN_ALL, False).Length)
    End Sub

    ''' <summary>
    ''' The selector opens the connection view for a plug-in: its Ethernet fields start at the
    ''' plug-in's port, the serial list holds no COM port on this machine, and the USB list finds no
    ''' device. With no size saved the dialog keeps its designed size. Cancelling returns no device.
    ''' </summary>
    <Fact>
    Public Sub SelectorShowsThePortAndNoSerialOrUsbDeviceHere()
        Dim settings As New CommSettings With {.ConnIPPort = "2102"}
        Dim plugin As String = "DeviceLibraryTests_" & Guid.NewGuid().ToString("N")
        Dim devices As New AvailableDevices()
        devices.Add(plugin, "2102")
        Dim shown As DeviceDirectoryFormConfigSettings = Nothing
        Dim comPorts As Integer = -1
        Dim clientSize As Size = Size.Empty

        Using watch As New Timer With {.Interval = 200}
            AddHandler watch.Tick, Sub()
                                       Dim view As ConnectionView = Application.OpenForms.OfType(Of ConnectionView)().FirstOrDefault(Function(f) f.Visible)
                                       If view Is Nothing Then Return
                                       watch.Stop()
                                       shown = New DeviceDirectoryFormConfigSettings()
                                       view.GetViewUserValues(shown)
                                       comPorts = CType(view.Controls.Find("uiComPort", True).Single(), ComboBox).Items.Count
                                       clientSize = view.ClientSize
                                       view.DialogResult = DialogResult.Cancel
                                   End Sub
            watch.Start()
            Dim selector As New NewConnectionSelector(plugin)
            Try
                Assert.Null(selector.GetSelectedDevice(IConnection.ConnectionMethod.CONN_ALL, devices, settings))
            Finally
                DeleteUserSettings(plugin)
            End Try
        End Using

        Assert.NotNull(shown)
        Assert.Equal("2102", shown.IPPort)
        Assert.Equal("N/A", shown.ComPort)
        Assert.Equal(1, comPorts)
        ' No size saved yet: the dialog keeps its designed size instead of collapsing to nothing.
        Assert.Equal(New Size(1010, 573), clientSize)

        Using usb As New ConnectedUSB()
            usb.UpdateListView(BinaryProtocolConnection.GetConnectedUsb(), MODEL)
            Assert.Empty(usb.uiDeviceList.Items)
            Assert.False(usb.uiOK.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' With a gateway checked under Ethernet, switching the dialog to serial turns the gateway
    ''' discovery button off along with the other gateway fields.
    ''' </summary>
    <Fact>
    Public Sub GatewayDiscoveryIsOffAfterLeavingEthernet()
        Dim plugin As String = "DeviceLibraryTests_" & Guid.NewGuid().ToString("N")
        Dim devices As New AvailableDevices()
        devices.Add(plugin, "2102")
        Dim underEthernet As Boolean = False, underSerial As Boolean = True

        Using watch As New Timer With {.Interval = 200}
            AddHandler watch.Tick, Sub()
                                       Dim view As ConnectionView = Application.OpenForms.OfType(Of ConnectionView)().FirstOrDefault(Function(f) f.Visible)
                                       If view Is Nothing Then Return
                                       watch.Stop()
                                       Dim ethernet As RadioButton = CType(view.Controls.Find("uiEthernetDirect", True).Single(), RadioButton)
                                       Dim discovery As Control = view.Controls.Find("uiGatewayDiscovery", True).Single()
                                       ethernet.Checked = True
                                       CType(view.Controls.Find("uiGatewayConnection", True).Single(), CheckBox).Checked = True
                                       ethernet.Checked = False
                                       ethernet.Checked = True
                                       underEthernet = discovery.Enabled
                                       CType(view.Controls.Find("uiSerialModemDirect", True).Single(), RadioButton).Checked = True
                                       underSerial = discovery.Enabled
                                       view.DialogResult = DialogResult.Cancel
                                   End Sub
            watch.Start()
            Try
                Assert.Null(New NewConnectionSelector(plugin).GetSelectedDevice(IConnection.ConnectionMethod.CONN_ALL, devices, New CommSettings With {.ConnIPPort = "2102"}))
            Finally
                DeleteUserSettings(plugin)
            End Try
        End Using

        Assert.True(underEthernet)
        Assert.False(underSerial)
    End Sub

    ''' <summary>
    ''' Where the caller allows no modem (the package uploader's device selection), the dialog offers
    ''' none, though the plug-in's list holds it.
    ''' </summary>
    <Fact>
    Public Sub SelectorWithoutModemOffersNoModem()
        Dim settings As New CommSettings With {.ConnIPPort = "2102"}
        Dim plugin As String = "DeviceLibraryTests_" & Guid.NewGuid().ToString("N")
        Dim devices As New AvailableDevices()
        devices.Add(plugin, "2102")
        Dim modemOffered As Boolean = True
        Dim shown As Boolean = False

        Using watch As New Timer With {.Interval = 200}
            AddHandler watch.Tick, Sub()
                                       Dim view As ConnectionView = Application.OpenForms.OfType(Of ConnectionView)().FirstOrDefault(Function(f) f.Visible)
                                       If view Is Nothing Then Return
                                       watch.Stop()
                                       shown = True
                                       modemOffered = view.Controls.Find("uiModem", True).Single().Visible
                                       view.DialogResult = DialogResult.Cancel
                                   End Sub
            watch.Start()
            Dim selector As New NewConnectionSelector(plugin)
            Try
                Assert.Null(selector.GetSelectedDevice(IConnection.ConnectionMethod.CONN_ALL, devices, settings, allowModem:=False))
            Finally
                DeleteUserSettings(plugin)
            End Try
        End Using

        Assert.True(shown)
        Assert.False(modemOffered)
    End Sub

End Class
