' Screens are built and drawn by one test at a time: Mono's drawing library is not safe for forms
' made on several threads at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The test device as its screens see it: like every device application it says which functions its
''' style number disables (none here), and its screens read the database the test wrote.
''' </summary>
Friend Class ScreenDomain
    Inherits TestDomain
    Implements IFunctionDisabledApp

    Public Sub New(ByVal databaseFile As String)
        MyBase.New(databaseFile)
        DefaultDatabasePath = IO.Path.GetDirectoryName(databaseFile)
    End Sub

    Public ReadOnly Property IsFunctionDisabledbyStyle([function] As FunctionListEnum, Optional elementName As String = "", Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IFunctionDisabledApp.IsFunctionDisabledbyStyle
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property DeviceNameWithApplication(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As String Implements IFunctionDisabledApp.DeviceNameWithApplication
        Get
            Return ProgramData.DeviceName
        End Get
    End Property
End Class
