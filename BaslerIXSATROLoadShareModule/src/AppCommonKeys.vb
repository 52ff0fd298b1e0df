''' <summary>
''' Keys are numeric strings passed to App.GetSettingName and to device read requests. Changing one
''' changes which device setting is addressed.
''' </summary>
Public Class AppCommonKeys
    ' This holds common keys used in different modules to access data fields, etc. Whenever the key is common, put it in here.
    ' Any keys that have an easy to identify matching device slot should use that as the name.
    ' Lacking that, use the text of the comment on the same line. This will get it into context in codes.

    Public Const EngineerPassword As String = "2147483655" ' Engineer Password.
    Public Const OEMPassword As String = "2147483656" ' OEM Password.

    Public Const IpAddress As String = "2147549200" ' IpAddress
    Public Const Gateway As String = "2147549201" ' Gateway
    Public Const Subnet As String = "2147549202" ' Subnet
    Public Const UseDhcp As String = "2147549203" ' UseDhcp
    Public Const Reboot As String = "2147549187" ' Reboot

    Public Const AppVersionKey = "2147549220" ' AppVersion

End Class
