Imports System.Text
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts

Namespace DiagramData
    ''' <summary>
    ''' Builds one path for each link that ends on an exit or internal exit port. It also notes the
    ''' internal logic blocks that feed those links.
    ''' </summary>
    Friend Class PathFinder
        Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DiagramData.PathFinder")

        ''' <summary>
        ''' Kept here because ProcessGraphLink takes no flag of its own.
        ''' </summary>
        Private _partialCompile As Boolean
        Private _paths As List(Of PathDetails)
        Private _internalLogicBlocks As List(Of Integer)

#Region "Public Interface"

        ''' <summary>
        ''' Get the path list created by the GetPaths method.
        ''' </summary>
        ''' <value>The list of paths</value>
        Public ReadOnly Property Paths() As List(Of PathDetails)
            Get
                Return _paths
            End Get
        End Property

        ''' <summary>
        ''' Get the part ID of any detected internal logic block graph nodes that may serve as "Inputs" in the graph
        ''' </summary>
        ''' <value>List of part ID's</value>
        Public ReadOnly Property InternalLogicBlocks() As List(Of Integer)
            Get
                Return _internalLogicBlocks
            End Get
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            _paths = New List(Of PathDetails)
            _internalLogicBlocks = New List(Of Integer)
        End Sub

        ''' <summary>
        ''' Find the paths available in the document
        ''' </summary>
        ''' <param name="graphDoc">The graph document</param>
        ''' <param name="partialCompile">If true - this request is being made as part of a partial compile operation.</param>
        Public Sub GetPaths(ByVal graphDoc As BaslerGoDocument, Optional ByVal partialCompile As Boolean = False)
            ' Both lists are cleared first, so each call reflects only the given document.
            Using log.VerboseCall()
                'Save partialCompile flag
                _partialCompile = partialCompile

                'Reset the _paths list
                _paths.Clear()
                _internalLogicBlocks.Clear()

                'Extract all GraphLinks that are still connected to exit/internalExit ports into the paths list.
                Dim linkExitObjects = From x As GoObject In graphDoc _
                                        Where TypeOf x Is GraphLink AndAlso ToPortIsExitPort(x)

                'Process each of the extracted objects
                For Each obj As GoObject In linkExitObjects
                    ProcessGraphLink(obj)
                Next


                log.InfoFormat("{0} link(s) were found connected to exit ports.", linkExitObjects.Count)
                log.InfoFormat("{0} path(s) were found in the diagram.", _paths.Count)
            End Using
        End Sub

        ''' <summary>
        ''' Generate a string that represents all the paths available
        ''' </summary>
        ''' <returns>A string containing the list of paths</returns>
        Public Overrides Function ToString() As String
            ' 5000 is only the starting capacity. The builder grows as needed.
            Dim sb As New StringBuilder(5000)

            For Each path As PathDetails In _paths
                ' Entries are separated by a line break, with none after the last.
                If sb.Length > 0 Then
                    sb.Append(vbCrLf)
                End If
                sb.Append(path.ToString)
            Next path

            Return sb.ToString
        End Function

#End Region


        ''' <summary>
        ''' Check to see if the node is an internal logic block (eg. wave recorder, etc.) and store the part ID of the device.
        ''' </summary>
        ''' <param name="node">The node to check</param>
        Private Sub CheckForInternalLogicBlock(ByVal node As IGoNode)
            If TypeOf (node) Is IInternalLogicBlock Then
                Dim internalLogicBlock As IInternalLogicBlock = CType(node, IInternalLogicBlock)
                ' Each part ID is stored once, in first-seen order.
                If Not _internalLogicBlocks.Contains(internalLogicBlock.PartID) Then
                    _internalLogicBlocks.Add(internalLogicBlock.PartID)
                End If
            End If
        End Sub


        ''' <summary>
        ''' Process a graph link into a path object.
        ''' </summary>
        ''' <param name="obj">The graph link object to be processed</param>
        Private Sub ProcessGraphLink(ByVal obj As GoObject)
            'Cast the object pointer into a GraphLink
            Dim glnk As GraphLink = CType(obj, GraphLink)

            'Find the node connected to the linkObj.FromPort
            'Note: While the code doesn't support a node to node connection, the code does support a node pass thru
            'to the source level node port - hence - check the outPort of the NodePassThru node for a connected LinkLogic node.
            Dim outPort As IGoPort = glnk.FromPort
            ' A link leaving a pass-thru node is traced back to that node's valid output port, so
            ' the path starts at the real source.
            If outPort IsNot Nothing AndAlso TypeOf outPort.Node Is LogicPassThruNode Then
                outPort = CType(outPort.Node, LogicPassThruNode).GetValidOutputPort
            End If


            'Verify that the outPort exists
            If outPort Is Nothing Then
                'The fromNode wasn't found.
                If Not _partialCompile Then
                    log.ErrorFormat("ProcessGraphLink Error: The input node for graph link ({0}) could not be found.", glnk.PartID)
                    Throw New Exception(String.Format("The input node for graph link ({0}) could not be found.", glnk.PartID))
                End If

                Exit Sub
            End If

            'Check for a InternalLogicBlock that may serve as "Inputs"
            CheckForInternalLogicBlock(outPort.Node)

            'Create and populate a new path object and add to the list
            Dim newPath As New PathDetails(outPort, glnk.ToPort)
            _paths.Add(newPath)
            log.DebugFormat("Path Found ({0}): {1}", glnk.PartID, newPath.ToString)
        End Sub


        ''' <summary>
        ''' Check to see if an exit port is connected to the port.
        ''' </summary>
        ''' <param name="obj">A graph link object.</param>
        ''' <returns>If the ToPort is an exit or internal exit port- true is returned, otherwise false is returned.</returns>
        ''' <remarks>This code won't check the exit port to make sure if is actually connected since we are processing a linkObj that already connects to the port.</remarks>
        Private Function ToPortIsExitPort(ByVal obj As GoObject) As Boolean
            Dim pathOK As Boolean = False
            ' CType throws if the port is not an IGoGraphPart. Only a missing UserObject, or one
            ' that is not a PortMarker, gives False.
            Dim pm As PortMarker = TryCast(CType(CType(obj, GraphLink).ToPort, IGoGraphPart).UserObject, PortMarker)
            If pm IsNot Nothing Then
                If pm.ExitPort OrElse pm.InternalExitPort Then
                    pathOK = True
                End If
            End If

            Return pathOK
        End Function

    End Class


#Region "PathClasses"
    ''' <summary>
    ''' Holds a node name, the node and port part IDs, and the port marker, all fixed at
    ''' construction. PathDiagram keys its node dictionaries by NodeName, so paths that share a name
    ''' are treated as the same node.
    ''' </summary>
    <Serializable()> _
    Friend Class PathNodeDetails
        'Properties
#Region "Properties"
        Private _nodeName As String
        Private _nodePartID As Integer
        Private _portPartID As Integer
        Private _portMarker As PortMarker

        ''' <summary>
        ''' Get the node name associated with this object
        ''' </summary>
        ''' <value>The node name</value>
        Public ReadOnly Property NodeName() As String
            Get
                Return _nodeName
            End Get
        End Property

        ''' <summary>
        ''' Get the node's part ID associated with this object
        ''' </summary>
        ''' <value>The node's part ID</value>
        Public ReadOnly Property NodePartID() As Integer
            Get
                Return _nodePartID
            End Get
        End Property

        ''' <summary>
        ''' Get the port's part ID associated with this node
        ''' </summary>
        ''' <value>The port's part ID</value>
        Public ReadOnly Property PortPartID() As Integer
            Get
                Return _portPartID
            End Get
        End Property

        ''' <summary>
        ''' Get the port marker associated with this object
        ''' </summary>
        ''' <value>The port marker object</value>
        Public ReadOnly Property PortMarker() As PortMarker
            Get
                Return _portMarker
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <param name="nodeName">The node name associated with this object</param>
        ''' <param name="nodePartID">The node's part ID associated with this object</param>
        ''' <param name="portPartID">The port part ID associated with this object</param>
        ''' <param name="portMarker">The port marker contained in this object</param>
        Public Sub New(ByVal nodeName As String, ByVal nodePartID As Integer, ByVal portPartID As Integer, ByVal portMarker As PortMarker)
            _nodeName = nodeName
            _nodePartID = nodePartID
            _portPartID = portPartID
            _portMarker = portMarker
        End Sub
    End Class
#End Region

End Namespace
