Imports Northwoods.Go
Imports System
Imports System.Drawing
Imports System.Resources
Imports System.Windows.Forms

Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicCompiler
''' <summary>
''' A GoGeneralNode that carries a logic component's identity, layer and port BPI/Bin assignments.
''' It scores and trades those assignments with the nodes that share its inputs' sources.
''' </summary>
<Serializable()> Public Class PLCnode

    Inherits GoGeneralNode


#Region "Fields"

    ' Properties associated with the tree structure of the logic - each tree level delivers one layer to the logic interpreter
    Private _level As Integer = -1 ' Divides the logic into layers BUT the leftmost layer has the highest sequence not the least!

    ' Declare properites associated with the node's identity
    '-- Node Component Type
    Private _nodeLCM As LogicComponentMnemonics = LogicComponentMnemonics.Buffer
    '-- Node Component Name (set by _nodeLCM)
    Private _nodeName As String = LogicComponentHelpers.LcmEnumToName(_nodeLCM)
    '-- Node Component PLC Mnemonic (set by _nodeLCM)
    Private _nodePLCmnemonic As String
    '-- Node's unique IDentification describes which Functional Element page the Node originated
    Private _nodeID As Integer = -1
    '-- Node's unique NUMber identifies the node within the Functional Element page from whichThe Node originated
    Private _nodeNum As Integer = -1
    '-- BaseNodeNum is used for LEFTIF, RIGHTIF if the logic interpreter expects backward branching
    Private _baseNodeNum As Integer = -1
    '-- BoxNumber tracks Xor, OnChangeLowValue and OnChangeHighValue to associate feedback links with
    Private _boxNumber As Integer
    '-- CntTimType associates a CnTUpDn, CnTDnUp TimePlsOn with TmerOn and TimeOff, and CnTUp_Rst with CnTDn_Rst
    Private _cntTimType As Integer
    '-- VeriticalOrder determines the vertical placement of the node withing the level from top to bottom
    Private _veriticalOrder As Integer

    '-- X,Y Axis placements define the centers of the blocks representing the logic component on the logic page
    Private _xAxis As Integer
    Private _yAxis As Integer
    Private _leftBoundary As Integer = 50
    Private _rightBoundary As Integer = 500
    '-- Inputs & Outputs are the total numbers of input ports and output ports on a logic component
    Private _inputs As Integer
    Private _outpus As Integer

    '-- Input & Output PortNumbers and RenumberList contain ordered pairs with an el for current port number and the next for desired renumbering
    Private _inputRenumberList As New List(Of Point)
    Private _inputPortNumbers As Point
    Private _outputRenumberList As New List(Of Point)
    Private _outputPortNumbers As Point

    '-- Fields associated with the one-to-many connecting done by the PLCnodeLevelizer routine
    Private _preferredSeller As Boolean = False ' This Node has the right BPI for a maximum number of linked Nodes
    Private _binScore As Double = -1.0# ' A tally of the Node's Preference to swap Input Ports with it's predecessors
    Private _buyerMotivation As Double = -1.0# ' When BPI's are not aligned this is the incentive to trade for the preferred boundary
    Private _sellerMotivation As Double = -1.0#
    Private _pushNodeScoring As Integer = -1 ' A tally of the Node's Preference to swap Input Ports with it's predecessors
    '-- PreferredBIN minimizes the number of times a Node's Input Port has to be sold
    Private _preferredBin As Integer = -1
    '-- PreferredBoundary minimizes the number of undesirable BPIs in the PreferredBin, thereby minimizing the number of Input Port swaps
    Private _preferredBoundary As Integer = -1

    Private _stealth As Boolean = False ' When true the port labels are not renumbered
    Private _virtual As Boolean = False ' Virtual Nodes are labelled "Virtual"

    Private _isDirty As Boolean = True

    ' Declare properites associated with compiled logic
    '-- The LinkedNodes collection names all the Nodes fed into the Inputs of this Node
    Private _linkedNodes As New List(Of Integer)
    '-- CommonInputs identifies Linked Nodes that share a link to the same output port and therefor are already contiguous
    Private _commonInputs As Integer
    '-- BPIsAligned asks AreBPIsAligned() "If the Node has at least one Input fed by a Primary Bin higher than the Node's 
    '-- Preferred Bin?  If not then leave PreferredBoundary set as -1 and sellerMotivation as 0.
    Private _bpisAligned As Boolean = False
    '-- AssignedPBIs collects the BPI's of the Node's Inputs in ascending order from lowest to highest
    Private _assignedBPIs As New List(Of Integer)
    '-- InputBins collects the BIN's of the Node's Inputs in ascending order from lowest to highest
    Private _inputBins As New List(Of Integer)
    '-- mostPopularBIN... supports SellBPIForThis() & TradeBPIforThis() in their strive for HomeUnitVector
    Private _mostPopularBin As Integer = -1
    Private _nextMostPopularBin As Integer = -1
    Private _ThisManyMostPopularBPIs As Integer = 0
    Private _ThisManyNextMostPopularBPIs As Integer = 0

    '-- PortToTrade selects a port from the PortRenumberList as a place to buy a new BPI from or to sell a current BPI to
    Private _portToSell As New PLCnodePort
    Private _portToBuy As New PLCnodePort
    ' Used in HilevelDesign code
    Private _allOrNothing As Boolean = False ' For Comm Input Boards that have buffers that aren't the same size all bits of all Input Ports need to be contiguous.
    ' Used to identify the last NODE where a pushed link should be defined to remove a wrong BPI from a component's Input
    Private _markNodeForPushing As Boolean = False

#End Region

#Region "Properties"

    ' Properties associated with the tree structure of the logic - each tree level delivers one layer to the logic interpreter
    Public Property Level() As Integer
        Get
            Return _level
        End Get
        Set(ByVal Value As Integer)
            _level = Value
        End Set
    End Property

    ' Declare properites associated with the node's identity
    '-- Node Component Type
    Public Property NodeLCM() As LogicComponentMnemonics
        Get
            Return _nodeLCM
        End Get
        Set(ByVal Value As LogicComponentMnemonics)
            ' Each setter re-derives the other two identity fields, so whichever one is set last
            ' decides all three.
            _nodeLCM = Value
            _nodePLCmnemonic = LogicComponentHelpers.LcmEnumToPLCCode(Value)
            _nodeName = LogicComponentHelpers.LcmEnumToName(Value)
        End Set
    End Property
    '-- Node Component PLC Code Mnemonic (possibly shared)
    Public Property NodePLCmnemonic() As String
        Get
            Return _nodePLCmnemonic
        End Get
        Set(ByVal Value As String)
            _nodePLCmnemonic = Value
            _nodeLCM = LogicComponentHelpers.PLCCodeToLCMEnum(Value)
            _nodeName = LogicComponentHelpers.LcmEnumToName(_nodeLCM)
        End Set
    End Property
    '-- Node's unique IDentification describes which Functional Element page the Node originated
    Public Property NodeID() As Integer
        Get
            Return _nodeID
        End Get
        Set(ByVal Value As Integer)
            _nodeID = Value
        End Set
    End Property
    '-- Node's unique NUMber identifies the node within the Functional Element page from whichThe Node originated
    Public Property NodeNum() As Integer
        Get
            Return _nodeNum
        End Get
        Set(ByVal Value As Integer)
            _nodeNum = Value
        End Set
    End Property
    '-- BaseNodeNum is used for LEFTIF, RIGHTIF if the logic interpreter expects backward branching
    Public Property BaseNodeNum() As Integer
        Get
            Return _baseNodeNum
        End Get
        Set(ByVal Value As Integer)
            _baseNodeNum = Value
        End Set
    End Property
    '-- BoxNumber tracks Xor, OnChangeLowValue and OnChangeHighValue to associate feedback links with
    Public Property BoxNumber() As Integer
        Get
            Return _boxNumber
        End Get
        Set(ByVal Value As Integer)
            _boxNumber = Value
        End Set
    End Property
    '-- CntTimType associates a CnTUpDn, CnTDnUp TimePlsOn with TmerOn and TimeOff, and CnTUp_Rst with CnTDn_Rst
    Public Property CntTimType() As Integer
        Get
            Return _cntTimType
        End Get
        Set(ByVal Value As Integer)
            _cntTimType = Value
        End Set
    End Property
    '-- VeriticalOrder determines the vertical placement of the node withing the level
    Public Property VeriticalOrder() As Integer
        Get
            Return _veriticalOrder
        End Get
        Set(ByVal Value As Integer)
            _veriticalOrder = Value
        End Set
    End Property

    '-- X,Y Axis placements define the centers of the blocks representing the logic component on the logic page
    Public Property XAxis() As Integer
        Get
            Return _xAxis
        End Get
        Set(ByVal Value As Integer)
            _xAxis = Value
        End Set
    End Property
    Public Property yAxis() As Integer
        Get
            Return _yAxis
        End Get
        Set(ByVal Value As Integer)
            _yAxis = Value
        End Set
    End Property
    '-- Screen movements are confined between these boundaries
    Public Property LeftBoundary() As Integer
        Get
            Return _leftBoundary
        End Get
        Set(ByVal Value As Integer)
            _leftBoundary = Value
        End Set
    End Property
    Public Property RightBoundary() As Integer
        Get
            Return _rightBoundary
        End Get
        Set(ByVal Value As Integer)
            _rightBoundary = Value
        End Set
    End Property
    '-- Inputs & Outputs are the total numbers of input ports and output ports on a logic component
    Public Property Inputs() As Integer
        Get
            Return _inputs
        End Get
        Set(ByVal Value As Integer)
            _inputs = Value
        End Set
    End Property
    Public Property Outputs() As Integer
        Get
            Return _outpus
        End Get
        Set(ByVal Value As Integer)
            _outpus = Value
        End Set
    End Property

    '-- Input & Output PortNumbers and RenumberList contain ordered pairs with an el for current port number and the next for desired renumbering
    Public Property InputPortNumbers() As Point
        Get
            Return _inputPortNumbers
        End Get
        Set(ByVal PortNumsToAdd As Point)
            ' Every assignment also appends to the renumber list, so assigning the same point
            ' twice records it twice.
            _inputPortNumbers = PortNumsToAdd
            _inputRenumberList.Add(PortNumsToAdd)
        End Set
    End Property

    Public Property OutputPortNumbers() As Point

        Get
            Return _outputPortNumbers
        End Get
        Set(ByVal PortNumsToAdd As Point)
            _outputPortNumbers = PortNumsToAdd
            _outputRenumberList.Add(PortNumsToAdd)
        End Set
    End Property

    '-- Fields associated with the one-to-many connecting done by the PLCnodeLevelizer routine
    Public ReadOnly Property PreferredSeller() As Boolean
        Get
            Return _preferredSeller
        End Get
    End Property
    ''' <summary>
    ''' Reading this recomputes the result: it walks the ports, refreshes the most-popular counts
    ''' from _inputBins and overwrites any value set here. Inputs and _inputBins only change in
    ''' CheckInputs, so call that first or the score describes the last check.
    ''' </summary>
    Public Property BINscore() As Double
        Get
            AreBPIsAligned()
            FindMostPopularBins()
            _binScore = ScorePreferredBoundary()
            Return _binScore
        End Get
        Set(ByVal Value As Double)
            _binScore = Value
        End Set
    End Property
    ''' <summary>
    ''' This uses _bpisAligned and the most-popular count cached by earlier reads. Read BPIsAligned
    ''' and then BINscore or MostPopularBin first, or the sign and size reflect stale state. A value
    ''' set here is replaced on the next read.
    ''' </summary>
    Public Property BuyerMotivation() As Double
        Get
            _buyerMotivation = ScoreBuyerMotivation()
            Return _buyerMotivation
        End Get
        Set(ByVal Value As Double)
            _buyerMotivation = Value
        End Set
    End Property
    Public Property SellerMotivation() As Double
        Get
            Return _sellerMotivation
        End Get
        Set(ByVal Value As Double)
            _sellerMotivation = Value
        End Set
    End Property
    Public ReadOnly Property PushNodeScoring() As Integer
        Get
            _pushNodeScoring = ScoreNodePushing()
            Return _pushNodeScoring
        End Get
    End Property
    Public Property PreferredBin() As Integer
        Get
            Return _preferredBin
        End Get
        Set(ByVal Value As Integer)
            _preferredBin = Value
        End Set
    End Property
    Public Property PreferredBoundary() As Integer
        Get
            Return _preferredBoundary
        End Get
        Set(ByVal Value As Integer)
            _preferredBoundary = Value
        End Set
    End Property

    '-- A Stealth Node keeps its port labels when its ports are renumbered
    Public Property Stealth() As Boolean
        Get
            Return _stealth
        End Get
        Set(ByVal Value As Boolean)
            _stealth = Value
        End Set
    End Property
    '-- A Virtual Node is labelled "Virtual" and its duplicate input BPIs are not reported
    Public Property [Virtual]() As Boolean
        Get
            Return _virtual
        End Get
        Set(ByVal Value As Boolean)
            _virtual = Value
        End Set
    End Property

    Public Property IsDirty() As Boolean
        Get
            Return _isDirty
        End Get
        Set(ByVal Value As Boolean)
            _isDirty = Value
        End Set
    End Property

    ' Declare properites associated with compiled logic
    '-- The LinkedNodes collection names all the Nodes fed into the Inputs of this Node
    Public ReadOnly Property LinkedNodes() As List(Of Integer)
        Get
            Return _linkedNodes
        End Get
    End Property
    '-- CommonInputs identifies Linked Nodes that share a link to the same output port and therefor are already contiguous
    Public Property CommonInputs() As Integer
        Get
            Return _commonInputs
        End Get
        Set(ByVal Value As Integer)
            If Value <> _commonInputs Then
                _commonInputs = Value
            End If
        End Set
    End Property
    '-- BPIsAligned asks AreBPIsAligned() "If the Node has at least one Input fed by a Primary Bin higher than the Node's
    '-- Preferred Bin?  If not then leave PreferredBoundary set as -1 and sellerMotivation as 0.
    Public ReadOnly Property BPIsAligned() As Boolean
        Get
            ' Recomputes and caches alignment and clears IsDirty. The buyer and seller scores read
            ' this cache rather than recomputing it.
            _bpisAligned = AreBPIsAligned()
            _isDirty = False
            Return _bpisAligned
        End Get
    End Property
    '-- AssignedPBIs collects the BPI's of the Node's Inputs in ascending order from lowest to highest
    Public ReadOnly Property AssignedBPIs() As List(Of Integer)
        Get
            Return _assignedBPIs
        End Get
    End Property
    '-- InputBins collects the BIN's of the Node's Inputs in ascending order from lowest to highest
    Public ReadOnly Property InputBins() As List(Of Integer)
        Get
            Return _inputBins
        End Get
    End Property
    '-- mostPopularBIN... supports SellBPIForThis() & TradeBPIforThis() in their strive for HomeUnitVector
    Public Property MostPopularBin() As Integer
        Get
            ' Recomputes from InputBins on every read, so a value set here lasts only until the
            ' next read.
            FindMostPopularBins()
            Return _mostPopularBin
        End Get
        Set(ByVal Value As Integer)
            _mostPopularBin = Value
        End Set
    End Property

    Public Property nextMostPopularBin() As Integer
        Get
            FindMostPopularBins()
            Return _nextMostPopularBin
        End Get
        Set(ByVal Value As Integer)
            _nextMostPopularBin = Value
        End Set
    End Property
    ''' <summary>
    ''' Not recomputed: reflects the last BINscore, MostPopularBin or nextMostPopularBin read.
    ''' </summary>
    Public ReadOnly Property BPIsInMostPopularBIN() As Integer
        Get
            Return _ThisManyMostPopularBPIs
        End Get
    End Property
    Public ReadOnly Property BPIsInNextMostPopularBIN() As Integer
        Get
            Return _ThisManyNextMostPopularBPIs
        End Get
    End Property

    ' Used in HilevelDesign code
    Public ReadOnly Property AllOrNothing() As Boolean
        Get
            Return _allOrNothing
        End Get
    End Property
    Public Property MarkNodeForPushing() As Boolean
        ' Used to identify the last NODE where a pushed link should be defined to remove a wrong BPI from a component's Input
        Get
            Return _markNodeForPushing
        End Get
        Set(ByVal Value As Boolean)
            _markNodeForPushing = Value
        End Set
    End Property

#End Region

#Region "Initialization and Construction"

    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' The labels are built from Virtual, NodePLCmnemonic, Level and NodeNum as they stand at this
    ''' call; for example, the bottom label reads "L 3 - N 12". Set those first, because later
    ''' changes do not update the labels. The mnemonic stays Nothing until NodeLCM or
    ''' NodePLCmnemonic has been set.
    ''' </summary>
    Public Overridable Overloads Sub Initialize( _
        ByVal res As ResourceManager, ByVal iconname As String, _
        ByVal numInputs As Integer, ByVal numOutputs As Integer)

        ' the top label only indicates the LCM mnemonic of the node
        Dim topLabel As String
        If _virtual Then
            topLabel = String.Format("Virtual")
        Else
            topLabel = String.Format("{0}", Me._nodePLCmnemonic)
        End If
        ' the bottom label shows the logic layer and node number
        Dim bottomLabel As String = String.Format("L {0} - N {1}", Me._level, Me._nodeNum)

        ' initialize the GoGeneralNode with these labels and ResourceManager for the icon
        MyBase.Initialize(res, iconname, topLabel, bottomLabel, numInputs, numOutputs)
        ' This must follow MyBase.Initialize, which creates the ports being indexed.
        Me.IndexAllPorts()

        ' make sure the icon can be resized with the node
        Icon.ResizesRealtime = True
        ' can be reshaped by dragging the selection handles
        Me.Reshapable = True
        ' can be edited interactively by clicking on the labels
        Me.Editable = True
    End Sub

#End Region



    ' override methods you may want to customize
    '-- The CreateIcon() is an overridable method of the GoGeneralNode class
    '-- returns a PLCWidthIcon named by the icon name passed to Initialize()
    Protected Overrides Function CreateIcon(ByVal res As ResourceManager, ByVal iconname As String) As GoObject
        Dim icon As New PLCWidthIcon()
        If res IsNot Nothing Then
            icon.ResourceManager = res
        End If
        icon.Name = iconname
        icon.Size = Me.MinimumIconSize
        Return icon
    End Function ' the Icon Name is passed into a derived class through the Go Overridable Initialize()

    Protected Overrides Function CreatePort(ByVal input As Boolean) As GoGeneralNodePort
        Dim port As GoGeneralNodePort = New PLCnodePort()
        port.LeftSide = input ' assumes ladder logic-like layout, with input ports on the left
        ' don't let user-drawn links go to output ports
        port.IsValidFrom = Not input
        ' don't let user-drawn links come from input ports
        port.IsValidTo = input
        ' note that the actual text or binding to real data is done by the label

        Return port
    End Function
    Protected Overrides Function CreateLabel(ByVal top As Boolean, ByVal name As String) As GoText
        Dim label As GoText = Nothing
        If name IsNot Nothing Then
            label = New PLCnodeLabel()
            label.Text = name ' may be replaced via binding to some underlying data
            label.Selectable = False ' labels cannot be selected by rubber-band selection
            If top Then
                label.Alignment = GoObject.BottomCenter
            Else
                label.Alignment = GoObject.TopCenter
            End If
            label.Editable = True ' the label can be edited interactively
            label.Wrapping = True ' but can expand
        End If

        Return label
    End Function

    ''' <summary>
    ''' The count is read before the port is added, so the name is the new port's 0-based position
    ''' on its side. A node with 3 inputs names its next input "3".
    ''' </summary>
    Public Overrides Function MakePort(ByVal input As Boolean) As GoGeneralNodePort
        Dim port As GoGeneralNodePort = MyBase.MakePort(input)
        If input Then
            port.Name = Me.LeftPortsCount.ToString()
        Else
            port.Name = Me.RightPortsCount.ToString()
        End If

        Return port
    End Function ' this OverRide names the new port by its sequential order on its side


#Region "Events"

    Public Overrides Sub LayoutChildren(ByVal childchanged As GoObject)
        MyBase.LayoutChildren(childchanged)
        If ((Me.Label IsNot Nothing) AndAlso (Me.Icon IsNot Nothing)) Then
            ' Keeps the label at least 100 wide, even on narrow icons.
            Me.Label.WrappingWidth = Math.Max(Me.Icon.Width, 100.0F)
        End If
    End Sub


    ''' <summary>
    ''' Delete, Cut and Copy act on the view's current selection, which may hold more than this
    ''' node.
    ''' </summary>
    Public Overrides Function GetContextMenu(ByVal view As GoView) As GoContextMenu
        Dim cm As GoContextMenu = New GoContextMenu(view)
        ' support various commands whose availability depends on the current state of the view
        If view.CanEditDelete() Then
            cm.MenuItems.Add(New MenuItem("Delete " & Me._nodeName, New EventHandler(AddressOf DeleteMenuItem_Click), Shortcut.Del))
        End If
        If view.CanEditCut() Then
            cm.MenuItems.Add(New MenuItem("Cut " & Me._nodeName, New EventHandler(AddressOf CutMenuItem_Click), Shortcut.CtrlX))
        End If
        If view.CanEditCopy() Then
            cm.MenuItems.Add(New MenuItem("Copy " & Me._nodeName, New EventHandler(AddressOf CopyMenuItem_Click), Shortcut.CtrlC))
        End If
        If view.CanInsertObjects Then
            cm.MenuItems.Add(New MenuItem("Add Left Port", New EventHandler(AddressOf AddLeftPort_Command)))
            cm.MenuItems.Add(New MenuItem("Add Right Port", New EventHandler(AddressOf AddRightPort_Command)))
        End If
        Return cm
    End Function

#End Region

#Region "ComponentInputsCode"

    ''' <summary>
    ''' True only when every non-deleted input's Bin equals PreferredBoundary. A node with no inputs
    ''' counts as aligned, and a Buffer never does. After an exception the value reached so far is
    ''' returned.
    ''' </summary>
    Private Function AreBPIsAligned() As Boolean
        ' the boolean variables support staying in the loop while checking for a true and stopping the loop when a false is encountered
        Dim areTheyAligned As Boolean = True
        Dim thisRoutine As String = "AreBPIsAligned"
        Try
            ' if this node is a buffer (input board) its inputs are never treated as aligned
            If NodeLCM = LogicComponentMnemonics.Buffer Then
                areTheyAligned = False
                Exit Function
            End If
            ' loop for every port on the Node
            Dim thisPort As PLCnodePort
            For Each thisPort In Ports
                ' each Input's bin is compaired to the Preferred Boundary
                If Not thisPort.markForDeletion Then
                    If thisPort.Kind = PLCnodePort.portType.input Then
                        If Not areTheyAligned Then Exit For
                        ' The check above comes before this assignment, so the loop stops on the
                        ' port after the first mismatch and the False result stays.
                        areTheyAligned = thisPort.Bin = PreferredBoundary
                    End If
                End If
            Next
        Catch ex As Exception
            Console.WriteLine("AreBPIsAligned tripped an exception!!!!! {0}", ex.Message)
        End Try
        Return areTheyAligned
    End Function

    ''' <summary>
    ''' Gathers into LinkedNodes the NodeNum of every non-Buffer node that shares a source output
    ''' with one of this node's inputs, following those nodes' inputs in turn. A Buffer returns
    ''' False at once and keeps any earlier LinkedNodes contents.
    ''' </summary>
    Public Function FindAllLinkedNodes() As Boolean
        Dim linkedNodesFound As Boolean = False
        Dim thisRoutine As String = "FindAllLinkedNodes"
        ' Reject Input Boards as NOTES that have Linked Nodes being swapped for
        If NodeLCM = LogicComponentMnemonics.Buffer Then Exit Function
        ' Clear the FieldsRelating to the BPIsAligned Search
        _linkedNodes.Clear()
        Me.UnMarkAllNodeLinkingPorts()
        ' collect a list of all of the Nodes that feed into this Node
        Try
            Dim thisPort As PLCnodePort
            For Each thisPort In Ports
                If thisPort.Kind = PLCnodePort.portType.input Then
                    Me.FindAnyLinkedNodes(thisPort)
                End If
            Next
            linkedNodesFound = _linkedNodes.Count > 0
        Catch ex As Exception
            Console.WriteLine("{0} caused an exception!!!!! {1}", thisRoutine, ex.Message)
        End Try
        Return linkedNodesFound
    End Function

    ''' <summary>
    ''' For each link into ThisPort, this looks at the other links leaving the same output port.
    ''' Their target nodes, other than Buffers and this node, are the linked nodes. Results always
    ''' collect in this node's LinkedNodes, even while walking another node's ports.
    ''' </summary>
    Private Sub FindAnyLinkedNodes(ByVal ThisPort As PLCnodePort)
        Dim thisRoutine As String = "FindAnyLinkedNodes"
        ' collect a list of all of the Nodes that feed into this Node
        Dim SecondaryLink, primaryLink As PLCgraphLink
        For Each SecondaryLink In ThisPort.Links
            For Each primaryLink In SecondaryLink.FromPort.DestinationLinks
                If SecondaryLink.PartID <> primaryLink.PartID Then
                    Dim secondaryNode As PLCnode = CType(primaryLink.ToNode, PLCnode)
                    ' reject Input Boards as NOTES that have Linked Nodes being swapped for and
                    If secondaryNode.NodeLCM <> LogicComponentMnemonics.Buffer Then
                        If secondaryNode.PartID <> Me.PartID Then
                            ' Nodes are keyed only by NodeNum, so this check is what ends the
                            ' recursion on cycles. A second node with the same NodeNum is skipped.
                            If Not LinkedNodes.Contains(secondaryNode.NodeNum) Then
                                LinkedNodes.Add(secondaryNode.NodeNum)
                                ' See if the next layer flows into  secondaryNode
                                Me.FindSecondaryLinkedNodes(secondaryNode)
                            End If
                            ' Identify the fact that this is a Node Linking Port (usually there is only one per Node)
                            ThisPort.MarkAsNodeLinking = True
                        End If ' secondaryNode.PartID <> Me.PartID was used above to cut off links that recursed back to this Node
                    End If ' secondaryNode.NodeLCM <> LogicCompo...
                End If ' SecondaryLink.PartID <> primaryLink.PartID
            Next
        Next ' SecondaryLink As PLCgraphLink
    End Sub
    Private Sub FindSecondaryLinkedNodes(ByVal SecondaryNode As PLCnode)
        Dim thisRoutine As String = "FindSecondaryLinkedNodes"
        Dim CurrentNode As PLCnode = SecondaryNode
        If CurrentNode.NodeLCM <> LogicComponentMnemonics.Buffer Then
            ' collect a list of all of the Nodes that feed into this Node
            Try
                Dim ThisPort As PLCnodePort
                For Each ThisPort In CurrentNode.Ports
                    If ThisPort.Kind = PLCnodePort.portType.input Then
                        Me.FindAnyLinkedNodes(ThisPort)
                    End If
                Next
            Catch ex As Exception
                Console.WriteLine("{0} caused an exception!!!!! {1}", thisRoutine, ex.Message)
            End Try
        End If
        CurrentNode = Nothing
    End Sub
    ''' <summary>
    ''' Only clears this node's own input ports. Marks set on other nodes' ports while recursing are
    ''' left in place.
    ''' </summary>
    Private Sub UnMarkAllNodeLinkingPorts()
        ' Clear any flags related to a previous shuffle
        Dim ThisPort As PLCnodePort
        For Each ThisPort In Me.Ports
            If ThisPort.Kind = PLCnodePort.portType.input Then
                ThisPort.MarkAsNodeLinking = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds Inputs, AssignedBPIs and InputBins from the current input ports, and must run
    ''' before any of the scoring reads. Ports marked for deletion are still counted here, unlike in
    ''' the alignment and trading searches. A duplicate BPI goes into InputBins but not into
    ''' AssignedBPIs, so AssignedBPIs can be shorter than Inputs. Buffers and virtual nodes never
    ''' report a duplicate.
    ''' </summary>
    Public Function CheckInputs() As Boolean
        ' CheckInputs() verifies that the input BPIs are unique within the Node
        ' This routine also assembles the AssignedBPIs and InputBins collections as well as the Number of Inputs
        Dim inputsAreUniqueAndSequential As Boolean = True
        Dim thisRoutine As String = "CheckInputs"

        ' loop for every port on the Node - must be completed for a Node not selected for BPI reshuffle
        Try
            ' Any value set through Inputs is replaced here.
            Me.Inputs = 0 ' clear the number of inputs
            _assignedBPIs.Clear()
            _inputBins.Clear()
            Dim ThisPort As PLCnodePort
            For Each ThisPort In Ports
                If ThisPort.Kind = PLCnodePort.portType.input Then
                    Me.Inputs += 1 ' increment the number of inputs
                    ' if AssignedBPIs contains this BPI then the input's component is at fault
                    If _assignedBPIs.Contains(ThisPort.BPI) Then
                        If (CType(Me.ParentNode, PLCnode)).NodeLCM <> LogicComponentMnemonics.Buffer Then
                            If NodeLCM = LogicComponentMnemonics.Buffer Or _virtual Then

                            Else
                                Beep()
                                inputsAreUniqueAndSequential = False
                                Console.WriteLine("This L {0} N {1} has a duplicate input BPI {2}!!!!!", Me.Level, Me.NodeNum, ThisPort.BPI)
                            End If
                        End If
                    Else
                        _assignedBPIs.Add(ThisPort.BPI)
                    End If
                    ' Every input adds its bin here, duplicates included, so bin counts match the
                    ' port count.
                    _inputBins.Add(ThisPort.Bin)
                End If
            Next
            ' sort the lists of BPIs and PBIs
            _assignedBPIs.Sort()
            _inputBins.Sort()
        Catch ex As Exception
            Console.WriteLine("{0} caused an exception!!!!! {1}", thisRoutine, ex.Message)
        End Try
        Return inputsAreUniqueAndSequential
    End Function

    ' _inputBins is a sorted list of each input's BIN on _mostPopularBin, and _ThisManyMostPopularBPIs
    Private Sub FindMostPopularBins()
        ' Counts how many entries of _inputBins fall in each bin, testing bins 0, 1, 2 … upward,
        ' and stops once every entry has been matched. It ends only when every entry is zero or
        ' more. For example, bins {0,2,2,3,3,3} give most popular 3 (3 inputs) and next most
        ' popular 2 (2 inputs). With an empty list both stay at -1 with a count of 0.
        Dim i, TestBin, testsMade, nextMostPopulated As Integer
        TestBin = 0 ' lowest BIN that an input could be on
        testsMade = 0 ' counts # of Inputs checked for this Test #
        nextMostPopulated = _inputBins.Count
        i = 0
        _mostPopularBin = -1 ' reinitizlize the variables to collect the lists
        _ThisManyMostPopularBPIs = 0
        _nextMostPopularBin = -1 ' reinitizlize the variables to collect the lists
        _ThisManyNextMostPopularBPIs = 0
        Do While i < nextMostPopulated
            ' loop for every port on the Node
            For Each thesePorts As Integer In _inputBins
                If thesePorts = TestBin Then
                    i += 1 ' increment the total number of Inputs handled and...
                    ' counts # of Inputs checked for this Test #
                    testsMade += 1 ' the number of inputs handled during this test for populatiry
                End If
            Next
            ' essentially sensing that Bin is a peak
            ' cleverly uses lowest BIN up to make it a highest tie winner if encountered first
            If testsMade > _ThisManyMostPopularBPIs Then

                If TestBin <> _mostPopularBin Then
                    If _ThisManyMostPopularBPIs > _ThisManyNextMostPopularBPIs Then
                        _nextMostPopularBin = _mostPopularBin
                        _ThisManyNextMostPopularBPIs = _ThisManyMostPopularBPIs
                    End If
                End If
                _mostPopularBin = TestBin
                _ThisManyMostPopularBPIs = testsMade

            ElseIf testsMade > _ThisManyNextMostPopularBPIs Then
                _nextMostPopularBin = TestBin
                _ThisManyNextMostPopularBPIs = testsMade
            End If
            TestBin += 1 ' move up 1 BIN for next test
            testsMade = 0
        Loop
    End Sub

    ''' <summary>
    ''' Inputs × (count / Inputs) × 3.125 comes down to the count in the most popular bin × 3.125.
    ''' For example, 4 of 8 inputs in one bin score 12.5. -2 marks a node with no inputs.
    ''' </summary>
    Private Function ScorePreferredBoundary() As Double
        ' MostPopularBIN score depends on the percent of inputs in the most popular BIN
        ' The preferred BIN is the one that optimally has a max number of input ports
        If Me.Inputs = 0 Then
            Return -2.0#
        Else
            Dim highestPercent = CDbl(_ThisManyMostPopularBPIs) / CDbl(Me.Inputs)
            Return (Me.Inputs * highestPercent * 3.125)
        End If
    End Function
    ''' <summary>
    ''' Comes down to the most-popular count × 6.25, negative when the cached alignment is True. For
    ''' example, 4 inputs in the top bin give 25 or -25.
    ''' </summary>
    Private Function ScoreBuyerMotivation() As Double
        If Me.Inputs = 0 Then
            Return -2.0#
        Else ' ratio is disincentive if the bpi are aligned - otherwise incentive is shown
            Dim buyerMotivation As Double
            If _bpisAligned Then
                buyerMotivation = -_ThisManyMostPopularBPIs / Inputs
            Else
                buyerMotivation = _ThisManyMostPopularBPIs / Inputs
            End If
            Return (Inputs * buyerMotivation * 6.25)
        End If
    End Function
    ''' <summary>
    ''' The score is (inputs in BuyersBIN) × 3.125; for example, 3 inputs in that bin give 9.375. It
    ''' is negated when the cached _bpisAligned is True, except on a Buffer, which always scores
    ''' positive. With no inputs it is -2. The result is also stored in SellerMotivation.
    ''' </summary>
    Public Function ScoreSellerMotivation(ByVal BuyersBIN As Integer) As Double
        Dim sellerMotivation As Double = HowManyBPIsInThisBIN(BuyersBIN)
        ' no Inputs , not a buyer nor a seller
        If Inputs = 0 Then
            sellerMotivation = -2.0#
        Else ' ratio is disincentive if the bpi are aligned - otherwise incentive is shown
            Dim ratio As Double
            If Me.NodeLCM = LogicComponentMnemonics.Buffer Then ' Giving away in trade all but PreferredBIN inputs should be preferred
                ratio = sellerMotivation / Inputs
            ElseIf _bpisAligned Then
                ' Only appropriate for NODES
                ratio = -sellerMotivation / Inputs
            Else
                ' Only appropriate for NODES
                ratio = sellerMotivation / CDbl(Inputs)
            End If
            sellerMotivation = Inputs * ratio * 3.125
        End If
        _sellerMotivation = sellerMotivation
        Return sellerMotivation
    End Function

    ''' <summary>
    ''' Starts at 1015, then takes 10 off for each link from the first output port into a Buffer and
    ''' 25 off for each link into any other node. The total is raised to at least 260, and 5 per
    ''' input is then taken off. For example, two links to nodes and one to a Buffer with 4 inputs
    ''' give 1015 - 50 - 10 = 955, and 955 - 20 = 935. Results run from 260 - 5 × Inputs up to 1015,
    ''' or -1.
    ''' </summary>
    Private Function ScoreNodePushing() As Integer
        ' nodes that both push and need to trade up should be scored most motivated but NOT necessarily swapped with Input Boards
        Dim pushScoring As Integer = 1015
        Dim thisRoutine As String = "ScoreNodePushing"
        Try
            ' check the Output Linked Nodes
            Dim thisOutPort As PLCnodePort = FindFirstOutput()
            Dim ThisLink As PLCgraphLink
            For Each ThisLink In thisOutPort.Links
                Dim OutputTargetNode As PLCnode = CType(ThisLink.ToNode, PLCnode)
                If OutputTargetNode.NodeLCM = LogicComponentMnemonics.Buffer Then
                    pushScoring -= 10
                Else
                    pushScoring -= 25
                End If
            Next
            ' This puts a floor under heavily linked nodes, so fan-out past about 30 node links
            ' lowers the score no further. The input penalty after it can still push the result
            ' below 260.
            pushScoring = Math.Max(pushScoring, 260)
            pushScoring -= (Me.Inputs * 5)

        Catch ex As Exception
            pushScoring = -1 ' error number
            Console.WriteLine("{0} caused an exception on L {1} = N {2}, {3}.", thisRoutine, Me.Level, Me.NodeNum, ex.Message)
        End Try
        ' This is only over 1000 when there are almost no outgoing links and few inputs. With no
        ' links it needs Inputs of 2 or fewer; with one Buffer link it needs Inputs = 0. Such
        ' nodes are reported as -1, the same value as an exception.
        If pushScoring > 1000 Then
            pushScoring = -1 ' error number - node not available for pushing
        End If
        Return pushScoring

    End Function


    ''' <summary>
    ''' Returns a new detached port when the node has no output or on an exception.
    ''' </summary>
    Private Function FindFirstOutput() As PLCnodePort
        Dim zeroeth As New PLCnodePort
        Try
            ' loop for every port on the Node
            For Each ThisPort As PLCnodePort In Ports
                ' return the first output port found
                If ThisPort.Kind = PLCnodePort.portType.output Then
                    Return ThisPort
                End If
            Next
        Catch ex As Exception
            Console.WriteLine("FindFirstOutput caused an exception, {0}", ex.Message)
        End Try
        Return zeroeth
    End Function

    ''' <summary>
    ''' Counts from InputBins, so it reflects the last CheckInputs, duplicates included.
    ''' </summary>
    Private Function HowManyBPIsInThisBIN(ByVal ThisBIN As Integer) As Integer
        ' find how many BPIs are in BIN of the prospective BOUNDARY
        Dim bpi As Integer = 0
        For Each portBin As Integer In _inputBins
            If portBin = ThisBIN Then
                bpi += 1
            End If
        Next
        Return bpi
    End Function

#End Region
#Region "CodeLinesPriorToTrading"


    ''' <summary>
    ''' Returns the BPI of the first non-deleted input port in BinToSellFrom that is not listed in
    ''' DontSellThese and passes SafeToTrade, and remembers that port for SellBPIForThis. It returns
    ''' -1 when BinToSellFrom is the PreferredBoundary or no port qualifies.
    ''' </summary>
    Public Function GetBPIToSell(ByVal BinToSellFrom As Integer, ByVal DontSellThese As List(Of Integer)) As Integer
        Dim trash As Integer = -1
        Dim thisRoutine As String = "GetBPIToSell"

        ' Can not sell the BPI on the Boundary because it selected this Node for raising the selection line (Preferred BIN)
        If BinToSellFrom = PreferredBoundary Then
            Return trash
        End If
        ' collect the ports of BPIs that should not be traded to keep the Wheel of Unit Vector flowing
        Dim ThisPort As PLCnodePort
        For Each ThisPort In Me.Ports
            If Not ThisPort.markForDeletion Then

                If ThisPort.Kind = PLCnodePort.portType.input Then
                    If ThisPort.Bin = BinToSellFrom Then
                        ' Collect this port for possible selling - next interrogate if the port has Sell Restrictions
                        If DontSellThese.Contains(ThisPort.BPI) Then Continue For
                        If SafeToTrade(ThisPort) Then
                            trash = ThisPort.BPI
                            _portToSell = ThisPort
                            Exit For
                        End If
                    End If
                End If
            End If
        Next ' to ThisPort
        Return trash ' the error code if no BPI is found
    End Function


    ''' <summary>
    ''' A port may not be traded when any other non-Buffer node fed from the same source output is
    ''' currently aligned. A port with no links is always tradable, and any exception makes it
    ''' untradable.
    ''' </summary>
    Private Function SafeToTrade(ByVal ThisPort As PLCnodePort) As Boolean
        Dim everything As Boolean = True
        Try
            ' Collect the links comming in ThisPort
            Dim SecondaryLink As PLCgraphLink
            For Each SecondaryLink In ThisPort.Links
                '-- for this Secondary Link search for any Primary Links feeding into it.
                '-- A Single link can fan in to many other links but only the linked node is important, not the precise port
                Dim primaryLink As PLCgraphLink
                For Each primaryLink In SecondaryLink.FromPort.DestinationLinks
                    If SecondaryLink.PartID <> primaryLink.PartID Then
                        Dim secondaryNode As PLCnode = CType(primaryLink.ToNode, PLCnode)
                        ' reject Input Boards as NOTES that have Linked Nodes being swapped for and, Nodes with all BPIsAligned are not available for trading...
                        If secondaryNode.NodeLCM <> LogicComponentMnemonics.Buffer Then
                            If secondaryNode.PartID <> Me.PartID Then
                                ' the next line is extremely important - expecially near the end of the logic
                                If secondaryNode.BPIsAligned Then ' won't sell cause aligned NODE needs the BPI from this NODE
                                    everything = False
                                    Exit For
                                End If
                            End If
                        End If ' _NodeLCM <> Compo...
                    End If
                Next ' the child ports (primary and each primary)
            Next ' SecondaryLink As PLCgraphLink the parent port (secondary)
        Catch e As Exception
            everything = False
            Beep()
        End Try
        Return everything
    End Function
    ''' <summary>
    ''' Picks the first non-deleted input port off the PreferredBoundary that passes SafeToTrade,
    ''' remembers it for BuyBPIForThis or TradeBPIForThis, and returns its BPI. It returns -1 if no
    ''' port qualifies.
    ''' </summary>
    Public Function GetBPIToTrade() As Integer
        Dim trash As Integer = -1
        Dim ThisPort As PLCnodePort
        ' loop for every port on the Node
        For Each ThisPort In Me.Ports
            If ThisPort.markForDeletion Then
                Continue For
            Else
                ' do NOT buy ports with the PreferredBoundary, cluster preservation
                If ThisPort.Kind = PLCnodePort.portType.input And ThisPort.Bin <> PreferredBoundary Then
                    If SafeToTrade(ThisPort) Then
                        trash = ThisPort.BPI
                        _portToBuy = ThisPort
                        Exit For
                    End If
                End If
            End If
        Next
        Return trash
    End Function
    Public Function GotThisBPI(ByVal ThisBPI As Integer) As Boolean
        Dim gotit As Boolean = False
        Dim ThisPort As PLCnodePort
        ' loop for every port on the Node
        For Each ThisPort In Me.Ports
            If ThisPort.markForDeletion Then
                Continue For
            Else
                If ThisPort.Kind = PLCnodePort.portType.input Then
                    If ThisPort.BPI = ThisBPI Then
                        gotit = True
                        Exit For
                    End If
                End If
            End If
        Next
        Return gotit
    End Function

#End Region
    ' Sensitive Routines that changes BPI assignments to InputPorts
    ' Extremely Sensitive subroutines
#Region "BPI_TradingCode"
    ''' <summary>
    ''' Writes to the port chosen by the last GetBPIToTrade. Once used, the target is replaced by a
    ''' fresh port that belongs to no node, so a second call without a new GetBPIToTrade changes
    ''' nothing on this node.
    ''' </summary>
    Public Sub BuyBPIForThis(ByVal NewBPI As Integer)
        If _portToBuy.markForDeletion Then ' Can not buy a BPI on a port that has been deleted
            Exit Sub
        End If
        _portToBuy.BPI = NewBPI
        ' reinitialize the Port duty to Buy a BPI
        _portToBuy = Nothing
        _portToBuy = New PLCnodePort
        ' Marks the node so the next BPIsAligned read is known to follow a change.
        _isDirty = True
    End Sub
    ''' <summary>
    ''' Writes to the port chosen by the last GetBPIToSell. The same rule applies: the target is
    ''' spent after one write.
    ''' </summary>
    Public Sub SellBPIForThis(ByVal NewBPI As Integer)
        If _portToSell.markForDeletion Then ' Can not sell a BPI on a port that has been deleted
            Exit Sub
        Else
            _portToSell.BPI = NewBPI
            ' reinitialize the Port duty to Sell a BPI
            _portToSell = Nothing
            _portToSell = New PLCnodePort
            _isDirty = True
        End If

    End Sub
    ''' <summary>
    ''' Acts on the same remembered port as BuyBPIForThis, so either one uses up the choice made by
    ''' GetBPIToTrade.
    ''' </summary>
    Public Sub TradeBPIForThis(ByVal NewBPI As Integer)
        If _portToBuy.markForDeletion Then ' Can not trade a BPI on a port that has been deleted
            Exit Sub
        Else
            _portToBuy.BPI = NewBPI
            ' reinitialize the Port duty to Trade a BPI
            _portToBuy = Nothing
            _portToBuy = New PLCnodePort
            _isDirty = True
        End If
    End Sub
#End Region
#Region "PortRenummberingCode"


    ''' <summary>
    ''' BufferIndex counts from 0 separately on each side, in the Ports order. This class calls it
    ''' from Initialize and again after a port is added through the menu, so every port gets a Kind
    ''' and BufferIndex here.
    ''' </summary>
    Private Sub IndexAllPorts()
        ' index the input and output ports separately
        Dim inputIndex = 0
        Dim outputIndex = 0

        ' loop for every port on the Node
        For Each port As PLCnodePort In Ports
            If port.LeftSide Then
                ' Identify the NODEPORT as an input
                port.Kind = PLCnodePort.portType.input
                ' set the index for an input port description
                port.BufferIndex = inputIndex
                ' increment the index for setting the next input port index
                inputIndex += 1
            Else
                ' Identify the NODEPORT as an output
                port.Kind = PLCnodePort.portType.output
                'apply the index for output buffer
                port.BufferIndex = outputIndex
                outputIndex += 1
            End If
        Next
    End Sub

    ' Currently not called
    Private Function BackTracePortAndRenumberFanOut(ByVal ToPort As PLCnodePort) As Boolean
        '1) Take the Link that goes into ToPort and assign it ToPort's BPI, then renumber the output Port that link comes from
        '2) For every Link leaving that output Port whose BPI differs from ToPort's BPI, renumber the input Port it terminates at
        Try
            ' Get the link just input to the Port number designated
            Dim primaryLink As PLCgraphLink = CType(ToPort.Links.First, PLCgraphLink)
            primaryLink.BPI = ToPort.BPI
            ' Get the Port the primaryLink is associated with
            Dim SourcePort As PLCnodePort = CType(primaryLink.FromPort, PLCnodePort)
            ' Get the Common Parent Node
            Dim TestNode As PLCnode = CType(primaryLink.FromNode, PLCnode)
            Dim sinkNode As PLCnode = CType(primaryLink.ToNode, PLCnode)
            ' Renumber the output port the primaryLink comes from
            TestNode.RenumberPort(False, SourcePort.BufferIndex, ToPort.BPI)
            For Each SecondaryLink As PLCgraphLink In SourcePort.DestinationLinks
                Dim LinkToRenumber As PLCgraphLink = SecondaryLink
                Dim renumberedNode As PLCnode = CType(LinkToRenumber.FromNode, PLCnode)
                Dim renumberedSinkNode As PLCnode = CType(LinkToRenumber.ToNode, PLCnode)
                If SecondaryLink.BPI <> ToPort.BPI Then
                    ' Get the Port the link terminates at
                    Dim SinkPort As PLCnodePort = CType(LinkToRenumber.ToPort, PLCnodePort)
                    ' Get the Common Parent Node
                    Dim sinkParentNode As PLCnode = CType(LinkToRenumber.ToNode, PLCnode)
                    ' Renumber the input port the link terminates at
                    sinkParentNode.RenumberPort(True, SinkPort.BufferIndex, ToPort.BPI)
                End If
            Next
        Catch
            Beep()
        End Try
        Return True
    End Function

    Private Sub DeleteMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim view As GoView = GoContextMenu.FindView(CType(sender, MenuItem))
        If view IsNot Nothing Then
            view.EditDelete()
        End If
    End Sub

    Private Sub CopyMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim view As GoView = GoContextMenu.FindView(CType(sender, MenuItem))
        If view IsNot Nothing Then
            view.EditCopy()
        End If
    End Sub

    Private Sub CutMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim view As GoView = GoContextMenu.FindView(CType(sender, MenuItem))
        If view IsNot Nothing Then
            view.EditCut()
        End If
    End Sub

    Private Sub AddLeftPort_Command(ByVal sender As Object, ByVal e As EventArgs)
        ' The transaction groups the new port into one undoable step named after the command.
        Me.Document.StartTransaction()
        Dim port As GoGeneralNodePort = MakePort(True)
        AddLeftPort(port)
        Me.IndexAllPorts()
        Me.Document.FinishTransaction("Add Left Port")
    End Sub

    Private Sub AddRightPort_Command(ByVal sender As Object, ByVal e As EventArgs)
        Me.Document.StartTransaction()
        Dim port As GoGeneralNodePort = MakePort(False)
        AddRightPort(port)
        Me.IndexAllPorts()
        Me.Document.FinishTransaction("Add Right Port")
    End Sub

    ' finds the input port whose label shows the PortNumber
    Friend Function GetInputPort(ByVal PortNumber As Integer) As PLCnodePort
        ' Matches on label text, not on BPI or index. When nothing matches, a new detached port is
        ' returned, and the beep below flags it if its BPI is negative.
        Dim NodeInput As New PLCnodePort
        Dim msInputPort As String = PortNumber.ToString
        ' loop for every port on the Node
        Try
            For Each Port As GoGeneralNodePort In Ports
                If Port.LeftSide Then
                    If Port.Label.Text = msInputPort Then
                        NodeInput = CType(Port, PLCnodePort)
                        Exit For
                    End If
                End If
            Next
        Catch e As Exception
            Beep()
        End Try

        If NodeInput.BPI < 0 Then
            Beep()
        End If
        Return NodeInput
    End Function

    ' finds the input port that carries the BPI
    Friend Function GetInputPortWith(ByVal BPI As Integer) As PLCnodePort
        ' Ports marked for deletion can match here. When nothing matches, a new detached port is
        ' returned.
        Dim NodeInput As New PLCnodePort
        Try
            ' loop for every port on the Node
            For Each Port As PLCnodePort In Ports
                If Port.LeftSide Then
                    If Port.BPI = BPI Then
                        NodeInput = Port
                        Exit For
                    End If
                End If
            Next
        Catch e As Exception
            Beep()
        End Try
        Return NodeInput
    End Function
    ''' <summary>
    ''' PortNumber is compared with each output's BPI, not with its index or label. When nothing
    ''' matches, a new detached port is returned.
    ''' </summary>
    Friend Function GetOutputPort(ByVal PortNumber As Integer) As PLCnodePort
        Dim NodeOutput As New PLCnodePort
        ' loop for every port on the Node
        For Each Port As PLCnodePort In Ports
            If Not Port.LeftSide Then
                If Port.BPI = PortNumber Then
                    NodeOutput = Port
                    Exit For
                End If
            End If
        Next
        Return NodeOutput
    End Function
    ''' <summary>
    ''' Sets the BPI of the port at the given SideIndex on the chosen side, changing only the first
    ''' match. A negative PortBPI is refused with a beep. Returns False when nothing was renumbered.
    ''' </summary>
    Friend Function RenumberPort(ByVal IsInput As Boolean, ByVal PortIndex As Integer, ByVal PortBPI As Integer) As Boolean
        ' a negative BPI is an error
        Dim RenumedSomething As Boolean = False
        If PortBPI < 0 Then
            Beep()
        Else
            For Each PortBeingRenumberd As PLCnodePort In Ports
                If PortBeingRenumberd.LeftSide Then
                    Try
                        If IsInput AndAlso PortBeingRenumberd.SideIndex = PortIndex Then
                            ' Perform the BPI renumbering here
                            PortBeingRenumberd.BPI = PortBPI
                            If Stealth = False Then
                                ' Stealth nodes keep their old label text, so afterwards the label
                                ' and BPI differ. GetInputPort matches labels while
                                ' GetInputPortWith matches BPIs.
                                PortBeingRenumberd.Label.Text = PortBPI
                            End If
                            RenumedSomething = True
                            Exit For
                        End If
                    Catch IsNotInput As Exception
                        Beep()
                    End Try
                Else
                    Try
                        If Not IsInput AndAlso PortBeingRenumberd.SideIndex = PortIndex Then
                            ' Perform the BPI renumbering here
                            PortBeingRenumberd.BPI = PortBPI
                            If Stealth = False Then
                                PortBeingRenumberd.Label.Text = PortBPI
                            End If
                            RenumedSomething = True
                            Exit For
                        End If
                    Catch IsNotOutput As Exception
                        Beep()
                    End Try
                End If
            Next
        End If
        Return RenumedSomething
    End Function

    ''' <summary>
    ''' Only X is clamped, to LeftBoundary..RightBoundary (50..500 unless changed); Y passes
    ''' through. With the defaults, a drag to X = 620 lands at 500. Left is tested first, so it wins
    ''' if the boundaries cross.
    ''' </summary>
    Public Overrides Function ComputeMove(ByVal origLoc As PointF, ByVal newLoc As PointF) As PointF
        Dim Answer As PointF = newLoc

        If (newLoc.X < _leftBoundary) Then
            Answer.X = _leftBoundary
        ElseIf (newLoc.X > _rightBoundary) Then
            Answer.X = _rightBoundary
        End If

        Return Answer
    End Function

    ''' <summary>
    ''' Renames only on the first placement into a layer, so moving between layers keeps the name.
    ''' </summary>
    Protected Overrides Sub OnLayerChanged(ByVal oldlayer As GoLayer, ByVal newlayer As GoLayer, ByVal mainObject As GoObject)
        MyBase.OnLayerChanged(oldlayer, newlayer, mainObject)
        If (oldlayer Is Nothing) AndAlso (newlayer IsNot Nothing) Then
            Me.Text = Me.MakeUniqueName(Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Compares Text against other PLCnodes in the document. A node not yet in a document treats
    ''' every name as unused.
    ''' </summary>
    Public Function IsUnusedName(ByVal s As String) As Boolean
        If (Me.Document Is Nothing) Then
            Return True
        End If

        Dim n As PLCnode
        Dim obj As GoObject

        For Each obj In Me.Document
            If (obj IsNot Me) Then
                n = Nothing
                If (TypeOf obj Is PLCnode) Then
                    n = CType(obj, PLCnode)
                End If
                If (n IsNot Nothing) AndAlso (n.Text = s) Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' The suffix is always added to the original prefix. If "OR" and "OR 1" exist, the result is
    ''' "OR 2".
    ''' </summary>
    Public Function MakeUniqueName(ByVal prefix As String) As String
        Dim i As Integer = 1
        Dim res As String = prefix
        Do While Not IsUnusedName(res)
            res = String.Format("{0} {1}", prefix, i)
            i += 1
        Loop
        Return res
    End Function

#End Region

End Class
End Namespace
