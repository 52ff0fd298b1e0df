Public Interface ILogicObjectInfo


    ' Interface for logic objects derived from LogicGoBase that need to be cloned.

    ReadOnly Property LayerIdentifier() As String
    ''' <summary>
    ''' LayerIdentifier is read-only, so this method is the only setter the interface offers.
    ''' </summary>
    Sub SetLayerIdentifier(ByVal layerIdentifier As String)

    ReadOnly Property InPortQuantity() As Integer
    ReadOnly Property OutPortQuantity() As Integer

    ReadOnly Property HasBPIFromDevice() As Boolean

End Interface
