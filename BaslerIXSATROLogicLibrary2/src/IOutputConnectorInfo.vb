''' <summary>
''' Read-only identifiers and point name that describe an output connector.
''' </summary>
Public Interface IOutputConnectorInfo

    ReadOnly Property PartID() As Integer
    ReadOnly Property PointName() As String
    ReadOnly Property OutputID() As Integer
    ReadOnly Property OutputPortID() As Integer

End Interface
