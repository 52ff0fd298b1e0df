Imports System.Xml

Namespace LogicComponents

    ''' <summary>
    ''' Class for the LogicDiagram OR gate shape and label. 
    ''' </summary>
    ''' <remarks>Also an input port and two output ports (one to
    ''' feed subsequent gates and one to feed non-logic objects),
    ''' are constructed here.</remarks>
    <Serializable()> _
    Public Class OrGate : Inherits LogicGate

        ''' <summary>
        ''' Initialize a new OrGate object.
        ''' </summary>
        ''' <remarks>Used when being created from the palette.</remarks> 
        Public Sub New()
            ' All behaviour comes from LogicGate; this class only supplies the OR gate type.
            MyBase.New(LogicGateType.ORGate)
        End Sub

        ''' <summary>
        ''' Initialize a new OrGate object.
        ''' </summary>
        ''' <param name="node">XmlNode</param>
        ''' <remarks>Used when being loaded from an existing file.</remarks>
        Public Sub New(ByVal node As XmlNode)
            ' Used on reload; node is the saved element for this gate.
            MyBase.New(LogicGateType.ORGate, node)
        End Sub

        Public Sub New(ByVal testing As Boolean)
            ' Passes the testing flag to LogicGate together with the OR type.
            MyBase.New(LogicGateType.ORGate, testing)
        End Sub

    End Class


End Namespace
