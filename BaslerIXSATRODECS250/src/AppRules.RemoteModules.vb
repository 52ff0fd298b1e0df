Imports Basler.IXSATRO.DataLibrary

Partial Public Class AppRules

    ''' <summary>
    ''' A remote module is enabled and active when its enabled setting is "1" and, while connected,
    ''' the device also reports it enabled.
    ''' </summary>
    Friend Function IsRMEnabledAndActive(ByVal rm As RemoteModules) As Boolean
        Dim infoSettings As RMDeviceInfoSettings = If(rm = RemoteModules.CEM, _cemInfoSettings, _aemInfoSettings)
        If App.GetSettingValueByKey(infoSettings.EnabledKey) <> "1" Then Return False
        If Not App.IsConnected Then Return True
        Return IsRMEnabled(AddressOf App.ReadDataFromDevice, infoSettings)
    End Function

    ''' <summary>
    ''' Reads one module's info keys from the device into dataType when the module is enabled;
    ''' otherwise (or when the read fails) its info keys get the placeholder text.
    ''' </summary>
    Private Sub DownloadDeviceInfo(ByVal infoSettings As RMDeviceInfoSettings, ByVal dataType As SettingsCollection.SettingCollectionTypeEnum)
        Dim dataToSave As Communications.SendDataEventArgs.DeviceData() = Nothing
        If IsRMEnabled(AddressOf App.ReadDataFromDevice, infoSettings) Then
            Dim keys As New ArrayList From {infoSettings.AppVersionKey, infoSettings.BootVersionKey, infoSettings.AppBuildKey,
                                            infoSettings.SerialNumKey, infoSettings.AppPartNumKey, infoSettings.ModelNumKey}
            dataToSave = App.ReadDataFromDevice(keys, infoSettings.DeviceInfoDescription)
        End If
        If dataToSave Is Nothing Then
            ResetDeviceInfo(infoSettings)
            Return
        End If
        For Each datum As Communications.SendDataEventArgs.DeviceData In dataToSave
            App.SaveSettingByKey(datum.Key, datum.Value, dataType)
        Next
    End Sub

End Class
