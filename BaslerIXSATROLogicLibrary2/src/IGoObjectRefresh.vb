''' <summary>
''' Interface for logic golibrary GoObject to refresh appearance after changes on device data available.
''' </summary>
''' <remarks></remarks>
Public Interface IGoObjectRefresh

    ''' <summary>
    ''' Get object's user changeable settings to add to LogicLibrary's settings list.
    ''' </summary>
    ''' <param name="list"></param>
    ''' <remarks></remarks>
    Sub GetUserChangeableSettings(ByVal list As List(Of LogicLibraryUserSetting), _
                        ByVal logicUserSettings As DeviceData.LogicUserSettings)
    ''' <summary>
    ''' When you get a bunch of new names from a device, call each component's RefreshUserStrings with the new data.
    ''' </summary>
    ''' <remarks>Every GoObjectCollectionItem class needs RefreshUserString()</remarks>
    Sub RefreshUserStrings(ByVal logicUserSettings As DeviceData.LogicUserSettings)

    ''' <summary>
    ''' When we get a bunch of new test values and masks from a device, call each Component's RefreshTestInfoValues with the new data.
    ''' </summary>
    ''' <param name="removeTestInfo">Set to true to clear the value and mask.</param>
    ''' <remarks></remarks>
    Sub RefreshTestInfo(Optional ByVal removeTestInfo As Boolean = False)

End Interface
