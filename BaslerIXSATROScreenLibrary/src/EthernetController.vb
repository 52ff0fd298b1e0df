Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class EthernetController
 Inherits BaseSettingsController

 Private Sub EthernetController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
  'Add a rule to enable and disable the IP, subnet and gateway if the DHCP check box is clicked
  AddRule("UseDHCP", AddressOf CheckDhcp)
 End Sub

 ''' <summary>
 ''' Also applied after a refresh, so loaded settings show the right enabled state without a click
 ''' on the check box.
 ''' </summary>
 Private Sub EthernetController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
  CheckDhcp()
 End Sub

 Public Sub CheckDhcp()
  'Disable or enable the IP, subnet and gateway if the DHCP is not checked.
  Dim DHCP As BaslerCheckBox = CType(AutoGenView.ControlTable("UseDHCP"), BaslerCheckBox)
  ' With DHCP checked the address comes from the network, so the static IP, subnet and gateway
  ' fields are disabled.
  SetEnabled(New String() {"IP", "Subnet", "Gateway"}, Not DHCP.Checked)
 End Sub
End Class
