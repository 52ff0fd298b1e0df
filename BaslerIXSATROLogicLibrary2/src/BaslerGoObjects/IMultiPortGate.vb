Imports Northwoods.Go

Namespace BaslerGoObjects

    ''' <summary>
    ''' A gate with any number of inputs, as its AutoLinkingPort sees it in both generations: a link
    ''' dropped on that port gets a new input port of its own.
    ''' </summary>
    Public Interface IMultiPortGate
        ''' <summary>Number of input ports; -1 before the gate has its port list.</summary>
        ReadOnly Property InputPortCount As Integer
        ReadOnly Property MaxInputLimit As Integer
        ReadOnly Property IsLocked As Boolean
        ''' <summary>Adds a new input port below the others and returns it.</summary>
        Function AddMultiInputPort() As GoPort
    End Interface

End Namespace
