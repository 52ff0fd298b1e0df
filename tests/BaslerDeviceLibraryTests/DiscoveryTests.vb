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

End Class
