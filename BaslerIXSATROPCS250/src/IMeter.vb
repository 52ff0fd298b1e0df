''' <summary>
''' Names of the real-time settings the metering screens read (imported by the meter controllers
''' as Basler.IXSATRO.PCS_250.IMeter). They equal Domain's DeviceIDSettingName,
''' StationIDSettingName and UserIDSettingName.
''' </summary>
Public NotInheritable Class IMeter
    Public Const rtnDeviceName As String = "DeviceName"
    Public Const rtnStationName As String = "UserProgrammableLabels.StationNameLabel"
    Public Const rtnUserID As String = "UserProgrammableLabels.UserID"

    Private Sub New()
    End Sub
End Class
