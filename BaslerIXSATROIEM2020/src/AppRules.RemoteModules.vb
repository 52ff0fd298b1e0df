Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary

Partial Public Class AppRules

    ''' <summary>
    ''' True when a unit is connected and the remote module is enabled in it and communicating.
    ''' </summary>
    Friend Function IsRMEnabledAndActive(ByVal rm As RemoteModules) As Boolean
        If Not App.IsConnected Then Return False
        Dim infoSettings As RMDeviceInfoSettings
        Select Case rm
            Case RemoteModules.LSM
                infoSettings = _lsmInfoSettings
            Case RemoteModules.CEM
                infoSettings = _cemInfoSettings
            Case Else
                infoSettings = _aemInfoSettings
        End Select
        Return IsRMEnabled(AddressOf App.ReadDataFromDevice, infoSettings)
    End Function

    ''' <summary>
    ''' Reads one module's device information into the given settings. A module that is not
    ''' enabled, or does not answer, gets the placeholder texts instead.
    ''' </summary>
    Private Sub DownloadDeviceInfo(ByVal infoSettings As RMDeviceInfoSettings, ByVal settingType As SettingsCollection.SettingCollectionTypeEnum)
        Dim keyVals As SendDataEventArgs.DeviceData() = Nothing
        If IsRMEnabled(AddressOf App.ReadDataFromDevice, infoSettings) Then
            With infoSettings
                Dim keys As New ArrayList From {.AppVersionKey, .BootVersionKey, .AppBuildKey, .SerialNumKey, .AppPartNumKey, .ModelNumKey}
                keyVals = App.ReadDataFromDevice(keys, .DeviceInfoDescription)
            End With
        End If
        If keyVals Is Nothing Then
            App.SaveSettingByKey(infoSettings.AppVersionKey, "-.--.--")
            App.SaveSettingByKey(infoSettings.BootVersionKey, "-.--.--")
            App.SaveSettingByKey(infoSettings.AppBuildKey, "YYYY-MM-DD")
            App.SaveSettingByKey(infoSettings.SerialNumKey, "---------")
            App.SaveSettingByKey(infoSettings.AppPartNumKey, "----------")
            App.SaveSettingByKey(infoSettings.ModelNumKey, "-------")
            Return
        End If
        For Each keyVal As SendDataEventArgs.DeviceData In keyVals
            App.SaveSettingByKey(keyVal.Key, keyVal.Value, settingType)
        Next
    End Sub

End Class
