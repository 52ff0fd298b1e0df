''' <summary>
''' Gets and sets an object's enabled status, and also exposes its layer identifier and a key
''' string.
''' </summary>
Public Interface IObjectEnabledStatus

    ReadOnly Property EnabledStatus() As LogicHelpers.LogicElementEnabledStatusEnum
    ReadOnly Property LayerIdentifier As String
    Sub SetEnabledStatus(ByVal status As LogicHelpers.LogicElementEnabledStatusEnum, Optional ByVal onGoPalette As Boolean = False)
    Function GetKeyData() As String

End Interface
