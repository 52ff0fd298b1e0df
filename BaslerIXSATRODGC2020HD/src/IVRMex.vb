' Interface for reading the VRM style number, per-module enablement and RTD input labels, each
' from settings or device data.
Imports Basler.IXSATRO.DataLibrary

Friend Interface IVRMex
    Property VRM_StyleNumber(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As String
    ReadOnly Property VrmEnabled(vrm As VrmModules, Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ''' <summary>
    ''' Unlike the two members above, this defaults to Device data.
    ''' </summary>
    ReadOnly Property Vrm1RTDInputLabels(vrm As VrmModules, Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Device) As String()

    Enum VrmModules
        ''' <summary>
        ''' Vrm1 takes 0, so Unknown at -1 stays apart.
        ''' </summary>
        Unknown = -1
        Vrm1
    End Enum

    Enum StyleNumberPart
        ''' <summary>
        ''' FirstIndex and PowerInput share 4, so the parts run 4 to 8.
        ''' </summary>
        FirstIndex = 4
        PowerInput = 4
        FieldOutput = 5
        RTD = 6
        DiodeMonitor = 7
        Crowbar = 8
    End Enum
End Interface
