''' <summary>
''' Communication data of the DECS-150 by CC version: from CC_LEGACY_COMM on the device has its third
''' access port (Modbus via Ethernet).
''' </summary>
Friend NotInheritable Class AppCommDataManager

    Public Const CC_LEGACY_COMM As Integer = 3

End Class
