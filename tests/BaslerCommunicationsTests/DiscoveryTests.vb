Imports System.Net
Imports Basler.Communication
Imports DeviceSimulator
Imports Xunit

Public Class DiscoveryTests

    ''' <summary>
    ''' The discovery the code sends to its multicast group, pointed by the setting at the
    ''' stand-in on 127.0.0.1, finds the device with its TCP port and model.
    ''' </summary>
    <Fact>
    Public Sub DiscoveryPointedAtThisMachineFindsTheStandIn()
        Using sim As Simulator = Simulator.Start({"--quiet", "--model", "RTD Module", "--port", "0", "--discovery-port", "0"})
            Dim savedAddress As IPAddress = EthernetDeviceDiscovery.TargetAddress
            Dim savedPort As Integer = EthernetDeviceDiscovery.TargetPort
            Try
                EthernetDeviceDiscovery.TargetAddress = IPAddress.Loopback
                EthernetDeviceDiscovery.TargetPort = sim.Discovery.Port
                Dim found() As EthernetDiscoveryResponseInfo =
                    EthernetDeviceDiscovery.EthernetDiscovery(IPAddress.Parse("224.0.6.232"), 7021, "BASLER_DEVICE_DISCOVERY", 1, 50, False)

                Dim device As EthernetDiscoveryResponseInfo = Assert.Single(found)
                Assert.Equal("RTD Module", device.ModelNum)
                Assert.Equal(sim.Server.Port.ToString(), device.Port)
                Assert.Equal("127.0.0.1", device.IpAddress)
            Finally
                EthernetDeviceDiscovery.TargetAddress = savedAddress
                EthernetDeviceDiscovery.TargetPort = savedPort
            End Try
        End Using
    End Sub

End Class
