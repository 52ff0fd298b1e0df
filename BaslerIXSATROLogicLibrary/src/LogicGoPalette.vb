' Shows the logic function blocks that belong to the active view, either as a Go diagram palette
' or as a tree view. Users switch between the two views with a view menu, and dragging from the
' tree starts a copy drag-and-drop. ActivatePaletteLayer cancels and waits out any running fill,
' resets the palette document and starts the BackgroundWorker. The worker's DoWork builds the
' palette blocks and then the tree; the tree part is marshalled to the UI thread, and
' RunWorkerCompleted ends the update. UpdateLogicFunctionStatus refreshes enabled and usage status
' in place, or starts a full rebuild. SetLogicSetup must be called before any of these, because
' they all read _logicSetup.
Imports Basler.IXSATRO.LogicLibrary.LogicFunctions
Public Class LogicGoPalette

#Region "Events"
    ''' <summary>
    ''' These delegates let the matching methods re-invoke themselves on the UI thread through
    ''' Control.Invoke. This one carries the DoWorkEventArgs so that the re-entered call can still
    ''' set Cancel.
    ''' </summary>
    Private Delegate Sub InitLogicElementsTreeListDelegate(ByVal e As System.ComponentModel.DoWorkEventArgs)
    Private Delegate Sub HideMenuToolBarDelegate()   
    Private Delegate Sub ClearTreeViewDelegate()
#End Region

#Region "Member Variables"
    ''' <summary>
    ''' Set by ActivatePaletteLayer and read by the worker to filter elements through
    ''' ViewIDIncludedInViewIDRange. UpdateLogicFunctionStatus reuses it when it redraws.
    ''' </summary>
    Private _activeViewIDNumber As Int32
    Private _logicSetup As LogicSetup
    ''' <summary>
    ''' Width of the widest block added during the last fill; the palette grid cell width is set to
    ''' this value plus 12.
    ''' </summary>
    Private _logicElementMaxWidth As Single
    ''' <summary>
    ''' Decides whether the tree view is built and updated. It starts True and is cleared by the
    ''' constructor when there is no view menu, or by ActivatePaletteLayer when the element tree
    ''' list is empty. Nothing here sets it back to True.
    ''' </summary>
    Private _logicElementsView As Boolean = True
#End Region

    ''' <summary>
    ''' The palette and the tree both fill the same area, and the tree starts hidden, so the palette
    ''' is the initial view.
    ''' </summary>
    Public Sub New(ByVal showViewMenu As Boolean)
        
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.uiGoPalette.Dock = DockStyle.Fill
        Me.uiTreeView.Dock = DockStyle.Fill
        Me.uiTreeView.Visible = False

        ' Without the view menu the user could never reach the tree, so tree building is switched
        ' off as well.
        If Not showViewMenu Then
            Me.uiViewMenuToolBar.Visible = False
            _logicElementsView = False
        End If

    End Sub

#Region " Public Methods "

    Public Sub ActivatePaletteLayer(ByVal viewIDNumber As Int32)

        ' RunWorkerAsync throws if the worker is still busy, so this loop asks it to cancel and
        ' waits. DoEvents pumps messages so that RunWorkerCompleted and the worker's Invoke calls
        ' can run on this UI thread. Without it, the worker would block on Invoke while this
        ' thread waits on it.
        While Me.ActivatePaletteLayerTask.IsBusy
            'Cancel background worker
            If (Not Me.ActivatePaletteLayerTask.CancellationPending) Then
                Me.ActivatePaletteLayerTask.CancelAsync()
            End If
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While

        ' An empty tree list means there is nothing to show in tree form, so the view menu is
        ' hidden and tree building stops for this instance.
        If _logicElementsView Then
            If Me._logicSetup.LogicElements.ElementsTreeList.Count = 0 Then
                HideMenuToolBar()
                _logicElementsView = False
            End If
        End If

        _activeViewIDNumber = viewIDNumber

        'Clear out existing palette
        Me.uiGoPalette.Document = New Northwoods.Go.GoDocument()
        Me.uiGoPalette.Enabled = False
        Me.uiGoPalette.BeginUpdate()
        Me.uiBusyLabel.Visible = True
        Me.uiBusyLabel.Refresh()

        'Fill in palette with logic element function blocks
        Me.ActivatePaletteLayerTask.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Passing True rebuilds the palette asynchronously for the stored view. Passing False walks
    ''' the blocks already in the document and updates their status in place.
    ''' </summary>
    Public Sub UpdateLogicFunctionStatus(ByVal redrawPalette As Boolean)

        If (redrawPalette) Then
            ActivatePaletteLayer(_activeViewIDNumber)
            Return
        End If

        'Check status of logic function blocks
        Dim hiddenBlocks As New List(Of Northwoods.Go.GoObject)
        For Each goObj As Northwoods.Go.GoObject In Me.uiGoPalette.Document
            ' Counters take their enabled status from the component table, then become disabled by
            ' usage once the count for their element name reaches the total available. For
            ' example, with 4 counters in total, a count of 4 disables the block and a count of 3
            ' enables it. Any exception during the lookup also disables it.
            If (TypeOf (goObj) Is LogicComponents.Counter) Then
                CheckLogicComponentStatus(goObj)
                Dim counterBlock As LogicComponents.Counter = DirectCast(goObj, LogicComponents.Counter)
                Try
                    Dim usageCount As Int32 = _logicSetup.GraphDoc.BeanCounter.NodeTracker.GetNodeCount(counterBlock.ElementName)
                    If (usageCount = _logicSetup.GraphDoc.BeanCounter.LogicCounterTimerData.TotalCountersAvailable) Then
                        counterBlock.SetDisabledByUsage(True, True)
                    Else
                        counterBlock.SetDisabledByUsage(False, True)
                    End If
                Catch ex As Exception
                    counterBlock.SetDisabledByUsage(True, True)
                End Try
            ElseIf (TypeOf (goObj) Is LogicComponents.LogicTimer) Then
                CheckLogicComponentStatus(goObj)
                Dim timerBlock As LogicComponents.LogicTimer = DirectCast(goObj, LogicComponents.LogicTimer)
                Try
                    Dim usageCount As Int32 = _logicSetup.GraphDoc.BeanCounter.NodeTracker.GetLogicTimerCount
                    If (usageCount = _logicSetup.GraphDoc.BeanCounter.LogicCounterTimerData.TotalTimersAvailable) Then
                        timerBlock.SetDisabledByUsage(True, True)
                    Else
                        timerBlock.SetDisabledByUsage(False, True)
                    End If
                Catch ex As Exception
                    timerBlock.SetDisabledByUsage(True, True)
                End Try
            ElseIf (TypeOf (goObj) Is LogicComponents.LogicPriorityLatch) Then
                CheckLogicComponentStatus(goObj)
                Dim latchBlock As LogicComponents.LogicPriorityLatch = DirectCast(goObj, LogicComponents.LogicPriorityLatch)
                Try
                    Dim usageCount As Int32 = _logicSetup.GraphDoc.BeanCounter.NodeTracker.GetLogicLatchCount
                    If (usageCount = _logicSetup.LogicSetupData.LogicLatchesAvailable) Then
                        latchBlock.SetDisabledByUsage(True, True)
                    Else
                        latchBlock.SetDisabledByUsage(False, True)
                    End If
                Catch ex As Exception
                    latchBlock.SetDisabledByUsage(True, True)
                End Try
            ElseIf (TypeOf (goObj) Is IObjectEnabledStatus) Then
                If (TypeOf (goObj) Is LogicFunctionBlock) Then
                    Dim logicFunction As LogicFunctionBlock = DirectCast(goObj, LogicFunctionBlock)
                    'Check the logic function status - hidden blocks are removed after the loop
                    If Not (CheckLogicFunctionStatus(logicFunction)) Then
                        hiddenBlocks.Add(logicFunction)
                    End If
                Else
                    CheckLogicComponentStatus(goObj)
                End If
            End If
        Next
        For Each hiddenBlock As Northwoods.Go.GoObject In hiddenBlocks
            Me.uiGoPalette.Document.Remove(hiddenBlock)
        Next

        'Clear selection
        Me.uiGoPalette.Selection.Clear()

        'Update the logic element tree view items
        If (_logicElementsView) Then
            UpdateLogicElementTreeView(Me.uiTreeView.Nodes)
        End If

    End Sub

#End Region

#Region " Background Worker Events "

    ''' <summary>
    ''' Runs on the worker thread. InitLogicGoPalette adds blocks to the Go document from this
    ''' thread while BeginUpdate is held, and the tree build is marshalled to the UI thread by
    ''' Invoke.
    ''' </summary>
    Private Sub ActivatePaletteLayerTask_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ActivatePaletteLayerTask.DoWork

        'Init the logic palette
        InitLogicGoPalette(e)

        'Update the logic palette tree view
        If (_logicElementsView) Then
            InitLogicElementsTreeList(e)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the worker ends. The palette is re-enabled only when there was
    ''' no error, so a cancelled run, which has no error, leaves the palette enabled with only the
    ''' blocks added before the stop. An error is rethrown wrapped after the busy label is hidden.
    ''' </summary>
    Private Sub ActivatePaletteLayerTask_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ActivatePaletteLayerTask.RunWorkerCompleted
        Me.uiGoPalette.EndUpdate()
        Me.uiGoPalette.Enabled = (e.Error Is Nothing)
        Me.uiBusyLabel.Visible = False
        If (e.Error IsNot Nothing) Then
            Throw New InvalidOperationException("The logic palette could not be filled.", e.Error)
        End If
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' InvokeRequired is checked on the dock control, and the method calls itself again on that
    ''' control's thread to hide the toolbar.
    ''' </summary>
    Private Sub HideMenuToolBar()
        If (Me.barDockControlTop.InvokeRequired) Then
            Me.barDockControlTop.Invoke(New HideMenuToolBarDelegate(AddressOf HideMenuToolBar))
        Else
            Me.uiViewMenuToolBar.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Centers the busy label over the palette. For example, a palette with Left 0 and Width 300
    ''' and a label 100 wide gives a label Left of 0 + (300 - 100) / 2 = 100.
    ''' </summary>
    Private Sub LogicGoPalette_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiGoPalette.Resize
        Me.uiBusyLabel.Left = CInt(Me.uiGoPalette.Left + ((Me.uiGoPalette.Width - Me.uiBusyLabel.Width) / 2))
        Me.uiBusyLabel.Top = CInt(Me.uiGoPalette.Top + ((Me.uiGoPalette.Height - Me.uiBusyLabel.Height) / 2))
    End Sub

    ''' <summary>
    ''' Sorting None keeps blocks in insertion order, which is the ElementOrder used by
    ''' InitLogicGoPalette. Removing the rubber-band tool together with MaximumSelectionCount 1
    ''' limits the user to picking one block. The 80-wide cell is only a starting value, because
    ''' each fill replaces it.
    ''' </summary>
    Private Sub LogicGoPalette_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.uiGoPalette.DocScale = 0.7F
        Me.uiGoPalette.GridCellSize = New SizeF(80, 70)
        Me.uiGoPalette.Sorting = SortOrder.None
        Me.uiGoPalette.MaximumSelectionCount = 1
        Me.uiGoPalette.ReplaceMouseTool(GetType(Northwoods.Go.GoToolRubberBanding), Nothing)
    End Sub

    ''' <summary>
    ''' Only changes carrying hint 902 are handled; all other document changes are ignored here.
    ''' </summary>
    Private Sub uiGoPalette_DocumentChanged(ByVal sender As Object, ByVal e As Northwoods.Go.GoChangedEventArgs) Handles uiGoPalette.DocumentChanged
        'Set the minimum width of the logic function title lines
        If (e.Hint = 902) Then
            If TypeOf (e.Object) Is LogicComponents.LogicBlocksBase Then
                DirectCast(e.Object, LogicComponents.LogicBlocksBase).DrawTitleLines(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Group nodes are tagged DisabledByPLCCCValue, so they can never be dragged, and used elements
    ''' are painted DarkGray, so they are refused as well. DisabledByDeviceSettings is not in the
    ''' excluded list. The node's data object is the drag payload, with the Copy effect.
    ''' </summary>
    Private Sub uiTreeView_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles uiTreeView.ItemDrag
        ' Set the drag node and initiate the DragDrop
        Dim moveTreeNode As TreeNode = DirectCast(e.Item, TreeNode)
        Dim treeNodeData As LogicElementTreeNodeData = DirectCast(moveTreeNode.Tag, LogicElementTreeNodeData)
        If (treeNodeData.EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.Disabled AndAlso _
            treeNodeData.EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue AndAlso _
            treeNodeData.EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber _
            AndAlso moveTreeNode.BackColor <> Color.DarkGray) Then
            Me.DoDragDrop(treeNodeData, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' The two menu items act like radio buttons: checking one shows its view and unchecks the
    ''' other. A click that unchecks the current item checks it again, so one view always stays
    ''' selected.
    ''' </summary>
    Private Sub ViewMenuLogicPalette_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ViewMenuLogicPalette.ItemClick
        If (Me.ViewMenuLogicPalette.Checked) Then
            Me.uiGoPalette.Visible = True
            Me.uiTreeView.Visible = False
            Me.ViewMenuLogicTree.Checked = False
        Else
            Me.ViewMenuLogicPalette.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the palette menu handler, for the tree view.
    ''' </summary>
    Private Sub ViewMenuLogicTree_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ViewMenuLogicTree.ItemClick
        If (Me.ViewMenuLogicTree.Checked) Then
            Me.uiTreeView.Visible = True
            Me.uiGoPalette.Visible = False
            Me.ViewMenuLogicPalette.Checked = False
        Else
            Me.ViewMenuLogicTree.Checked = True
        End If
    End Sub

#End Region

#Region " Friend Sub Routines "

    ''' <summary>
    ''' Reads straight through to the counter and timer data, so the result is only valid after
    ''' SetLogicSetup.
    ''' </summary>
    Friend Function GetAvailableCounters() As Integer
        Return _logicSetup.GraphDoc.BeanCounter.LogicCounterTimerData.AvailableCounters
    End Function

    Friend Function GetAvailableTimers() As Integer
        Return _logicSetup.GraphDoc.BeanCounter.LogicCounterTimerData.AvailableTimers
    End Function

    ''' <summary>
    ''' Must be called before ActivatePaletteLayer or UpdateLogicFunctionStatus, because both
    ''' dereference this setup.
    ''' </summary>
    Friend Sub SetLogicSetup(ByVal logicSetup As LogicSetup)
        _logicSetup = logicSetup
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' A key containing commas is cut to its first part before the lookup, so "A,B" looks up "A".
    ''' The status is written only when it differs from the component's current status.
    ''' </summary>
    Private Sub CheckLogicComponentStatus(ByVal obj As Northwoods.Go.GoObject)
        Dim LogicComponent As IObjectEnabledStatus = DirectCast(obj, IObjectEnabledStatus)
        Dim logicComponentKey As String = LogicComponent.GetKeyData()
        If (logicComponentKey.Contains(",")) Then
            logicComponentKey = logicComponentKey.Split(","c)(0)
        End If
        Dim enabledStatus As LogicHelpers.LogicElementEnabledStatusEnum = _logicSetup.LogicComponents(logicComponentKey).EnabledStatus
        If (enabledStatus <> LogicComponent.EnabledStatus) Then
            LogicComponent.SetEnabledStatus(enabledStatus, True)
        End If
    End Sub

    ''' <summary>
    ''' Clears the tree on the UI thread, re-invoking itself when called from another thread.
    ''' </summary>
    Private Sub ClearTreeView()
        If (Me.uiTreeView.InvokeRequired) Then
            Me.uiTreeView.Invoke(New ClearTreeViewDelegate(AddressOf ClearTreeView))
        Else
            Me.uiTreeView.Nodes.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Returns False for blocks marked HideFunctionBlock, and the caller drops those. Otherwise it
    ''' syncs the enabled status and disables by usage as soon as any node exists under the
    ''' "name:version" key. For example, if "X:2" has a count of 1, the block is disabled by usage.
    ''' In that case it returns True.
    ''' </summary>
    Private Function CheckLogicFunctionStatus(ByVal logicFunction As LogicFunctionBlock) As Boolean
        ' Set the enabled status based on the logic element file
        Dim logicFunctionElementName As String = logicFunction.ElementName

        If (_logicSetup.LogicElements.Item(logicFunctionElementName, logicFunction.Version).HideFunctionBlock) Then
            'This function block segment is a child segment in a jointed function block - don't display
            Return False
        End If

        Dim enabledStatus As LogicHelpers.LogicElementEnabledStatusEnum = _
             _logicSetup.LogicElements.Item(logicFunctionElementName, logicFunction.Version).EnabledStatus

        If (enabledStatus <> logicFunction.EnabledStatus) Then
            logicFunction.SetEnabledStatus(enabledStatus, True)
        End If

        ' Set the disabled by usage status (flag to disable USED logic functions that can only be used ONCE)
        Dim usageCount As Int32 = _logicSetup.GraphDoc.BeanCounter.NodeTracker.GetNodeCount(String.Format("{0}:{1}", logicFunction.ElementName, logicFunction.Version))
        If (usageCount = 0) Then
            logicFunction.SetDisabledByUsage(False, True)
        Else
            logicFunction.SetDisabledByUsage(True, True)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Walks ElementOrder, keeps only elements whose view ID range includes the active view, and
    ''' adds the visible blocks while tracking the widest one. Cancellation is checked after each
    ''' element, so a stop leaves a partial palette.
    ''' </summary>
    Private Sub InitLogicGoPalette(ByVal e As System.ComponentModel.DoWorkEventArgs)

        ' Cycle through the logic element function block ID ranges and databases
        ' Initialize the function block palette and update with logic element information
        _logicElementMaxWidth = 0
        Dim logicElementOrder As List(Of LogicElementList.LogicElementOrderItem) = _logicSetup.LogicElements.ElementOrder
        For idx As Int32 = 0 To logicElementOrder.Count - 1
            Dim logicElementOrderTableItem As LogicElementList.LogicElementOrderItem = logicElementOrder(idx)
            Dim logicElement As LogicElementList.LogicElement = _logicSetup.LogicElements.Item(logicElementOrderTableItem.ElementName, logicElementOrderTableItem.Version)
            If (LogicHelpers.ViewIDIncludedInViewIDRange(_activeViewIDNumber, logicElement.ViewIDField)) Then
                'Instantiate a logic function object and add to the palette
                Dim logicFunctionBlock As New LogicFunctionBlock(logicElement.LogicElementData)
                'Check the logic function status - if true, insert the new logic function
                If (CheckLogicFunctionStatus(logicFunctionBlock)) Then
                    'Adjust the logic block width 
                    _logicElementMaxWidth = Math.Max(_logicElementMaxWidth, logicFunctionBlock.Width)
                    Me.uiGoPalette.Document.Add(logicFunctionBlock)
                End If
            End If
            If (Me.ActivatePaletteLayerTask.CancellationPending) Then
                e.Cancel = True
                Exit For
            End If
        Next

        'Set the adjusted logic block width 
        Me.uiGoPalette.GridCellSize = New SizeF(_logicElementMaxWidth + 12, 70)


    End Sub

    ''' <summary>
    ''' When called from the worker, this re-invokes itself, so the whole tree build runs on the UI
    ''' thread while the worker waits for Invoke to return.
    ''' </summary>
    Private Sub InitLogicElementsTreeList(ByVal e As System.ComponentModel.DoWorkEventArgs)
        If (Me.uiTreeView.InvokeRequired) Then
            Me.uiTreeView.Invoke(New InitLogicElementsTreeListDelegate(AddressOf InitLogicElementsTreeList), e)
            Return
        End If

        Dim elementsTreeList As List(Of LogicElementList.LogicElementTreeListItem) = _logicSetup.LogicElements.ElementsTreeList
        Dim treeNodesWithChildren As New List(Of TreeNode)
        ' Declared outside the loop; every branch that creates node data also sets both indices
        ' before a node is added.
        Dim imageListIndex, selectedImageIndex As Int32

        ClearTreeView()

        For idx As Int32 = 0 To elementsTreeList.Count - 1
            ' Set the enabled status based on the logic element file
            Dim treeNodeData As LogicElementTreeNodeData = Nothing
            Dim hasChildren As Boolean = False
            Dim usageCount As Int32 = 0
            Dim elementsTreeListItem As LogicElementList.LogicElementTreeListItem = elementsTreeList(idx)
            ' Items named "NA" become group nodes with image 0. Any group whose tree address is
            ' not "0" is remembered so that it can be pruned later if it stays empty.
            If elementsTreeListItem.ElementName <> "NA" Then
                Dim logicElement As LogicElementList.LogicElement = _logicSetup.LogicElements.Item(elementsTreeListItem.ElementName, elementsTreeListItem.Version)
                'Check the logic element's view ID range - make sure it's included in the current view ID (PSB,CTL,IO)
                If (LogicHelpers.ViewIDIncludedInViewIDRange(_activeViewIDNumber, logicElement.ViewIDField) AndAlso _
                    logicElement.HideFunctionBlock = False) Then
                    ' Elements outside the active view or marked hidden get no node data and are
                    ' skipped below.
                    treeNodeData = New LogicElementTreeNodeData(elementsTreeListItem.ElementName, elementsTreeListItem.Version)

                    Dim enabledStatus As LogicHelpers.LogicElementEnabledStatusEnum = _
                         _logicSetup.LogicElements.Item(elementsTreeListItem.ElementName, elementsTreeListItem.Version).EnabledStatus

                    ' Set the disabled by usage status (flag to disable USED logic functions that can only be used ONCE)
                    usageCount = _logicSetup.GraphDoc.BeanCounter.NodeTracker.GetNodeCount(String.Format("{0}:{1}", elementsTreeListItem.ElementName, elementsTreeListItem.Version))

                    ' Image index mapping: 2 for DisabledByDeviceSettings, 3 for
                    ' DisabledByDeviceStyleNumber, 4 for DisabledByPLCCCValue, 1 for any other
                    ' status, and 0 for groups. UpdateLogicElementTreeView must keep the same
                    ' mapping.
                    If (enabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings) Then
                        imageListIndex = 2
                        selectedImageIndex = 2
                    ElseIf (enabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber) Then
                        imageListIndex = 3
                        selectedImageIndex = 3
                    ElseIf (enabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue) Then
                        imageListIndex = 4
                        selectedImageIndex = 4
                    Else
                        imageListIndex = 1
                        selectedImageIndex = 1
                    End If
                    treeNodeData.EnabledStatus = enabledStatus
                End If
            Else
                'the leaf node is to be an element group that lists available inputs/outputs/leds/pb's for the screen. 
                If elementsTreeListItem.TreeAddress <> "0" Then
                    hasChildren = True
                End If

                treeNodeData = New LogicElementTreeNodeData
                imageListIndex = 0
                selectedImageIndex = 0
                treeNodeData.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue
            End If
            If (treeNodeData IsNot Nothing) Then
                ' The node is added under the collection that the helper chooses from the item's
                ' tree address, and that address also becomes the node's key.
                Dim treeNodes As TreeNodeCollection = Basler.Utilities.TreeViewHelpers.GetTreeNodeCollection(Me.uiTreeView.Nodes, elementsTreeListItem.TreeAddress, 0)
                Dim treeNode As TreeNode = treeNodes.Add(elementsTreeListItem.TreeAddress, elementsTreeListItem.TreeNodeName, imageListIndex, selectedImageIndex)
                treeNode.Tag = treeNodeData
                If hasChildren Then
                    treeNodesWithChildren.Add(treeNode)
                End If
                ' A non-zero usage count grays the node, and ItemDrag then refuses it. Group nodes
                ' keep a count of 0.
                If (usageCount <> 0) Then
                    treeNode.BackColor = Color.DarkGray
                End If

                ' Cancellation is only checked after a node has been added; skipped elements do
                ' not check it.
                If (Me.ActivatePaletteLayerTask.CancellationPending) Then
                    e.Cancel = True
                    Exit For
                End If
            End If
        Next

        ' Empty groups are removed in reverse order of creation. A group added after its parent is
        ' checked first, so if it is removed, a parent that held only that group is empty when its
        ' own turn comes and is removed too.
        For idx As Int32 = treeNodesWithChildren.Count - 1 To 0 Step -1
            If treeNodesWithChildren(idx).Nodes.Count = 0 Then
                treeNodesWithChildren(idx).Remove()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Recurses through nodes that have children and refreshes each childless node's image, stored
    ''' status and background. Unlike the initial build, a usage count that drops back to 0 resets
    ''' the background to Transparent, which makes the element draggable again.
    ''' </summary>
    Private Sub UpdateLogicElementTreeView(ByVal nodes As TreeNodeCollection)
        For Each treeNode As TreeNode In nodes
            If (treeNode.Nodes.Count > 0) Then
                UpdateLogicElementTreeView(treeNode.Nodes)
            Else
                Dim treeNodeData As LogicElementTreeNodeData = DirectCast(treeNode.Tag, LogicElementTreeNodeData)
                Dim enabledStatus As LogicHelpers.LogicElementEnabledStatusEnum = _logicSetup.LogicElements(treeNodeData.ElementName, treeNodeData.Version).EnabledStatus
                Dim usageCount As Int32 = _logicSetup.GraphDoc.BeanCounter.NodeTracker.GetNodeCount(String.Format("{0}:{1}", treeNodeData.ElementName, treeNodeData.Version))
                If (enabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings) Then
                    treeNode.ImageIndex = 2
                    treeNode.SelectedImageIndex = 2
                ElseIf (enabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber) Then
                    treeNode.ImageIndex = 3
                    treeNode.SelectedImageIndex = 3
                ElseIf (enabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue) Then
                    treeNode.ImageIndex = 4
                    treeNode.SelectedImageIndex = 4
                Else
                    treeNode.ImageIndex = 1
                    treeNode.SelectedImageIndex = 1
                End If
                treeNodeData.EnabledStatus = enabledStatus
                If (usageCount <> 0) Then
                    treeNode.BackColor = Color.DarkGray
                Else
                    treeNode.BackColor = Color.Transparent
                End If
            End If
        Next
    End Sub

#End Region


End Class
