' Falling-edge block that adds nothing to LogicEdge beyond choosing its edge type; it is built
' empty or from a saved XML node.
Imports Northwoods.Go

Namespace LogicComponents

<Serializable()> Public Class FallingEdge
    Inherits LogicEdge

    Public Sub New()
        MyBase.New(LogicEdgeType.FallingEdge)
    End Sub

    Public Sub New(ByVal node As System.Xml.XmlNode)
        MyBase.New(LogicEdgeType.FallingEdge, node)
    End Sub

End Class

End Namespace
