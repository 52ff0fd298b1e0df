''' <summary>
''' Lets a diagram object report its user-changeable settings, refresh its user strings from logic
''' descriptions, and refresh or remove its test info.
''' </summary>
Public Interface IGoObjectRefresh
    Sub GetUserChangeableSettings(ByVal list As List(Of LogicLibraryUserSetting), ByVal logicDescriptions As LogicDescriptionList)
    Sub RefreshUserStrings(ByVal logicDescriptions As LogicDescriptionList)
    Sub RefreshTestInfo(Optional removeTestInfo As Boolean = False)
End Interface
