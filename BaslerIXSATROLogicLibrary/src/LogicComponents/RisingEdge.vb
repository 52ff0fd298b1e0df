Imports System.Xml

Namespace LogicComponents

    ''' <summary>
    ''' Class for the LogicDiagram Rising Edge gate shape and label. 
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class RisingEdge : Inherits LogicEdge

        ''' <summary>
        ''' Initialize a new GoRisingEdge object.
        ''' </summary>
        ''' <remarks>Used when being created from the palette.</remarks> 
        Public Sub New()
            ' All behaviour comes from LogicEdge; this class only supplies the rising-edge type.
            MyBase.New(LogicEdgeType.RisingEdge)
        End Sub

        ''' <summary>
        ''' Initialize a new GoRisingEdge object.
        ''' </summary>
        ''' <param name="node">XmlNode</param>
        ''' <remarks>Used when being loaded from an existing file.</remarks>
        Public Sub New(ByVal node As XmlNode)
            ' Used on reload; node is the saved element for this edge block.
            MyBase.New(LogicEdgeType.RisingEdge, node)
        End Sub

    End Class

End Namespace
