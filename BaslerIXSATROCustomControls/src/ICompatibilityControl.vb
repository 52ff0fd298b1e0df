''' <summary>
''' Exposes one read-write flag telling whether the implementing control is compatible.
''' </summary>
Public Interface ICompatibilityControl

    Property IsCompatible() As Boolean

End Interface
