' A dockable panel that builds a tree of logic I/O items from the diagram controller's device
' data. It shows each item's enabled status as an image, gives each node a hover tooltip, and lets
' items be dragged onto the diagram as a copy. SetDiagramController must be called before
' InitLogicTreeView, UpdateLogicTree or the drag and tooltip handlers run, since they all read
' _diagramController. Each node's Tag holds the LogicIOTreeNodeData that the drag and tooltip
' handlers cast back.
Option Strict On
Option Explicit On
Imports Basler.Utilities

Friend Class LogicTreeView
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Assigned only by SetDiagramController and empty until then.
    ''' </summary>
    Private _diagramController As LogicDiagramController
    ''' <summary>
    ''' Makes the DPI font and item height scaling happen only once. A rebuild would otherwise
    ''' multiply ItemHeight again: at scale 1.5 a height of 16 becomes 24, and a second pass would
    ''' give 36.
    ''' </summary>
    Private _dpiFixesApplied As Boolean

    ''' <summary>
    ''' Set while building the tree to the node whose TreeNodeName is "Input List" and whose
    ''' PointName is "OFFPAGE". It is kept out of the pruning pass and exposed as
    ''' OffPageInputsTreeNode.
    ''' </summary>
    Private _opInputsTreeNode As TreeNode

    Private _IsDisposing As Boolean

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Stores the custom information for the tree node.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Structure TreeNodeDataType
        Public TreeAddress As String
        Public TreeNodeName As String
        Public TreeNodeDisplayName As String
        Public PointName As String
        Public GoObjectName As String
        Public BinaryPointIndex As Integer
        Public Description As String
        Public TreeNodeHasUserLogicString As Boolean
        Public HasUserDescription As Boolean
        Public IsLogicVariable As Boolean

        ''' <summary>
        ''' Copies every field of the item, so the build loop works on a snapshot of the values.
        ''' </summary>
        Public Sub New(ByVal item As DeviceData.LogicIOData.LogicIOItem)
            TreeAddress = item.TreeAddress
            TreeNodeName = item.TreeNodeName
            TreeNodeDisplayName = item.TreeNodeDisplayName
            PointName = item.PointName
            GoObjectName = item.GoObjectName
            BinaryPointIndex = item.BinaryPointIndex
            Description = item.Description
            TreeNodeHasUserLogicString = item.TreeNodeHasUserLogicString
            HasUserDescription = item.HasUserDescription
            IsLogicVariable = item.IsLogicVariable
        End Sub
    End Structure

    ''' <summary>
    ''' Rebuilds the whole tree from the device's LogicIOItems. The first pass adds nodes, and the
    ''' second pass prunes childless placeholder nodes.
    ''' </summary>
    Public Sub InitLogicTreeView()
        Dim newNode As TreeNode
        Dim nodeData As LogicIOTreeNodeData
        Dim logicIOImageIndex As Integer
        Dim logicIOSelectedImageIndex As Integer
        Dim createNodeFlag As Boolean
        Dim disabledFlag As Boolean
        ' Collects the nodes built from items that are not live logic variables (image 0, status
        ' Disabled), so they can be checked for children after every item has been added.
        Dim secondPassList As New Generic.List(Of TreeNode)

        If Not _dpiFixesApplied Then
            uiTreeView.Font = FontUtils.NormalFont
            uiTreeView.ItemHeight = Convert.ToInt32(uiTreeView.ItemHeight * FormUtils.GetScreenDPIScaleFactor(uiTreeView))
            Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi
            Me.Refresh()
            _dpiFixesApplied = True
        End If

        ' Every rebuild starts from an empty tree, so all nodes and tags are created fresh.
        uiTreeView.Nodes.Clear()

        For Each treeItem As DeviceData.LogicIOData.LogicIOItem In _diagramController.DeviceData.LogicIOData.LogicIOItems

            createNodeFlag = True
            disabledFlag = False

            Dim data As New TreeNodeDataType(treeItem)

            Dim nodeText As String = data.TreeNodeDisplayName

            If data.TreeNodeHasUserLogicString Then
                nodeText = nodeText.ReplaceLogicStringID(_diagramController.DeviceData.LogicUserSettings)
            End If


            nodeData = New LogicIOTreeNodeData(data.PointName, data.Description, data.GoObjectName, data.HasUserDescription)

            ' Set the images for the tree node
            If data.GoObjectName <> "NA" AndAlso data.IsLogicVariable AndAlso Not data.PointName.Contains("AUTOLOGIC") Then
                Dim deviceLogicVars = _diagramController.DeviceData.DeviceLogicVariables


                Dim deviceLogicVariable = deviceLogicVars.Item(data.PointName)

                'Assign a status to the treenode
                If deviceLogicVariable.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
                    ' Image indexes: 1 is enabled, 2 is disabled by settings, 3 is disabled by
                    ' style number, 4 is disabled by firmware code value, and 0 is the
                    ' non-variable case below.
                    logicIOImageIndex = 2
                    logicIOSelectedImageIndex = 2
                ElseIf deviceLogicVariable.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
                    logicIOImageIndex = 3
                    logicIOSelectedImageIndex = 3
                ElseIf deviceLogicVariable.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Then
                    logicIOImageIndex = 4
                    logicIOSelectedImageIndex = 4
                Else
                    logicIOImageIndex = 1
                    logicIOSelectedImageIndex = 1
                End If

                nodeData.EnabledStatus = deviceLogicVariable.EnabledStatus

                ' A hidden variable gets no node at all, so it is neither shown nor pruned.
                If deviceLogicVariable.HideTreeViewItem Then
                    createNodeFlag = False
                End If

            Else
                disabledFlag = True
                logicIOImageIndex = 0
                logicIOSelectedImageIndex = 0
                nodeData.EnabledStatus = LogicHelpers.EnabledStatusEnum.Disabled
            End If

            If createNodeFlag Then

                ' Set the node display name to the user logic string if needed.
                newNode = TreeViewHelpers.GetTreeNodeCollection(uiTreeView.Nodes, data.TreeAddress, 0).Add(data.TreeAddress, nodeText, logicIOImageIndex, logicIOSelectedImageIndex)
                newNode.Tag = nodeData

                If disabledFlag Then
                    secondPassList.Add(newNode)
                End If

                ' Keep track of the Input List op codes node for subsequent removal logic.
                If data.TreeNodeName = "Input List" And data.PointName = "OFFPAGE" Then
                    _opInputsTreeNode = newNode
                End If

            End If
        Next treeItem

        ' The list is walked in reverse so that nodes added later are removed first. For example,
        ' a disabled group whose only child is a disabled leaf loses that leaf first, then has no
        ' children and is removed as well.
        For i As Integer = secondPassList.Count - 1 To 0 Step -1
            If secondPassList(i) Is Nothing OrElse secondPassList(i).Nodes.Count <= 0 Then
                ' Wiith the update user logic string changes, some nodes in the list can be children hence checking if the node is a parent to be removed.
                If Not secondPassList(i).Equals(_opInputsTreeNode) Then
                    secondPassList(i).Remove()
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' A rebuild happens only when redrawTree is True; False does nothing.
    ''' </summary>
    Public Sub UpdateLogicTree(ByVal redrawTree As Boolean)

        If redrawTree Then
            ' Whenever new models are loaded always rerender the tree view
            InitLogicTreeView()
        End If

    End Sub

  
    Private Sub uiTreeView_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles uiTreeView.ItemDrag

        ' Dragging is blocked entirely in simulation mode.
        If Not _diagramController.GraphDoc.SimulationMode Then
            Dim selectedNodeData = DirectCast(DirectCast(e.Item, TreeNode).Tag, LogicIOTreeNodeData)

            ' Items that are DisabledByDeviceSettings are not excluded here, so they can still be
            ' dragged along with enabled ones. Disabled, style-number and firmware-code items
            ' cannot.
            If selectedNodeData.EnabledStatus <> LogicHelpers.EnabledStatusEnum.Disabled _
            AndAlso selectedNodeData.EnabledStatus <> LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue _
            AndAlso selectedNodeData.EnabledStatus <> LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
                DoDragDrop(selectedNodeData, DragDropEffects.Copy)
            End If
        End If
    End Sub

    Private _previouslySelectedNode As TreeNode
    Private Sub uiTreeView_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles uiTreeView.MouseMove

        Dim current As TreeNode = uiTreeView.GetNodeAt(e.X, e.Y)
        Dim Description As String

        ' Returns early while the pointer stays over the same node, or stays over empty space, so
        ' the tooltip is not reset on every mouse move.
        If current Is _previouslySelectedNode Then Exit Sub

        _previouslySelectedNode = current

        ' No node is selected 
        If _previouslySelectedNode Is Nothing Then
            ' Display No Tooltip
            If uiToolTip.Active Then
                uiToolTip.Active = False
            End If
            uiToolTip.SetToolTip(uiTreeView, "")
            uiToolTip.Active = True
            Exit Sub
        End If

        Dim data = DirectCast(_previouslySelectedNode.Tag, LogicIOTreeNodeData)
        Description = data.Description

        ' For user descriptions, a disabled status replaces the text with a status message.
        ' Otherwise the logic string IDs in the description are expanded, and any exception falls
        ' back to the "data does not exist" message.
        If data.HasUserDescription Then 'User-defined Description 
            Try
                If data.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
                    Description = String.Format(MLString.ml_string(428, "The {0} logic I/O element is disabled by the current device settings."), data.PointName)
                ElseIf data.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
                    Description = String.Format(MLString.ml_string(429, "The {0} logic I/O element is disabled by the current device style number."), data.PointName)
                ElseIf data.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Then
                    Description = String.Format(MLString.ml_string(430, "The {0} logic I/O element is disabled by the current device embedded firmware selection."), data.PointName)
                Else
                    Description = data.Description.ReplaceLogicStringID(_diagramController.DeviceData.LogicUserSettings)
                End If
            Catch ex As Exception
                Description = String.Format(MLString.ml_string(431, "Point Name '{0}' data does not exist."), data.PointName)
            End Try

        Else 'Default Description
            ' Default descriptions are replaced only for items whose GoDiagramObject is not "NA"
            ' and whose status is one of the three disabled reasons. Every other case keeps the
            ' stored Description.
            If data.GoDiagramObject <> "NA" Then
                If data.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
                    Description = String.Format(MLString.ml_string(428, "The {0} logic I/O element is disabled by the current device settings."), data.PointName)
                ElseIf data.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
                    Description = String.Format(MLString.ml_string(429, "The {0} logic I/O element is disabled by the current device style number."), data.PointName)
                ElseIf data.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Then
                    Description = String.Format(MLString.ml_string(430, "The {0} logic I/O element is disabled by the current device embedded firmware selection."), data.PointName)
                End If
            End If
        End If

        If uiToolTip.Active Then
            uiToolTip.Active = False
        End If

        uiToolTip.SetToolTip(uiTreeView, Description)
        uiToolTip.Active = True
    End Sub

    Friend Sub SetDiagramController(ByVal diagramController As LogicDiagramController)
        _diagramController = diagramController
    End Sub

    ''' <summary>
    ''' Recursively sets the background of every node, at every depth, to green. Leaf nodes end the
    ''' recursion.
    ''' </summary>
    Private Sub UpdateTreeNodes(ByVal nodes As TreeNodeCollection)
        For Each tn As TreeNode In nodes
            tn.BackColor = Color.Green
            If tn.Nodes.Count = 0 Then Continue For
            UpdateTreeNodes(tn.Nodes)
        Next
    End Sub

    Public ReadOnly Property OffPageInputsTreeNode As TreeNode
        Get
            Return _opInputsTreeNode
        End Get
    End Property

  
    ''' <summary>
    ''' A plain flag that is set from outside and never read inside this class.
    ''' </summary>
    Public Property IsDisposing As Boolean
        Get
            Return _IsDisposing
        End Get
        Set(value As Boolean)
            _IsDisposing = value
        End Set
    End Property

End Class
