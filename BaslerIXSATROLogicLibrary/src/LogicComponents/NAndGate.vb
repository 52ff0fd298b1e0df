Imports System.Xml

Namespace LogicComponents

    ''' <summary>
    ''' Class for the LogicDiagram N-AND gate shape and label. 
    ''' </summary>
    ''' <remarks>Also an input port and an output port 
    ''' are constructed here.</remarks>
    <Serializable()> _
    Public Class NAndGate : Inherits LogicGate

        ''' <summary>
        ''' Initialize a new NAndGate object.
        ''' </summary>
        ''' <remarks>Used when being created from the palette.</remarks> 
        Public Sub New()
            ' All behaviour comes from LogicGate; this class only fixes the gate type for each way
            ' of building it.
            MyBase.New(LogicGateType.NANDGate)
        End Sub

        ''' <summary>
        ''' Initialize a new NAndGate object.
        ''' </summary>
        ''' <param name="node">XmlNode</param>
        ''' <remarks>Used when being loaded from an existing file.</remarks>
        Public Sub New(ByVal node As XmlNode)
            ' Used on reload; node is the saved element for this gate.
            MyBase.New(LogicGateType.NANDGate, node)
        End Sub
        Public Sub New(ByVal testing As Boolean)
            ' Passes the testing flag to LogicGate together with the NAND type.
            MyBase.New(LogicGateType.NANDGate, testing)
        End Sub
     
    End Class


End Namespace
