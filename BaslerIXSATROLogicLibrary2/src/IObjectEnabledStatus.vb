Imports Basler.IXSATRO.LogicLibrary2.LogicHelpers

Public Interface IObjectEnabledStatus


    ''' <summary>
    ''' Get the string generated from layer text, name text, and position text
    ''' used to compare two different object for replacement check. 
    ''' </summary>
    ''' <returns></returns>
    Function GetKeyData() As String

    ''' <summary>
    ''' Same name and type as ILogicObjectInfo.LayerIdentifier, so one property can implement both.
    ''' </summary>
    ReadOnly Property LayerIdentifier() As String

    ''' <summary>
    ''' onGoPalette defaults to False when omitted.
    ''' </summary>
    Sub SetEnabledStatus(ByVal status As EnabledStatusEnum, Optional ByVal onGoPalette As Boolean = False)
    ReadOnly Property EnabledStatus() As EnabledStatusEnum
End Interface
