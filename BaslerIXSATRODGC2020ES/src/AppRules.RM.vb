Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary

' The remote module (CEM) reads the rules call: device information download and the
' enabled-and-active check.
Partial Public Class AppRules

    ''' <summary>
    ''' Reads the module's device information into the given settings. A module that is not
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
            ResetDeviceInfo(infoSettings)
            Return
        End If
        For Each keyVal As SendDataEventArgs.DeviceData In keyVals
            App.SaveSettingByKey(keyVal.Key, keyVal.Value, settingType)
        Next
    End Sub

    ''' <summary>
    ''' True when a unit is connected and the module is enabled in it and communicating.
    ''' </summary>
    Public Function IsRMEnabledAndActive(ByVal rm As RemoteModules) As Boolean
        If Not App.IsConnected Then Return False
        Select Case rm
            Case RemoteModules.CEM
                Return IsRMEnabled(AddressOf App.ReadDataFromDevice, _cemInfoSettings)
        End Select
        Return False
    End Function

End Class
