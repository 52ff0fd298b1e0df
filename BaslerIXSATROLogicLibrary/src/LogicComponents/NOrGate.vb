Imports System.Xml


Namespace LogicComponents

    ''' <summary>
    ''' Class for the LogicDiagram N-OR gate shape and label. 
    ''' </summary>
    ''' <remarks>Also an input port and two output ports (one to
    ''' feed subsequent gates and one to feed non-logic objects),
    ''' are constructed here.</remarks>
    <Serializable()> _
    Public Class NOrGate : Inherits LogicGate

        ''' <summary>
        ''' Initialize a new NOrGate object.
        ''' </summary>
        ''' <remarks>Used when being created from the palette.</remarks> 
        Public Sub New()
            ' All behaviour comes from LogicGate; this class only supplies the NOR gate type.
            MyBase.New(LogicGateType.NORGate)
        End Sub

        ''' <summary>
        ''' Initialize a new NOrGate object.
        ''' </summary>
        ''' <param name="node">XmlNode</param>
        ''' <remarks>Used when being loaded from an existing file.</remarks>
        Public Sub New(ByVal node As XmlNode)
            ' Used on reload; node is the saved element for this gate.
            MyBase.New(LogicGateType.NORGate, node)
        End Sub

        Public Sub New(ByVal testing As Boolean)
            ' Passes the testing flag to LogicGate together with the NOR type.
            MyBase.New(LogicGateType.NORGate, testing)
        End Sub

    End Class

End Namespace
