Imports System.Net
Imports Basler.Communication

''' <summary>Discovery as the connection dialog runs it, pointed by its setting at the stand-in on this machine.</summary>
Public Class DiscoveryTests

    ''' <summary>
    ''' The stand-in is listed with its address and port; a filter on another port (the plug-in's
    ''' connection port) leaves it out.
    ''' </summary>
    <Fact>
    Public Sub DiscoveryListsTheStandInOnlyUnderItsPort()
        Using sim As Simulator = StartSimulator("--discovery-port", "0", "--serial", "H2102")
            Dim savedAddress As IPAddress = EthernetDeviceDiscovery.TargetAddress
            Dim savedPort As Integer = EthernetDeviceDiscovery.TargetPort
            Try
                EthernetDeviceDiscovery.TargetAddress = IPAddress.Loopback
                EthernetDeviceDiscovery.TargetPort = sim.Discovery.Port
                Dim port As String = sim.Server.Port.ToString()

                Dim found As New DiscoveryController
                found.Initialize(Nothing, False, port)
                Dim row As ListViewItem = Assert.Single(found.View.uiDeviceList.Items.Cast(Of ListViewItem)())
                Assert.Equal("H2102", row.SubItems(DiscoveryController.DeviceListColumns.SerialNumber).Text)
                Assert.Equal("127.0.0.1:" & port, row.SubItems(DiscoveryController.DeviceListColumns.IpAddress).Text)

                Dim otherPort As New DiscoveryController
                otherPort.Initialize(Nothing, False, "2103")
                Assert.Empty(otherPort.View.uiDeviceList.Items)
            Finally
                EthernetDeviceDiscovery.TargetAddress = savedAddress
                EthernetDeviceDiscovery.TargetPort = savedPort
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' While Refresh scans again, the rows of the last scan (whose records the scan replaces) cannot
    ''' be chosen; the list is back, with the stand-in, once the scan has ended.
    ''' </summary>
    <Fact>
    Public Sub RefreshKeepsTheOldRowsFromBeingChosenWhileItScans()
        Using sim As Simulator = StartSimulator("--discovery-port", "0", "--serial", "H2102")
            Dim savedAddress As IPAddress = EthernetDeviceDiscovery.TargetAddress
            Dim savedPort As Integer = EthernetDeviceDiscovery.TargetPort
            Try
                EthernetDeviceDiscovery.TargetAddress = IPAddress.Loopback
                EthernetDeviceDiscovery.TargetPort = sim.Discovery.Port

                Dim found As New DiscoveryController
                found.Initialize(Nothing, False, sim.Server.Port.ToString())
                Using view As DiscoveryView = found.View, watch As New Timer With {.Interval = 300}
                    view.Show()
                    Dim listEnabledWhileScanning As Boolean = True
                    AddHandler watch.Tick, Sub()
                                               watch.Stop()
                                               listEnabledWhileScanning = view.uiDeviceList.Enabled
                                           End Sub
                    watch.Start()
                    view.uiRefresh.PerformClick()

                    Assert.False(listEnabledWhileScanning)
                    Assert.True(view.uiDeviceList.Enabled)
                    Assert.Single(view.uiDeviceList.Items.Cast(Of ListViewItem)())
                End Using
            Finally
                EthernetDeviceDiscovery.TargetAddress = savedAddress
                EthernetDeviceDiscovery.TargetPort = savedPort
            End Try
        End Using
    End Sub

End Class
