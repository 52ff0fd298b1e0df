''' <summary>
''' Identifies an output connector by part, output and port IDs, plus a point name.
''' </summary>
Public Interface IOutputConnectorInfo

    ReadOnly Property PartID() As Integer
    ReadOnly Property OutputID() As Integer
    ReadOnly Property OutputPortID() As Integer
    ReadOnly Property PointName() As String

End Interface
