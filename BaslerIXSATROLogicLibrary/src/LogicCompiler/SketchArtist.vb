' Lays out PLC logic nodes in a GoDocument column by column, then wires each column to the next. A
' caller fills the current Node through PLCnodeBreakout, which numbers the node and sizes its
' ports. It may then set NewLevel to start a new column, and select and renumber ports.
' AddNodeToDoc then places the node relative to the previously added one and swaps in a fresh
' Node. After all nodes are added, AutoWire links output ports to matching input ports one level
' higher. The level and node-number counters persist across all these calls.
Imports System.Math
Imports System.Drawing
Imports Northwoods.Go
Imports Northwoods.Go.Layout
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.LogicCompiler

Namespace LogicCompiler
    Public Class SketchArtist

#Region "Node Position Data"
        ''' <summary>
        ''' Layout in document units: columns start at x=20 and sit 250 apart, nodes within a column
        ''' are 30 apart vertically, and every column starts at y=20.
        ''' </summary>
        Private Const _level0Left As Integer = 20
        Private Const _levelSpacing As Integer = 250
        Private Const _nodeSpacing As Integer = 30
        Private Const _topNodeY As Integer = 20
#End Region

        ''' <summary>
        ''' Invisible placeholder one column left of column 0 (x = 20 - 250 = -230), so the first
        ''' node placed with NewLevel set lands at x=20.
        ''' </summary>
        Private _lastNode As PLCnode = New PLCnode
        Private _doc As GoDocument
        Private _node As PLCnode
        Private _port As PLCnodePort
        Private _plcNodeBreakout()() As String
        Private _newLevel As Boolean
        ''' <summary>
        ''' Both counters start at -1 so their first increment yields 0.
        ''' </summary>
        Private _highestLevel As Integer = -1
        Private _highestNodeNumber As Integer = -1

#Region "Properties"
        Public Property Doc() As GoDocument
            Get
                Return _doc
            End Get
            Set(ByVal value As GoDocument)
                _doc = value
            End Set
        End Property

        Public Property Node() As PLCnode
            Get
                Return _node
            End Get
            Set(ByVal value As PLCnode)
                _node = value
            End Set
        End Property
        Public Property Port() As PLCnodePort
            Get
                Return _port
            End Get
            Set(ByVal value As PLCnodePort)
                _port = value
            End Set
        End Property
        Public Property PLCnodeBreakout() As String()()
            Get
                Return _plcNodeBreakout
            End Get
            Set(ByVal value As String()())
                ' Expects at least six rows: the first entry of row 3 becomes the mnemonic, and
                ' rows 4 and 5 set the input and output port counts by their length. The current
                ' Node must already exist.
                _plcNodeBreakout = value

                _node.NodePLCmnemonic = value(3)(0)
                _highestNodeNumber += 1
                _node.NodeNum = _highestNodeNumber
                If _node.NodeLCM = LogicComponentMnemonics.PickupTimer Or _node.NodeLCM = LogicComponentMnemonics.DropOutTimer Then
                    DetermineInputPortCount(value(4))
                    DetermineOutputPortCount(value(5))
                Else
                    DetermineInputPortCount(value(4))
                    DetermineOutputPortCount(value(5))
                End If

                ' Ports are built only after Inputs and Outputs are set, so Initialize sees the
                ' counts derived above.
                _node.Initialize(Nothing, Nothing, Node.Inputs, Node.Outputs)
            End Set
        End Property
        ''' <summary>
        ''' Any assignment, True or False, bumps the level counter and stamps it on the current
        ''' node; the first one gives level 0. SetNodePosition consumes the flag.
        ''' </summary>
        Public WriteOnly Property NewLevel() As Boolean  'Well a graph does not have a _level per say, but nodes do and they are determined by their relative position in the graph.  So a level flag will determine whether or not to place a node on a new level.
            Set(ByVal value As Boolean)
                _newLevel = value
                _highestLevel += 1
                _node.Level = _highestLevel
            End Set
        End Property
        Public ReadOnly Property HighestLevel() As Integer
            Get
                Return _highestLevel
            End Get
        End Property
        Public ReadOnly Property HighestNodeNumber() As Integer
            Get
                Return _highestNodeNumber
            End Get
        End Property
#End Region

        Public Sub New(ByVal GraphDocument As GoDocument)
            Doc = GraphDocument
            ' Part IDs are maintained by the document for every object added later.
            Doc.MaintainsPartID = True
            Node = New PLCnode
            Port = New PLCnodePort
            With _lastNode
                .Visible = False
                .Level = -1
                .Position = New PointF(_level0Left - _levelSpacing, _topNodeY)
            End With

        End Sub

        ''' <summary>
        ''' Acts on the port chosen by SelectPort. Ordinary ports are renumbered on the current node
        ''' with their buffer index and BPI. A number-kind port instead marks the node's
        ''' counter/timer type.
        ''' </summary>
        Public Sub AddPortNumbers()
            If _port.Kind <> PLCnodePort.portType.ctNumber Then
                _node.RenumberPort(_port.Kind = PLCnodePort.portType.input, Port.BufferIndex, Port.BPI)
            Else
                Node.CntTimType = lxValueFlagMarkers.Cxxx
            End If
        End Sub

        ''' <summary>
        ''' Places, lanes and adds the current node, remembers it as the reference for the next
        ''' placement, then starts a fresh node.
        ''' </summary>
        Public Sub AddNodeToDoc()
            With _node
                SetNodePosition()
                SetSwimnLane()
            End With
            _doc.Add(_node)
            _lastNode = _node
            Node = Nothing
            Node = New PLCnode
            ' The fresh node inherits the column, so later nodes stack below unless NewLevel is
            ' set again.
            _node.Level = _lastNode.Level
        End Sub
        ''' <summary>
        ''' Adds a blank node in the next slot. Unlike AddNodeToDoc, the fresh node afterwards does
        ''' not copy the last node's Level.
        ''' </summary>
        Public Sub AddStealthNodeToDoc()
            _node = New PLCnode
            With _node
                SetNodePosition()
                SetSwimnLane()
            End With
            _doc.Add(_node)
            _lastNode = _node
            Node = Nothing
            Node = New PLCnode
        End Sub

        ''' <summary>
        ''' Input ports are the left-side ones. If no port matches, the previously selected port
        ''' stays selected.
        ''' </summary>
        Public Sub SelectPort(ByVal PortIndex As Integer, ByVal IsAnInput As Boolean)
            For Each PLCport As PLCnodePort In _node.Ports
                If PLCport.LeftSide = IsAnInput Then
                    If PLCport.SideIndex = PortIndex Then
                        _port = PLCport
                        _port.Level = _node.Level
                        Exit For
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Visits every node and, for each right-side port, links it forward; this leaves Node
        ''' pointing at the last node visited. Any exception is reported by message box rather than
        ''' rethrown.
        ''' </summary>
        Public Sub AutoWire()
            Try
                System.Console.WriteLine("AutoWire Start")
                For Each Obj As GoObject In _doc
                    If TypeOf Obj Is PLCnode Then
                        _node = CType(Obj, PLCnode)
                        For Each CurrentPort As PLCnodePort In _node.Ports
                            If CurrentPort.LeftSide = False Then
                                _port = Nothing
                                _port = CurrentPort
                                FindAllDestinationPortsAndLinkThem()
                            End If
                        Next
                    End If
                Next
                System.Console.WriteLine("AutoWire End")
            Catch ex As Exception
                MsgBox("The method 'Auto Wire an error!")
            End Try
        End Sub

#Region "Private Methods"
        ''' <summary>
        ''' Buffer counts come from the breakout length: a length of 8 gives (8-2)\2 = 3 inputs and
        ''' 3 outputs. Unknown mnemonics beep, show a message and leave the counts unchanged.
        ''' </summary>
        Private Sub DeterminePortCounts(ByVal Breakout() As String)
            Dim BreakoutLength As Integer = Breakout.Length
            Select Case Node.NodeLCM
                Case LogicComponentMnemonics.Buffer
                    Node.Inputs = (BreakoutLength - 2) \ 2
                    Node.Outputs = (BreakoutLength - 2) \ 2
                Case LogicComponentMnemonics.AndGate, LogicComponentMnemonics.OrGate, LogicComponentMnemonics.NAndGate, LogicComponentMnemonics.NOrGate
                    Node.Inputs = 3
                    Node.Outputs = 1
                Case LogicComponentMnemonics.Counter
                    Node.Inputs = 3
                    Node.Outputs = 1
                Case LogicComponentMnemonics.NotGate
                    Node.Inputs = 1
                    Node.Outputs = 1
                Case Else
                    Beep()
                    MsgBox("need to add another case or beef up an existing case for determining Port Counts.")
            End Select
        End Sub

        Private Sub DetermineInputPortCount(ByVal Inputs As String())
            Node.Inputs = Inputs.Length
        End Sub
        Private Sub DetermineOutputPortCount(ByVal Outputs As String())
            Node.Outputs = Outputs.Length
        End Sub
        ''' <summary>
        ''' Example: a new column after a node at x=20 goes to x=270, y=20. Within a column, a node
        ''' below one at y=20 with height 60 goes to y=20+60+30=110. Resetting the flag means only
        ''' the first node of a column shifts right.
        ''' </summary>
        Private Sub SetNodePosition()
            Dim NewPosition As New PointF
            NewPosition = _lastNode.Position
            If _newLevel = True Then
                NewPosition.X += _levelSpacing
                NewPosition.Y = _topNodeY
                _node.Position = NewPosition
                _newLevel = False
            Else
                NewPosition.Y += _lastNode.Height + _nodeSpacing
                _node.Position = NewPosition
            End If
        End Sub
        ''' <summary>
        ''' The lane spans half a column to the left and one and a half columns to the right; for
        ''' X=20 that is -105 to 395.
        ''' </summary>
        Private Sub SetSwimnLane()
            With _node
                .LeftBoundary = .Position.X - (_levelSpacing / 2) 'x:-125 ... x:375 
                .RightBoundary = .Position.X + _levelSpacing + (_levelSpacing / 2) 'x:125 ... NextNode.X:125
            End With
        End Sub
        ''' <summary>
        ''' Uses the shared _node and _port set by AutoWire. Every left-side port on any node
        ''' exactly one level higher whose BPI equals the source port's BPI gets a link. One output
        ''' can therefore fan out to several inputs.
        ''' </summary>
        Private Sub FindAllDestinationPortsAndLinkThem()
            Try

                For Each obj As GoObject In _doc
                    If TypeOf obj Is PLCnode Then

                        Dim destinationNode As PLCnode = CType(obj, PLCnode)
                        If destinationNode.Level = _node.Level + 1 Then

                            ' Find the other port
                            ' -- We are only interested in the destination port on the left side and of the same (logic) type (e.g. positive, negative or positive-negative )
                            For Each nextPort As PLCnodePort In destinationNode.Ports
                                If nextPort.LeftSide = True Then
                                    If nextPort.BPI = Port.BPI Then
                                        ' Each link is added inside its own transaction.
                                        _doc.StartTransaction()
                                        Dim PLClink As New PLCgraphLink()
                                        With PLClink 'now define link
                                            .BPI = _port.BPI
                                            .FromPort = _port
                                            .ToPort = nextPort
                                            .Visible = True
                                            .Relinkable = False
                                            .PenWidth = 1
                                            .PenColor = Color.Plum
                                            ' The link takes the destination node's level, not the
                                            ' source's.
                                            .Level = destinationNode.Level
                                        End With
                                        _doc.LinksLayer.Add(PLClink)
                                        _doc.FinishTransaction("Insert PLC Morgan Diagram")
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("The method 'Find All Destination Ports And Link Them' raised an error!")
            End Try
        End Sub
#End Region

    End Class
End Namespace
