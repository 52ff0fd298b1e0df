' Defines the rising-edge variant of LogicEdge; both constructors pass the RisingEdge type, and
' the second also passes the saved node to load from.
Imports System.Xml

Namespace LogicComponents

    <Serializable()>
    Class RisingEdge
        Inherits LogicEdge

        Public Sub New()
            MyBase.New(LogicEdge.LogicEdgeType.RisingEdge)
        End Sub

        Public Sub New(ByVal node As XmlNode)
            MyBase.New(LogicEdge.LogicEdgeType.RisingEdge, node)
        End Sub

    End Class

End Namespace
