''' <summary>
''' Holds the string keys that the module resolves through App.GetSettingName for the passwords,
''' Ethernet addressing, DHCP and reboot settings.
''' </summary>
Public Class AppCommonKeys

  Public Const EngineerPassword As String = "2147483655"
  Public Const OEMPassword As String = "2147483656"
  Public Const IpAddress As String = "2147549200"
  Public Const Gateway As String = "2147549201"
  Public Const Subnet As String = "2147549202"
  Public Const UseDhcp As String = "2147549203"
  Public Const Reboot As String = "2147549187"

End Class
