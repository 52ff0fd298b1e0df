''' <summary>
''' A device's data, read from its firmware device-data archive: the product type picks the
''' object (ColdFire Gen I or Gen II) that parses the archive, reached through CommonData.
''' </summary>
Public Interface IDeviceData

    ''' <summary>
    ''' The archive kinds this library parses (ColdFireGenI, ColdFireGenII), the firmware kinds a
    ''' package manifest names by number, and the device models the plug-ins report.
    ''' </summary>
    Enum ProductTypes
        Unknown = 0
        ColdFireGenI = 1
        ColdFireGenII = 2
        NotPresent = 3
        BoardSystem = 4
        MainNVA = 5
        BE1
        DECS250
        DGC2020
        DGC_2020
        DGC2020ES
        IEM_2020
        LoadShareModule
        MC
        MV90
        PCS_250
    End Enum

    ''' <summary>
    ''' Which ColdFire Gen I firmware a package holds; 1 (Original) is the default.
    ''' </summary>
    Enum ColdFireGenIFirmwareTypes
        Unknown = 0
        Original = 1
        Enet
        DermotDesign
        AppFirmware
        GenIAppV01Y97
        GenIAppMultiprocessor
        NotApplicable
        TypeNotSet
    End Enum

    Event SettingAdded(ByVal setting As SettingProperties)

    ReadOnly Property ArchiveFileName() As String
    ReadOnly Property ProductName() As String
    ReadOnly Property ProductType() As ProductTypes
    ReadOnly Property CommonData() As ICommonDeviceData
    ReadOnly Property ColdFireI() As IColdFireGenI
    ReadOnly Property ColdFireII() As IColdFireGenII
    ReadOnly Property LegacyDecs() As ILegacyDecs
    ReadOnly Property LegacyDgc() As ILegacyDgc
    ReadOnly Property LegacyRelay() As ILegacyRelay

    Sub Initialize(ByVal applicationName As String, ByVal prodType As ProductTypes, ByVal archiveFileNameAndPath As String, ByVal productName As String)
    Sub Destroy()

End Interface
