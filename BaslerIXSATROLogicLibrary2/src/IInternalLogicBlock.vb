''' <summary>
''' Implementers expose only a read-only Integer part identifier.
''' </summary>
Public Interface IInternalLogicBlock
    ReadOnly Property PartID() As Integer

End Interface
