''' <summary>
''' The IAutoResizeable interface is used to denote controls that are auto-resized
''' in the design time View.
''' </summary>
Public Interface IAutoResizeable

    ''' <summary>
    ''' Lets a caller start the implementer's auto-resize directly.
    ''' </summary>
    Sub ForceResize()

End Interface
