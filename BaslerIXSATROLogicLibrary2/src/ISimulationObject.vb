''' <summary>
''' This interface specify the methods required to support simulation in BESTlogice for a 
''' given Go object.
''' </summary>
''' <remarks></remarks>
Friend Interface ISimulationObject

    ''' <summary>
    ''' Get/Set if the object is in simulation mode.
    ''' </summary>
    Property SimulationMode() As Boolean

    ''' <summary>
    ''' Set logic state of input port.
    ''' </summary>
    ''' <param name="inputName"></param>
    ''' <param name="newLogicState"></param>
    Sub InputPortLogicStateChanged(ByVal inputName As String, ByVal newLogicState As Boolean)

    ''' <summary>
    ''' Call to initialize all output ports state from the input and logic function.
    ''' </summary>
    ''' <remarks></remarks>
    Sub InitializeOutputPorts(ByVal outputPortLogicStates As Dictionary(Of String, Boolean))

    ''' <summary>
    ''' Initiate logic processing from this node.
    ''' </summary>
    ''' <remarks></remarks>
    Sub ProcessNode()

End Interface
