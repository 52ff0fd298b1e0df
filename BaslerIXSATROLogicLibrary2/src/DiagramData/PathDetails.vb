' Describes one link in a logic diagram as a from endpoint and a to endpoint, each a
' PathNodeDetails built from the port, its owning node and the port's marker. The constructor
' reads both ports once; afterwards InsertFeedbackFromNode or InsertFeedbackToNode can replace
' either endpoint with a synthetic feedback node. PathProcessed is a plain flag that callers set
' while walking paths.
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports System.Xml.Serialization
Imports Basler.Utilities

Namespace DiagramData

<Serializable()> _
Friend Class PathDetails
    Private _PathProcessed As Boolean
    Private _fromNode As PathNodeDetails
    Private _toNode As PathNodeDetails

#Region " Properties "

    Public Property PathProcessed() As Boolean
        Get
            Return _PathProcessed
        End Get
        Set(ByVal value As Boolean)
            _PathProcessed = value
        End Set
    End Property

    Public ReadOnly Property FromNode() As PathNodeDetails
        Get
            Return _fromNode
        End Get
    End Property

    Public ReadOnly Property ToNode() As PathNodeDetails
        Get
            Return _toNode
        End Get
    End Property

#End Region
#Region " Construction "

    ''' <summary>
    ''' Both ports must be GoPort instances owned by a BaslerGoNode, or the casts throw
    ''' InvalidCastException.
    ''' </summary>
    Public Sub New(ByVal fromPort As IGoPort, ByVal toPort As IGoPort)
        Dim fromGoPort As GoPort = DirectCast(fromPort, GoPort)
        ProcessFromPort(fromGoPort)

        Dim toGoPort As GoPort = DirectCast(toPort, GoPort)
        ProcessToPort(toGoPort)
    End Sub

#End Region
#Region " Methods "

    ''' <summary>
    ''' The feedback node carries -1 for both part IDs and a marker holding only the binary point
    ''' index; index 5 gives the node name FB_5.
    ''' </summary>
    Public Sub InsertFeedbackFromNode(ByVal feedbackBPI As Integer)
        Dim pm As New PortMarker With {.BinaryPointIndex = feedbackBPI}
        Dim feedbackNode As New PathNodeDetails(String.Format("FB_{0}", feedbackBPI.ToString), -1, -1, pm)
        _fromNode = feedbackNode
    End Sub

    Public Sub InsertFeedbackToNode(ByVal feedbackBPI As Integer)
        Dim pm As New PortMarker With {.BinaryPointIndex = feedbackBPI}
        Dim feedbackNode As New PathNodeDetails(String.Format("FB_{0}", feedbackBPI.ToString), -1, -1, pm)
        _toNode = feedbackNode
    End Sub

    ''' <summary>
    ''' Example: a feedback from-node for index 5 and a to-node named OUT1 give "FB_5 - &gt; OUT1".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0} - > {1}", _fromNode.NodeName, _toNode.NodeName)
    End Function

#End Region
#Region " Private "

    ''' <summary>
    ''' The node name comes from BaslerGoNode.GetPortNodeName for this node and marker, and the
    ''' marker is passed through CloneUtils.Clone before being stored; ProcessToPort follows the
    ''' same steps for the other end.
    ''' </summary>
    Private Sub ProcessFromPort(ByVal fromPort As GoPort)
        Dim node As BaslerGoNode = DirectCast(fromPort.Node, BaslerGoNode)
        Dim pm As PortMarker = DirectCast(fromPort.UserObject, PortMarker)
        _fromNode = New PathNodeDetails(BaslerGoNode.GetPortNodeName(node, pm), node.PartID, fromPort.PartID, CloneUtils.Clone(Of PortMarker)(pm))
    End Sub

    Private Sub ProcessToPort(ByVal toPort As GoPort)
        Dim node As BaslerGoNode = DirectCast(toPort.Node, BaslerGoNode)
        Dim pm As PortMarker = DirectCast(toPort.UserObject, PortMarker)
        _toNode = New PathNodeDetails(BaslerGoNode.GetPortNodeName(node, pm), node.PartID, toPort.PartID, CloneUtils.Clone(Of PortMarker)(pm))
    End Sub

#End Region
End Class
End Namespace
