Imports Basler.IXSATRO.FrameWork.MultilanguageExtension
Imports Basler.IXSATRO.FrameWork.NonRGraphicsID

''' <summary>
''' Docking panel that lists the device's logic inputs and outputs. SetLogicSetup must be called
''' before InitLogicTreeView, because loading and enable checks both read _logicSetup.
''' </summary>
Public Class LogicTreeView

    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

#Region " Public Properties "

    ''' <summary>
    ''' returns the Off Page Inputs tree node for the Off Page Block Form
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property OffPageInputsTreeNode() As TreeNode
        Get
            Return _opInputsTreeNode
        End Get
    End Property

#End Region

#Region " Public Functions "

    ''' <summary>
    ''' Rebuilds the tree from scratch on every call. Disabled nodes are removed only after every
    ''' row is added, so a disabled parent still has its children attached when it is checked.
    ''' </summary>
    Public Sub InitLogicTreeView()
        Dim LogicTreeViewData As List(Of TreeNodeDataType) = LoadTreeViewData()
        Dim DisabledTreeNodes As New List(Of TreeNode)
        uiTreeView.Nodes.Clear()
        Dim itemCounter As Integer = 0

        For itemCounter = 0 To LogicTreeViewData.Count - 1
            Dim currentNode As TreeNode
            Dim showTreeNode As Boolean = True
            Dim disabledElement As Boolean = False
            Dim currentData As TreeNodeDataType = LogicTreeViewData(itemCounter)
            Dim displayText As String = currentData.TreeNodeDisplayName

            Dim tempTreeNodeData As New LogicIOTreeNodeData(currentData.PointName, _
                                                            currentData.Description, _
                                                            currentData.GoObjectName, _
                                                            currentData.UserChangeableDescription)

            Dim startIconIndex As Integer
            Dim endIconIndex As Integer


            '---------------------------------------------------------------------------------------------
            'Modified code to do something when the goObjectName = "NA"
            'if 2 are combined due to only 1 "i" in PCMv then the extra one doesn't have its own cell
            'in the database which then appears as HTML.  This should fix that.

            If (currentData.GoObjectName <> "NA" _
                AndAlso currentData.IsLogicVariable _
                AndAlso Not currentData.PointName.Contains("AUTOLOGIC")) Then

                ' Only rows that are logic variables, have a GoObjectName other than "NA" and have
                ' no "AUTOLOGIC" in the point name reach this lookup by PointName.
                Dim thisEnabledLogicVariable As DeviceLogicVariableList.DeviceLogicVariableItem
                thisEnabledLogicVariable = Me._logicSetup.DeviceLogicVariableList.Item(currentData.PointName)

                'Now update the text to be displayed based on if it is enabled/disabled by the device
                'And also if it should be hidden based on the ACSelect
                If thisEnabledLogicVariable.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then
                    ' Icon indices: 0 for rows outside the lookup, 1 enabled, 2 disabled by device
                    ' settings, 3 by style number, 4 by PLCCC value. The start and end indices are
                    ' equal, so the icon does not change when the node is selected.
                    startIconIndex = 2
                    endIconIndex = 2
                ElseIf thisEnabledLogicVariable.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                    startIconIndex = 3
                    endIconIndex = 3
                ElseIf thisEnabledLogicVariable.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Then
                    startIconIndex = 4
                    endIconIndex = 4
                Else
                    startIconIndex = 1
                    endIconIndex = 1
                End If

                tempTreeNodeData.EnabledStatus = thisEnabledLogicVariable.EnabledStatus

                If thisEnabledLogicVariable.HideTreeViewItem = True Then
                    ' Hidden items are never added, so they are not in DisabledTreeNodes and need
                    ' no removal.
                    showTreeNode = False
                End If

            Else
                ' Group headers and "NA" rows are marked Disabled. This blocks dragging and queues
                ' them for removal if they end up with no children.
                disabledElement = True
                startIconIndex = 0
                endIconIndex = 0
                tempTreeNodeData.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled
            End If

            If showTreeNode = True Then
                'This method of adding the nodes works if the TreeView is listed in alphabetical order
                'by ndoeText NOT nodeName.  If this changes than this needs to be changed to recursively
                'add the nodes through the path listed in nodetext.  Or you could order by nodeName 
                'then look at the code in TreeViewHelpers.GetTreeNodeCollection()

                Dim currentTreeNodeCollection As TreeNodeCollection
                ' LoadTreeViewData orders rows by TreeAddress, which the note above relies on to
                ' add parents before their children.
                currentTreeNodeCollection = Basler.Utilities.TreeViewHelpers.GetTreeNodeCollection _
                                            (Me.uiTreeView.Nodes, currentData.TreeAddress, 0)
                'Now add the new node in the case the gets here that it doesn't exist
                currentNode = currentTreeNodeCollection.Add(currentData.TreeAddress, displayText, startIconIndex, endIconIndex)

                ' ItemDrag and MouseMove cast Tag straight to LogicIOTreeNodeData, so every node
                ' added must carry one.
                currentNode.Tag = tempTreeNodeData

                If disabledElement = True Then
                    DisabledTreeNodes.Add(currentNode)
                End If

                ' This node is kept even when it is disabled and empty, so the Off Page Block Form
                ' always has it through OffPageInputsTreeNode.
                If (currentData.TreeNodeName = "Input List" And currentData.PointName = "OFFPAGE") Then
                    _opInputsTreeNode = currentNode
                End If
            End If
        Next

        'Remove all of the disabled nodes from the tree view that do not have child nodes under them
        For index As Integer = DisabledTreeNodes.Count - 1 To 0 Step -1
            Dim disabledNode As TreeNode = DisabledTreeNodes(index)
            ' Nodes are checked in reverse insertion order, so children are tested and removed
            ' before their parent. A disabled parent whose children are all removed in this loop
            ' is removed as well.
            If disabledNode.Nodes Is Nothing OrElse disabledNode.Nodes.Count <= 0 Then
                If Not disabledNode.Equals(_opInputsTreeNode) Then
                    disabledNode.Remove()
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' When redrawTree is False this does nothing.
    ''' </summary>
    Public Sub UpdateLogicTree(ByVal redrawTree As Boolean)
        If redrawTree = True Then
            'Reload the whole tree in case any elements were added/removed in an offpage block
            InitLogicTreeView()
        End If
    End Sub

#End Region

#Region " Logic Tree Data Reading "

#Region " Structure TreeViewDataType "

    ''' <summary>
    ''' One row of the LogicInputsOutputs table.
    ''' </summary>
    Protected Structure TreeNodeDataType
        Public TreeAddress As String
        Public TreeNodeName As String
        Public TreeNodeDisplayName As String
        Public PointName As String
        Public GoObjectName As String
        Public BinaryPointIndex As Integer
        Public Description As String
        Public UserChangeableDescription As Boolean
        Public IsLogicVariable As Boolean
    End Structure

#End Region

    ''' <summary>
    ''' Reads every row of LogicInputsOutputs sorted by TreeAddress. The first failure discards the
    ''' partly built list.
    ''' </summary>
    Private Function LoadTreeViewData() As List(Of TreeNodeDataType)
        Dim TreeViewData As New List(Of TreeNodeDataType)
        Dim TreeNodeData As TreeNodeDataType
        Dim descID As Integer
        Dim reader As IDataReader

        Try
            Using mainDatabase As New DataLibrary.MainDatabase(_logicSetup.DatabasePathandName)


                reader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableOrderedCommand("LogicInputsOutputs", "TreeAddress"))

                Using reader
                    While reader.Read()
                        TreeNodeData = New TreeNodeDataType
                        TreeNodeData.TreeAddress = reader("TreeAddress").ToString()
                        TreeNodeData.GoObjectName = reader("GoObjectName").ToString()
                        ' These fields are converted implicitly from strings. A value that does
                        ' not parse throws, and the whole load fails.
                        TreeNodeData.BinaryPointIndex = reader("BinaryPointIndex").ToString()
                        TreeNodeData.UserChangeableDescription = reader("UserChangeableDescription").ToString()
                        TreeNodeData.IsLogicVariable = reader("IsLogicVariable").ToString()
                        TreeNodeData.PointName = reader("PointName").ToString()

                        TreeNodeData.TreeNodeName = reader("TreeNodeName").ToString()

                        descID = reader("TreeNodeNameID").ToString()

                        ' An ID of -1 or -99 means no multilanguage string, so the raw
                        ' TreeNodeName text is shown.
                        If descID = -1 Or descID = -99 Then
                            TreeNodeData.TreeNodeDisplayName = reader("TreeNodeName").ToString()
                        Else
                            TreeNodeData.TreeNodeDisplayName = _logicSetup.DatabaseStrings.GetMLString(reader("TreeNodeNameID").ToString())
                        End If

                        descID = reader("DescriptionID").ToString()

                        ' The same -1 and -99 rule applies to the description, which falls back to
                        ' the Description column.
                        If descID = -1 Or descID = -99 Then
                            TreeNodeData.Description = reader("Description").ToString()
                        Else
                            'Here we use the strings that were read in from the.mdb file so the 
                            'customers descriptions can be used instead of the Basler ones
                            TreeNodeData.Description = _logicSetup.DatabaseStrings.GetMLString(reader("DescriptionID").ToString())
                        End If
                        TreeViewData.Add(TreeNodeData)
                    End While
                End Using


            End Using
        Catch ex As Exception
            ' The original error is kept as the inner exception.
            Throw New Exception(ml_string(315, "Logic Load Tree Data Error"), ex)
        End Try

        Return TreeViewData

    End Function

#End Region

#Region " Miscellaneous Tree View Functions "

    Private Sub UpdateTreeNodes(ByVal nodes As TreeNodeCollection)

        For Each currentNode As TreeNode In nodes
            currentNode.BackColor = System.Drawing.Color.Green
            If currentNode.Nodes.Count <> 0 Then
                UpdateTreeNodes(currentNode.Nodes)
            End If
        Next

    End Sub

#End Region


#Region " Events "

    Private Sub uiTreeView_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles uiTreeView.ItemDrag
        Dim tempNode As TreeNode
        Dim tempTNData As LogicIOTreeNodeData
        tempNode = DirectCast(e.Item, TreeNode)
        tempTNData = DirectCast(tempNode.Tag, LogicIOTreeNodeData)
        ' Items disabled by device settings can still be dragged. Only Disabled, PLCCC-value and
        ' style-number items are blocked.
        If tempTNData.EnabledStatus _
            <> LogicHelpers.LogicElementEnabledStatusEnum.Disabled AndAlso _
            tempTNData.EnabledStatus _
            <> LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue AndAlso _
            tempTNData.EnabledStatus _
            <> LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
            ' The node data itself is the drag payload, offered as a copy.
            Me.DoDragDrop(tempTNData, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' The node the last tooltip was built for. MouseMove fires on every pixel, so the tooltip is
    ''' rebuilt only when the pointer reaches a different node or leaves the nodes.
    ''' </summary>
    Dim HoverTreeNode As TreeNode

    Private Sub uiTreeView_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uiTreeView.MouseMove
        'VB.NET doesn't have a tooltip for treeview items.  The way to implement it is to change the tooltip for the form
        'as your moseing across the treeview to match the treenode.
        Dim newHoverTreeNode As TreeNode = Me.uiTreeView.GetNodeAt(e.X, e.Y)
        If newHoverTreeNode Is Me.HoverTreeNode Then
            'we have already processed this node
            Exit Sub
        End If
        Me.HoverTreeNode = newHoverTreeNode

        If HoverTreeNode Is Nothing Then
            'mouse was not over a node or else mouse moved off of nodes
            'clear any tooltip there
            If Me.uiToolTip.Active Then
                Me.uiToolTip.Active = False
            End If
            Me.uiToolTip.SetToolTip(Me.uiTreeView, "")
            Me.uiToolTip.Active = True
        Else
            'mouse hovered over a new node, display the tree description
            'note get the tool tip from the logic Description.mdb database

            Dim tempNode As TreeNode
            Dim tempTNData As LogicIOTreeNodeData
            Dim tempDesc As String

            tempNode = DirectCast(HoverTreeNode, TreeNode)
            tempTNData = DirectCast(tempNode.Tag, LogicIOTreeNodeData)

            tempDesc = tempTNData.Description

            ' User-changeable descriptions come from LogicDescriptions by PointName, but disabled
            ' states replace them with a fixed message. Any failure, such as a missing PointName,
            ' shows a "does not exist" message instead.
            If tempTNData.UserChangeableDescription = True Then
                Try

                    If tempTNData.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then
                        tempDesc = String.Format(ml_string(472, "The {0} logic I/O element is disabled by the current device settings."), tempTNData.PointName)
                    ElseIf tempTNData.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                        tempDesc = String.Format(ml_string(477, "The {0} logic I/O element is disabled by the current device style number."), tempTNData.PointName)
                    ElseIf tempTNData.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Then
                        tempDesc = String.Format(ml_string(478, "The {0} logic I/O element is disabled by the current device embedded firmware selection."), tempTNData.PointName)
                    Else
                        tempDesc = _logicSetup.LogicDescriptions.Item(tempTNData.PointName).Description
                    End If

                Catch ex As Exception
                    tempDesc = String.Format(ml_string(337, "Point Name '{0}' data does not exist."), tempTNData.PointName)
                End Try
            ElseIf tempTNData.GoDiagramObject <> "NA" Then

                If tempTNData.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then
                    tempDesc = String.Format(ml_string(472, "The {0} logic I/O element is disabled by the current device settings."), tempTNData.PointName)
                ElseIf tempTNData.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                    tempDesc = String.Format(ml_string(477, "The {0} logic I/O element is disabled by the current device style number."), tempTNData.PointName)
                ElseIf tempTNData.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Then
                    tempDesc = String.Format(ml_string(478, "The {0} logic I/O element is disabled by the current device embedded firmware selection."), tempTNData.PointName)
                End If

            End If

            If Me.uiToolTip.Active Then
                Me.uiToolTip.Active = False
            End If
            Me.uiToolTip.SetToolTip(Me.uiTreeView, tempDesc)
            Me.uiToolTip.Active = True
        End If
    End Sub

#End Region

#Region " Variables "

    Private _logicSetup As LogicSetup

    Private _opInputsTreeNode As TreeNode
    Private _isDisposing As Boolean

#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Set to True by Dispose before the base dispose runs, so other code can tell the panel is
    ''' closing.
    ''' </summary>
    Public Property IsDisposing() As Boolean
        Get
            Return _isDisposing
        End Get
        Set(ByVal value As Boolean)
            _isDisposing = value
        End Set
    End Property
#End Region

#Region " Save/Load File Functionality "

    Friend Sub SetLogicSetup(ByVal logicSetup As LogicSetup)
        _logicSetup = logicSetup
    End Sub
#End Region

End Class
