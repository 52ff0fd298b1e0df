Imports Basler.IXSATRO.DataLibrary

Partial Public Class Domain

    ''' <summary>
    ''' The default member of IIEM2020: IEM2020(dataType) is the ECU support for that collection.
    ''' </summary>
    Private ReadOnly Property EcuSupportIn(dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean Implements IIEM2020.EcuSupportIn
        Get
            Return EcuSupport(dataType)
        End Get
    End Property

End Class
