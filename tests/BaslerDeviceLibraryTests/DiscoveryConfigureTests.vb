' Drives the discovered-device configure dialog against a simulator that listens for discovery on
' this machine, and checks the request it receives. The discovery target is static state, so it is
' pointed at the simulator and restored afterwards. A form timer answers the dialogs, since the
' controller blocks until its view is closed: it logs on, sets the address, sends, reads the
' message box and closes the view.
Imports System.Net
Imports Basler.Communication

''' <summary>Configure of a discovered device: the address typed in is sent, with a logon, to the stand-in.</summary>
Public Class DiscoveryConfigureTests

    ''' <summary>
    ''' The configure dialog sends the new address, gateway and subnet with the logon typed in; the
    ''' stand-in takes it and answers, and the dialog reports the settings sent.
    ''' </summary>
    <Fact>
    Public Sub ConfigureSendsTheTypedAddressToTheDevice()
        Using sim As Simulator = StartSimulator("--discovery-port", "0", "--serial", "H2102")
            ' The target address and port are shared by every discovery user, so they are saved
            ' here and put back in the Finally block.
            Dim savedAddress As IPAddress = EthernetDeviceDiscovery.TargetAddress
            Dim savedPort As Integer = EthernetDeviceDiscovery.TargetPort
            Dim messages As New List(Of String)
            Dim sent As Boolean = False
            Try
                EthernetDeviceDiscovery.TargetAddress = IPAddress.Loopback
                ' Uses the port the simulator actually listens on, read back from it.
                EthernetDeviceDiscovery.TargetPort = sim.Discovery.Port
                Using driver As New Timer With {.Interval = 200}
                    ' Each tick acts on one visible form: the logon first, then any message box,
                    ' then the configure view.
                    AddHandler driver.Tick,
                        Sub()
                            Dim open As Form() = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).ToArray()
                            Dim logon As LogonView = open.OfType(Of LogonView)().FirstOrDefault()
                            Dim view As DiscoveryConfigureView = open.OfType(Of DiscoveryConfigureView)().FirstOrDefault()
                            ' Any other visible form that is not the wait window is taken to be
                            ' the dialog's message box.
                            Dim box As Form = open.FirstOrDefault(Function(f) Not TypeOf f Is LogonView AndAlso Not TypeOf f Is DiscoveryConfigureView AndAlso Not TypeOf f Is Basler.Utilities.WaitView)
                            If logon IsNot Nothing Then
                                logon.uiUsername.Text = "OPER"
                                logon.uiPassword.Text = "abc"
                                logon.uiLogOn.PerformClick()
                            ElseIf box IsNot Nothing Then
                                messages.Add(box.Text)
                                box.Close()
                            ElseIf view IsNot Nothing AndAlso view.Enabled Then
                                ' The sent flag makes Send click only once; later ticks close the
                                ' view after a message has come.
                                If Not sent Then
                                    sent = True
                                    view.uiIpAddr.uiIP4.Text = "77"
                                    ' The click is queued so the tick handler returns first, and
                                    ' later ticks can answer the logon that Send raises.
                                    view.BeginInvoke(New MethodInvoker(AddressOf view.uiSend.PerformClick))
                                ElseIf messages.Count > 0 Then
                                    view.Close()
                                End If
                            End If
                        End Sub
                    driver.Start()
                    Dim configure As New DiscoveryConfigureController
                    ' Returns only once the timer has closed the view.
                    configure.Initiaize(MODEL, "H2102", "192.168.5.20", "192.168.5.1", "255.255.255.0", False, "1", MODEL, "00-00-00-00-00-01")
                End Using
            Finally
                EthernetDeviceDiscovery.TargetAddress = savedAddress
                EthernetDeviceDiscovery.TargetPort = savedPort
            End Try

            Assert.Equal(New String() {"IXSATROPlus® Message"}, messages.ToArray())
            ' BitConverter.ToString gives hyphen-separated hex, so byte runs can be found with
            ' StartsWith and Contains.
            Dim request As String = BitConverter.ToString(sim.Discovery.LastConfiguration)
            Assert.StartsWith(BitConverter.ToString(Text.Encoding.ASCII.GetBytes("BASLER_CONF_REQUEST")), request)
            ' The twelve bytes are the new address, gateway and subnet, one after another.
            Assert.Contains(BitConverter.ToString(New Byte() {192, 168, 5, 77, 192, 168, 5, 1, 255, 255, 255, 0}), request)
        End Using
    End Sub

End Class
