''' <summary>
''' What the Load Share Module domain offers beyond the shared application interfaces: its rules and
''' the text shown for a value that does not apply; the device name with its application is
''' IFunctionDisabledApp's.
''' </summary>
Public Interface ILoadShareModule
    Inherits MainLibrary.IFunctionDisabledApp

    Property Rules() As AppRules

    ReadOnly Property NotApplicableString() As String

End Interface
