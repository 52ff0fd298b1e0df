' Keeps a reference count for each node name in one dictionary. AddNode creates an entry with
' count 1 or raises the count, and RemoveNode lowers it and drops the entry at zero, so every
' stored name has a count of at least 1. The off-page methods build their key from a fixed prefix
' plus the upper-cased name, so an add and its matching remove must pass the same type. The count
' helpers add up the counts for fixed node names, and any name that is absent counts as 0.
Namespace DiagramData

    <Serializable()>
    Friend Class LogicNodes

#Region "LogicNode struct"

        ''' <summary>
        ''' Both constructors start the count at 1, because an entry is created only for the first
        ''' occurrence of a name.
        ''' </summary>
        <Serializable()>
        Public Class LogicNode

#Region "Properties"
            Public Property NodeName() As String

            Public Property NodeCount() As Integer

#End Region

#Region "Constructors"
            Public Sub New()
                NodeName = String.Empty
                NodeCount = 1
            End Sub

            Public Sub New(name As String)
                NodeName = name
                NodeCount = 1
            End Sub

#End Region

        End Class

        Public Enum OffPageType
            OffPageInput
            OffPageOutput
        End Enum

#End Region

#Region "Properties"

        ''' <summary>
        ''' Number of distinct node names, not the total of their counts.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return _nodes.Count
            End Get
        End Property

#End Region

#Region "Indexers"

        ''' <summary>
        ''' Throws for an unknown name; GetNodeCount returns 0 instead.
        ''' </summary>
        Default Public ReadOnly Property NodeData(nodeName As String) As LogicNode
            Get
                If _nodes.ContainsKey(nodeName) Then
                    Return _nodes(nodeName)
                Else
                    Throw New Exception(String.Format("Node Name '{0}' does not exist.", nodeName))
                End If
            End Get
        End Property

#End Region

#Region "Public Properties"

        Public ReadOnly Property Nodes() As ICollection(Of LogicNode)
            Get
                Return _nodes.Values
            End Get
        End Property

#End Region

#Region "Constructors"

        Public Sub New()
            _nodes = New Dictionary(Of String, LogicNode)
        End Sub

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Add the specified node, or if it already exists,
        ''' increment the count.
        ''' </summary>
        ''' <param name="nodeName">Node to add.</param>
        ''' <remarks>Upon adding, the count of that node type will be incremented.</remarks>
        Public Sub AddNode(nodeName As String)

            ' A duplicate name raises the count on the stored object itself, which needs no
            ' reassignment because LogicNode is a class: adding "Toggle Latch" twice leaves one
            ' entry with NodeCount 2.
            If _nodes.ContainsKey(nodeName) Then
                Dim compElement As LogicNode = _nodes(nodeName)
                compElement.NodeCount += 1
            Else
                Dim node = New LogicNode(nodeName)
                _nodes.Add(nodeName, node)
            End If

        End Sub

        Public Sub AddOffPageNode(nodeName As String, type As OffPageType)
            Dim nodeDisplayName As String

            ' For example, "abc" with OffPageInput becomes the key "OPI - ABC", so names that
            ' differ only in case share one entry.
            If type = OffPageType.OffPageInput Then
                nodeDisplayName = "OPI - " + nodeName.ToUpper()
            Else
                nodeDisplayName = "OPO - " + nodeName.ToUpper()
            End If
            AddNode(nodeDisplayName)
        End Sub

        Public Function GetNodeCount(nodeName As String) As Integer
            If _nodes.ContainsKey(nodeName) Then
                Return _nodes(nodeName).NodeCount
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' Each name is looked up separately, so a diagram with only set-priority latches still
        ''' gets a correct total.
        ''' </summary>
        Public Function GetLogicLatchCount() As Integer
            Return GetNodeCount("Set Priority Latch") + GetNodeCount("Reset Priority Latch")
        End Function

        Public Function GetLogicTimerCount() As Integer
            Return GetNodeCount("Drop Out Timer") + GetNodeCount("Pick Up Timer")
        End Function

        Public Function GetToggleLatchCount() As Integer
            Return GetNodeCount("Toggle Latch")
        End Function

        ''' <summary>
        ''' Remove the specified node or decrement the node count.
        ''' </summary>
        ''' <param name="nodeName">Node to remove.</param>
        ''' <remarks>Upon removal, the count of that node type will be decremented.</remarks>
        Public Sub RemoveNode(nodeName As String)
            'Ignore nodes which are currently not on the diagram.
            If _nodes.ContainsKey(nodeName) Then
                ' With a count of 2 the entry stays with count 1; with a count of 1 it is removed,
                ' after which GetNodeCount returns 0 and Count drops by one.
                Dim index As Integer = _nodes(nodeName).NodeCount
                index -= 1

                If index = 0 Then
                    'Remove it since there aren't any left.
                    _nodes.Remove(nodeName)
                Else
                    'Otherwise decrement its count
                    _nodes(nodeName).NodeCount = index
                End If
            End If
        End Sub

        Public Sub RemoveOffPageNode(nodeName As String, type As OffPageType)
            Dim nodeDisplayName As String

            If type = OffPageType.OffPageInput Then
                nodeDisplayName = "OPI - " + nodeName.ToUpper()
            Else
                nodeDisplayName = "OPO - " + nodeName.ToUpper()
            End If
            RemoveNode(nodeDisplayName)
        End Sub

#End Region

#Region "Private Fields"

        ''' <summary>
        ''' Keys are plain node names or off-page display keys; values hold the occurrence count.
        ''' </summary>
        Private ReadOnly _nodes As Dictionary(Of String, LogicNode)

#End Region

    End Class

End Namespace
