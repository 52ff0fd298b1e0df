Imports Basler.IXSATRO.LogicLibrary2.LogicCompiler2


''' <summary>
''' Interface for all internal nodes in the PLC code generation path array
''' </summary>
''' <remarks></remarks>
Friend Interface IPLCInternalNode

    ''' <summary>
    ''' The input buffer number of the node
    ''' </summary>
    ''' <value></value>
    ReadOnly Property InputBufferNumber() As Integer

    ''' <summary>
    ''' ToPLCString used for the sending or target device; already has LogicLevelIndexTracker
    ''' </summary>
    ''' <param name="inputIndexTracker">Input index tracker</param>
    ''' <param name="outputIndexTracker">Output index tracker</param>
    ''' <returns>(a comment to be written above this if sending to Compact file)</returns>
    Function ToPLCString(ByVal inputIndexTracker As LogicLevelIndexTracker, ByVal outputIndexTracker As LogicLevelIndexTracker) As String


    ''' <summary>
    ''' Inputs and Outputs both return List(Of String), a mutable type; the interface does not say
    ''' whether changes made by a caller reach the node.
    ''' </summary>
    ReadOnly Property Inputs() As List(Of String)
    ReadOnly Property Outputs() As List(Of String)
End Interface
