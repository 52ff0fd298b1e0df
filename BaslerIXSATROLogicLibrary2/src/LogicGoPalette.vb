Imports System.Threading
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.Utilities

''' <summary>
''' Docked panel listing placeable logic blocks, either as a GoDiagram palette or as a tree, with
''' only one of the two visible. Loading runs in ActivatePaletteLayerTask, and during a load the
''' palette is disabled and the busy panel is shown.
''' </summary>
Friend Class LogicGoPalette
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

#Region "Private Variables"
    Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DeviceData.LogicGoPalette")
    Private _activeViewIDNumber As Integer
    Private _diagramController As LogicDiagramController
    Private _dpiFixesApplied As Boolean
    Private _logicElementMaxWidth As Single
    Private _logicElementsView As Boolean = True
    Private _hasTreeViewItems As Boolean

    ''' <summary>
    ''' For dealing with a cross-thread exception on the TreeView.
    ''' </summary>
    Private Delegate Sub ClearTreeViewDelegate()
    
    ''' <summary>
    ''' For dealing with a cross-thread exception on the barDockControlTop.
    ''' </summary>
    Private Delegate Sub HideMenuToolBarDelegate()

    ''' <summary>
    ''' For dealing with a cross-thread exception on the TreeView.
    ''' </summary>
    ''' <param name="e"></param>
    Private Delegate Sub InitLogicElementsTreeListDelegate(ByVal e As System.ComponentModel.DoWorkEventArgs)

#End Region

#Region "Constructor"

    Public Sub New(ByVal showViewMenu As Boolean)
        MyBase.New()

        InitializeComponent()

        uiGoPalette.Dock = DockStyle.Fill
        uiTreeView.Dock = DockStyle.Fill
        uiTreeView.Visible = False

        If Not showViewMenu Then
            uiViewMenuToolBar.Visible = False
            _logicElementsView = False
        End If

    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Rebuilds the palette, and the tree when it has items, for the given view ID. Any load still
    ''' running is cancelled first, and this waits until the worker is idle, because RunWorkerAsync
    ''' throws while the worker is still busy. The BeginUpdate calls below are paired with EndUpdate
    ''' in RunWorkerCompleted, which also runs after a cancelled load.
    ''' </summary>
    Public Sub ActivatePaletteLayer(ByVal viewIDNumber As Integer)

        ' Make sure the background work is not currently busy (i.e. loading a palette item).  If it
        ' is, cancel it.
        While ActivatePaletteLayerTask.IsBusy

            If ActivatePaletteLayerTask.CancellationPending = False Then
                ' Cancel the asynchronous operation.
                ActivatePaletteLayerTask.CancelAsync()
            End If

            ' Force the current thread to wait for .IsBusy to be false or we lose
            ' the ability to start the background worker after the cancel status is
            ' checked.
            Application.DoEvents()
        End While

        ' Store the viewIDNumber that is passed in temporarily.
        _activeViewIDNumber = viewIDNumber

        'Dispose/breaking any relationships between the diagram and the palette.
        uiGoPalette.Document = New Northwoods.Go.GoDocument

        ' Prevents mouse actions such as scroll wheel (mouse wheel) from taking effect
        ' while adding the items.
        uiGoPalette.Enabled = False
        uiGoPalette.BeginUpdate()
        ' RunWorkerCompleted tests the same flag before calling EndUpdate. If _hasTreeViewItems
        ' changes between the start and the end of a load, the BeginUpdate and EndUpdate calls on
        ' the tree no longer pair up.
        If _hasTreeViewItems Then
            uiTreeView.Nodes.Clear()
            uiTreeView.BeginUpdate()
        End If
        SetBusyPanelStatus(True)

        ' Force the elements to appear so the size and positions relative to one another
        ' are known and respected within the palette.
        uiBusyPanel.Refresh()

        ActivatePaletteLayerTask.RunWorkerAsync()

    End Sub

    Public Function GetAvailableCounters() As Integer
        Return _diagramController.GraphDoc.BeanCounter.LogicCounterTimerTracker.AvailableCounters
    End Function

    Public Function GetAvailableTimers() As Integer
        Return _diagramController.GraphDoc.BeanCounter.LogicCounterTimerTracker.AvailableTimers
    End Function

    Public Sub SetDiagramController(ByVal diagramController As LogicDiagramController)

        _diagramController = diagramController

        ' Only evaluated when the view menu is shown. Without it, _hasTreeViewItems stays False
        ' and the tree is never built or updated.
        If _logicElementsView Then
            If _diagramController.DeviceData.LogicElements.ElementsTreeList.Count = 0 Then
                _hasTreeViewItems = False
                HideMenuToolBar()
            Else
                _hasTreeViewItems = True
                If Basler.ConfigSettings.UserSettings.Get().LogicLibrary.LogicElements.ShowPalette = False Then
                    ' Raises ItemClick so the tree view is shown through the same path the menu
                    ' uses.
                    ViewMenuLogicTree.PerformClick()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' IsBusy turns False only when the completion message has been handled on this thread. The
    ''' loop therefore has to pump messages with DoEvents; a plain sleep or wait here would never
    ''' see the worker finish. Other queued UI events can also run inside this loop.
    ''' </summary>
    Public Sub StopBackgroundTask()
        ' Make sure the background worker is not currently busy (i.e. loading a palette item).  If it
        ' is, cancel it.
        While ActivatePaletteLayerTask.IsBusy

            If ActivatePaletteLayerTask.CancellationPending = False Then
                ' Cancel the asynchronous operation.
                ActivatePaletteLayerTask.CancelAsync()
            End If

            ' Force the current thread to wait for .IsBusy to be false or we lose
            ' the ability to start the background worker after the cancel status is
            ' checked.
            Application.DoEvents()
        End While

    End Sub

    ''' <summary>
    ''' LogicGoPalette is refreshes and the latest "information" is used to determine
    ''' whether the specific block is valid to be shown.
    ''' 
    ''' Also used to toggle the EnableStatus on each LogicBlock to True or False through Masking.
    ''' </summary>
    ''' <param name="redrawPalette"></param>
    Public Sub UpdateLogicFunctionStatus(ByVal redrawPalette As Boolean)

        If redrawPalette = True Then

            ' This process is refreshing the graphic caching up all information for the next redraw.
            ActivatePaletteLayer(_activeViewIDNumber)

        Else

            ' This just goes through and updates what display is currently rendered for our current palette.
            Dim objectEnumerator As Northwoods.Go.GoLayerCollectionObjectEnumerator = uiGoPalette.Document.GetEnumerator
            Dim hiddenBlocks As New List(Of Northwoods.Go.GoObject)

            While objectEnumerator.MoveNext

                Dim logicObject As Northwoods.Go.GoObject = objectEnumerator.Current

                If TypeOf logicObject Is LogicComponents.Counter Then
                    CheckLogicComponentStatus(logicObject)

                    ' Check to see if a counter is still available.
                    ' If it is not, then set the object to DisabledByUsage.
                    Dim counter As LogicComponents.Counter = CType(logicObject, LogicComponents.Counter)
                    Try
                        ' A counter is disabled once the nodes with its ElementName reach
                        ' TotalCountersAvailable. For example, with 4 available, 3 placed leaves
                        ' it enabled and 4 placed disables it. Any failure while reading the
                        ' counts also disables it.
                        If _diagramController.GraphDoc.BeanCounter.LogicNodes.GetNodeCount(counter.ElementName) >= _diagramController.GraphDoc.BeanCounter.LogicCounterTimerTracker.TotalCountersAvailable Then
                            counter.SetDisabledByUsage(True, True)
                        Else
                            counter.SetDisabledByUsage(False, True)
                        End If
                    Catch ex As Exception
                        counter.SetDisabledByUsage(True, True)
                    End Try

                ElseIf TypeOf logicObject Is LogicComponents.LogicTimer Then
                    CheckLogicComponentStatus(logicObject)

                    ' Check to see if a timer is still available.
                    ' If it is not, then set the object to DisabledByUsage.
                    Dim timer As LogicComponents.LogicTimer = CType(logicObject, LogicTimer)
                    Try
                        ' Timers compare one overall timer count with the limit, not a count per
                        ' element name as counters do.
                        If _diagramController.GraphDoc.BeanCounter.LogicNodes.GetLogicTimerCount >= _diagramController.GraphDoc.BeanCounter.LogicCounterTimerTracker.TotalTimersAvailable Then
                            timer.SetDisabledByUsage(True, True)
                        Else
                            timer.SetDisabledByUsage(False, True)
                        End If
                    Catch ex As Exception
                        timer.SetDisabledByUsage(True, True)
                    End Try
                
                ElseIf TypeOf logicObject Is LogicComponents.LogicPriorityLatch Then
                    CheckLogicComponentStatus(logicObject)

                    Dim timer As LogicComponents.LogicPriorityLatch = CType(logicObject, LogicPriorityLatch)
                    Try

                        ' The latch limit comes from DeviceData.LogicConstraints, not from
                        ' LogicCounterTimerTracker.
                        If _diagramController.GraphDoc.BeanCounter.LogicNodes.GetLogicLatchCount >= _diagramController.DeviceData.LogicConstraints.LogicLatchesAvailable Then
                            timer.SetDisabledByUsage(True, True)
                        Else
                            timer.SetDisabledByUsage(False, True)
                        End If
                    Catch ex As Exception
                        timer.SetDisabledByUsage(True, True)
                    End Try

                ElseIf TypeOf logicObject Is LogicComponents.ToggleLatch Then
                    CheckLogicComponentStatus(logicObject)

                    Dim timer As LogicComponents.ToggleLatch = CType(logicObject, ToggleLatch)
                    Try
                        If _diagramController.GraphDoc.BeanCounter.LogicNodes.GetToggleLatchCount >= _diagramController.DeviceData.LogicConstraints.ToggleLatchesAvailable Then
                            timer.SetDisabledByUsage(True, True)
                        Else
                            timer.SetDisabledByUsage(False, True)
                        End If
                    Catch ex As Exception
                        timer.SetDisabledByUsage(True, True)
                    End Try

                    ' Handle BESTlogicPlus Logic Function Blocks
                ElseIf TypeOf logicObject Is IObjectEnabledStatus Then

                    If TypeOf logicObject Is LogicFunctions.LogicFunctionBlock Then
                        Dim logicFunctionBlock As LogicFunctions.LogicFunctionBlock = CType(logicObject, LogicFunctions.LogicFunctionBlock)
                        If Not CheckLogicFunctionStatus(logicFunctionBlock) Then
                            hiddenBlocks.Add(logicFunctionBlock)
                        End If
                    Else
                        ' The remaining logic items (gates, for example)
                        CheckLogicComponentStatus(logicObject)
                    End If

                End If

            End While

            objectEnumerator.Dispose()

            ' Remove hidden blocks once the enumeration is finished.
            For Each hiddenBlock As Northwoods.Go.GoObject In hiddenBlocks
                uiGoPalette.Document.Remove(hiddenBlock)
            Next

        End If

        ' Unselect any selected objects since we are done testing for validity.
        uiGoPalette.Selection.Clear()

        ' When redrawPalette is True, the nodes were just cleared, and the tree rebuild cannot
        ' reach this thread until this method returns. In that case this call finds no nodes, and
        ' the rebuilt tree reads the current state itself.
        If _hasTreeViewItems Then
            UpdateLogicElementTreeView(uiTreeView.Nodes)
        End If

    End Sub

#End Region

#Region "Private Methods"

    Private Sub ActivatePaletteLayerTask_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ActivatePaletteLayerTask.DoWork
        InitLogicGoPalette(e)

        If _hasTreeViewItems Then
            InitLogicElementsTreeList(e)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after both a normal finish and a cancel. It does not check
    ''' e.Cancelled, so the busy panel is always hidden; the palette is re-enabled unless the
    ''' fill threw, and that error is passed on.
    ''' </summary>
    Private Sub ActivatePaletteLayerTask_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ActivatePaletteLayerTask.RunWorkerCompleted
        ' Once the background worker is finished, end the update, set the busy panel to
        ' not be visible, and re-enable mouse activity.
        uiGoPalette.EndUpdate()
        uiGoPalette.Enabled = (e.Error Is Nothing)

        If _hasTreeViewItems Then
            uiTreeView.EndUpdate()

            If uiTreeView.Nodes.Count > 0 Then
                ' Expand the first level of nodes when the tab loads
                ' so it is immediately obvious the nodes below exist.
                ExpandNodes(uiTreeView.Nodes, 1)
                uiTreeView.Nodes(0).EnsureVisible()
            End If
        End If

        SetBusyPanelStatus(False)
        If (e.Error IsNot Nothing) Then
            Throw New InvalidOperationException("The logic palette could not be filled.", e.Error)
        End If
    End Sub

    Private Sub LogicGoPalette_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        With uiGoPalette
            ' The grid cell size set here is replaced by InitLogicGoPalette once blocks have been
            ' measured.
            .DocScale = 0.7F
            .GridCellSize = New SizeF(DiagramScaler.GetScaledValue(80.0F), DiagramScaler.GetScaledValue(70.0F))
            ' Disable the sorting of the elements in the palette.
            .Sorting = SortOrder.None
            ' One block at a time is dragged onto the diagram.
            .MaximumSelectionCount = 1

            ' Ensure we are not attempting a Rubberband Multi-selection.
            .ReplaceMouseTool(GetType(Northwoods.Go.GoToolRubberBanding), Nothing)
        End With

    End Sub

    ''' <summary>
    ''' When a logic block is added to the palette, draw its title lines.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiGoPalette_DocumentChanged(ByVal sender As System.Object, ByVal e As Northwoods.Go.GoChangedEventArgs) Handles uiGoPalette.DocumentChanged

        If e.Hint = 902 AndAlso TypeOf e.Object Is LogicLibrary2.LogicComponents.LogicBlocksBase Then
            CType(e.Object, LogicComponents.LogicBlocksBase).DrawTitleLines(True)
        End If

    End Sub

    Private Sub uiTreeView_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles uiTreeView.ItemDrag
        Dim itemNode As TreeNode = CType(e.Item, TreeNode)
        Dim dragData As LogicElementTreeNodeData = CType(itemNode.Tag, LogicElementTreeNodeData)

        ' Only enabled items that are not already in use can be dragged.
        If (dragData.EnabledStatus <> 0) AndAlso (dragData.EnabledStatus <> LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue) AndAlso (dragData.EnabledStatus <> LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber) AndAlso (itemNode.BackColor <> Color.DarkGray) Then
            ' DarkGray is the only mark that an element is already placed on the diagram. The
            ' coloring in InitLogicElementsTreeList and UpdateLogicElementTreeView must stay in
            ' step with this test.
            DoDragDrop(dragData, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' When the click has unchecked the view that was already active, the Else branch checks it
    ''' again. One of the two views therefore always stays selected.
    ''' </summary>
    Private Sub ViewMenuLogicPalette_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ViewMenuLogicPalette.ItemClick
        ' Work as a RadioButtonGroup instead of a collection of CheckBox items.
        If ViewMenuLogicPalette.Checked Then
            uiGoPalette.Visible = True
            uiTreeView.Visible = False
            ViewMenuLogicTree.Checked = False

            ' Save the state so that the application opens with the correct view selected.
            Basler.ConfigSettings.UserSettings.Get.LogicLibrary.LogicElements.ShowPalette = True
        Else
            ViewMenuLogicPalette.Checked = True
        End If
    End Sub

    Private Sub ViewMenuLogicTree_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ViewMenuLogicTree.ItemClick
        ' Work as a RadioButtonGroup instead of a collection of CheckBox items.
        If ViewMenuLogicTree.Checked Then
            uiTreeView.Visible = True
            uiGoPalette.Visible = False
            ViewMenuLogicPalette.Checked = False

            ' Save the view state so the app opens with this view selected.
            Basler.ConfigSettings.UserSettings.Get.LogicLibrary.LogicElements.ShowPalette = False
        Else
            ViewMenuLogicTree.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Gate key data carries extra comma-separated fields, so only the text before the first comma
    ''' is used as the component name.
    ''' </summary>
    Private Sub CheckLogicComponentStatus(ByVal obj As Northwoods.Go.GoObject)

        Dim logicComp As IObjectEnabledStatus = CType(obj, IObjectEnabledStatus)
        Dim logicElementName As String = logicComp.GetKeyData()
        If logicElementName.Contains(",") = True Then
            ' Logic Gate information includes a ",,False" after the logic element name.
            logicElementName = logicElementName.Split(","c)(0)
        End If
        Dim tempEnabledStatus As LogicHelpers.EnabledStatusEnum = _diagramController.DeviceData.LogicComponents(logicElementName).EnabledStatus

        If logicComp.EnabledStatus <> tempEnabledStatus Then
            logicComp.SetEnabledStatus(tempEnabledStatus, True)
        End If

    End Sub

    Private Sub ClearTreeView()
        If uiTreeView.InvokeRequired Then
            Dim d As New ClearTreeViewDelegate(AddressOf ClearTreeView)
            uiTreeView.Invoke(d)
        Else
            uiTreeView.Nodes.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Return whether or not the logic function is visible.
    ''' </summary>
    ''' <param name="logicFunction"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckLogicFunctionStatus(ByVal logicFunction As LogicFunctions.LogicFunctionBlock) As Boolean

        Dim result As Boolean

        ' Returns False only for hidden blocks. Otherwise it brings EnabledStatus up to date and
        ' marks the block DisabledByUsage once any node keyed "ElementName:Version" exists, so
        ' each function block can be placed once. For example, version 2 of "Name" is counted
        ' under "Name:2".
        Dim logicElementName As String = logicFunction.ElementName
        ' If the element is hidden, we don't need to process the info.
        If _diagramController.DeviceData.LogicElements(logicElementName, logicFunction.Version).HideFunctionBlock = True Then
            result = False
        Else
            Dim tempFunctionState As LogicHelpers.EnabledStatusEnum = _diagramController.DeviceData.LogicElements(logicElementName, logicFunction.Version).EnabledStatus
            If tempFunctionState <> logicFunction.EnabledStatus Then
                logicFunction.SetEnabledStatus(tempFunctionState, True)
            End If
            If _diagramController.GraphDoc.BeanCounter.LogicNodes.GetNodeCount(String.Format("{0}:{1}", logicFunction.ElementName, logicFunction.Version)) = 0 Then
                logicFunction.SetDisabledByUsage(False, True)
            Else
                logicFunction.SetDisabledByUsage(True, True)
            End If

            result = True
        End If

        Return result
    End Function

    ''' <summary>
    ''' A depth of 1 expands only the top-level nodes; a depth of 0 expands nothing.
    ''' </summary>
    Private Sub ExpandNodes(ByVal nodes As TreeNodeCollection, ByVal depth As Integer)
        If depth > 0 Then
            For Each node As TreeNode In nodes
                node.Expand()
                ExpandNodes(node.Nodes, (depth - 1))
            Next
        End If
    End Sub

    Private Sub HideMenuToolBar()
        ' Bypass the cross thread exception.
        If barDockControlTop.InvokeRequired Then
            Dim d As New HideMenuToolBarDelegate(AddressOf HideMenuToolBar)
            barDockControlTop.Invoke(d)
        Else
            uiViewMenuToolBar.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the logic function blocks for the active view into the palette in the background,
    ''' so the diagram does not hang while they are created.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub InitLogicGoPalette(ByVal e As System.ComponentModel.DoWorkEventArgs)

        ' Reset so widths from an earlier load cannot widen the grid. After the loop, the cell
        ' width is the widest block plus a scaled 12; for example, a widest block of 150 gives 150
        ' plus the scaled 12.
        _logicElementMaxWidth = 0

        ' Go through each LogicElement for a group of LogicBlocks.  For all enabled LogicBlocks,
        ' the first LogicElement determines the size/layout of the LogicGoPalette.
        Dim tempElementOrderList As List(Of LogicLibrary2.DeviceData.LogicElements.LogicElementOrderItem) = _diagramController.DeviceData.LogicElements.ElementOrder
        ' The palette shows blocks in ElementOrder order, since sorting is turned off in Load.
        For iii As Integer = 0 To tempElementOrderList.Count - 1
            Dim logicElementOrderItem As LogicLibrary2.DeviceData.LogicElements.LogicElementOrderItem = CType(tempElementOrderList(iii), LogicLibrary2.DeviceData.LogicElements.LogicElementOrderItem)
            Dim logicElement As LogicLibrary2.DeviceData.LogicElements.LogicElement = _diagramController.DeviceData.LogicElements.Item(logicElementOrderItem.ElementName, logicElementOrderItem.Version)
            If LogicHelpers.ViewIDIncludedInViewIDRange(_activeViewIDNumber, logicElement.ViewIDField) Then
                Dim logicFunctionBlock As New LogicFunctions.LogicFunctionBlock(logicElement.LogicElementData)
                If CheckLogicFunctionStatus(logicFunctionBlock) Then
                    ' Get the maximum size of the LogicElement blocks to use in the palette.  Since they should all be the same size
                    ' (except the last extension), we can use this value to determine our palette column size.
                    _logicElementMaxWidth = System.Math.Max(_logicElementMaxWidth, logicFunctionBlock.Width)
                    ' Added from the worker thread while the palette is disabled and between
                    ' BeginUpdate and EndUpdate.
                    uiGoPalette.Document.Add(logicFunctionBlock)
                End If
            End If

            ' Check for cancel after each item loaded/created in the background worker.
            If ActivatePaletteLayerTask.CancellationPending Then
                ' Instruct the RunWorkerCompleted event handler to ignore the rest of the code here.
                e.Cancel = True

                ' Stop loading the remaining palette items.
                Exit For

            End If
        Next

        ' Size the grid cells to fit the widest logic element.
        uiGoPalette.GridCellSize = New SizeF(_logicElementMaxWidth + DiagramScaler.GetScaledValue(12.0F), DiagramScaler.GetScaledValue(70.0F))  ' Make a little extra room.

    End Sub

    Private Sub InitLogicElementsTreeList(ByVal e As System.ComponentModel.DoWorkEventArgs)

        ' The whole tree build runs on the UI thread through Invoke, while the worker thread
        ' waits. The cancellation check inside the loop is therefore evaluated on the UI thread.
        If uiTreeView.InvokeRequired Then
            ' Bypass the cross thread exception.
            Dim d As New InitLogicElementsTreeListDelegate(AddressOf InitLogicElementsTreeList)
            uiTreeView.Invoke(d, New Object() {e})
        Else

            ' Create and populate the treeview control with information from the ElementDirectory.xml file
            Dim tempElementsTreeList As List(Of LogicLibrary2.DeviceData.LogicElements.LogicElementTreeListItem) = _diagramController.DeviceData.LogicElements.ElementsTreeList

            Dim logicElementTreeListItem As LogicLibrary2.DeviceData.LogicElements.LogicElementTreeListItem
            Dim logicElementTreeNode As TreeNode
            Dim treeNodeData As LogicElementTreeNodeData
            Dim normalImageIndex As Integer
            Dim selectedImageIndex As Integer

            Dim nullNodeList As New List(Of TreeNode)
            Dim hasNullTag As Boolean

            ' Runs once per instance. ItemHeight is multiplied by the DPI factor, for example 16
            ' at 1.5 gives 24, so doing it a second time would compound the scaling.
            If _dpiFixesApplied = False Then
                uiTreeView.Font = FontUtils.NormalFont()
                uiTreeView.ItemHeight = Convert.ToInt32(uiTreeView.ItemHeight * FormUtils.GetScreenDPIScaleFactor(uiTreeView))
                Me.AutoScaleMode = AutoScaleMode.Dpi
                Me.Refresh()
                _dpiFixesApplied = True
            End If

            ' Already on the UI thread here, so the nodes are cleared directly.
            ClearTreeView()

            For iii As Integer = 0 To tempElementsTreeList.Count - 1
                hasNullTag = False
                treeNodeData = Nothing
                Dim userCount As Integer = 0

                logicElementTreeListItem = tempElementsTreeList.Item(iii)

                ' An "NA" item is a folder entry. It gets a node with an empty data object and a
                ' status that blocks dragging. It is removed after the loop if nothing was placed
                ' under it.
                If logicElementTreeListItem.ElementName <> "NA" Then

                    Dim logicElement As LogicLibrary2.DeviceData.LogicElements.LogicElement = _diagramController.DeviceData.LogicElements(logicElementTreeListItem.ElementName, logicElementTreeListItem.Version)

                    ' Elements outside the active view, or hidden ones, leave treeNodeData as
                    ' Nothing and get no node. Every branch that creates data also sets both image
                    ' indices, so no stale index from an earlier item is used.
                    If LogicHelpers.ViewIDIncludedInViewIDRange(_activeViewIDNumber, logicElement.ViewIDField) = True AndAlso logicElement.HideFunctionBlock = False Then
                    
                        treeNodeData = New LogicElementTreeNodeData(logicElementTreeListItem.ElementName, logicElementTreeListItem.Version)

                        Dim tempElementState As LogicHelpers.EnabledStatusEnum = _diagramController.DeviceData.LogicElements(logicElementTreeListItem.ElementName, logicElementTreeListItem.Version).EnabledStatus
                        userCount = _diagramController.GraphDoc.BeanCounter.LogicNodes.GetNodeCount(String.Format("{0}:{1}", logicElementTreeListItem.ElementName, logicElementTreeListItem.Version))
                        ' Image indices: 0 is a folder, 1 is enabled or any other status, and 2 to
                        ' 4 are the three disabled reasons. They must match the ImageList order
                        ' and the same mapping in UpdateLogicElementTreeView.
                        If tempElementState = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
                            normalImageIndex = 2
                            selectedImageIndex = 2
                        ElseIf tempElementState = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
                            normalImageIndex = 3
                            selectedImageIndex = 3
                        ElseIf tempElementState = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Then
                            normalImageIndex = 4
                            selectedImageIndex = 4
                        Else
                            normalImageIndex = 1
                            selectedImageIndex = 1
                        End If
                    
                        treeNodeData.EnabledStatus = tempElementState
                    End If
                Else
                    hasNullTag = True

                    treeNodeData = New LogicElementTreeNodeData
                    normalImageIndex = 0
                    selectedImageIndex = 0
                    treeNodeData.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue
                End If

                If treeNodeData IsNot Nothing Then
                    Dim treeNodeCollection As TreeNodeCollection = Basler.Utilities.TreeViewHelpers.GetTreeNodeCollection(uiTreeView.Nodes, logicElementTreeListItem.TreeAddress, 0)

                    ' Replace any user logic string IDs in the node name.
                    Dim nodeName As String = logicElementTreeListItem.TreeNodeName
                    If logicElementTreeListItem.TreeNodeHasUserLogicString Then
                        nodeName = StringExtensions.ReplaceLogicStringID(nodeName, _diagramController.DeviceData.LogicUserSettings)
                    End If
                    logicElementTreeNode = treeNodeCollection.Add(logicElementTreeListItem.TreeAddress, nodeName, normalImageIndex, selectedImageIndex)
                    logicElementTreeNode.Tag = treeNodeData
                    If hasNullTag Then
                        nullNodeList.Add(logicElementTreeNode)
                    End If

                    ' userCount is reset to 0 for every item, so only elements that are placed get
                    ' grayed.
                    If userCount <> 0 Then
                        logicElementTreeNode.BackColor = Color.DarkGray
                    End If

                End If

                ' Check for cancel after each item loaded/created in the background worker.
                If ActivatePaletteLayerTask.CancellationPending Then
                    ' Instruct the RunWorkerCompleted event handler to ignore the rest of the code here.
                    e.Cancel = True

                    ' Stop loading the remaining palette items.
                    Exit For
                End If
            Next

            ' Remove all tree nodes that do not have FunctionBlock Nodes under them (using nullNodeList).
            For index As Integer = nullNodeList.Count - 1 To 0 Step -1
                ' nullNodeList is in creation order, and a folder node exists before anything is
                ' added under it. Walking it backwards removes the innermost empty folders first.
                ' A parent whose only children were empty folders then has zero nodes and is
                ' removed in the same pass.
                If nullNodeList(index).Nodes.Count = 0 Then
                    nullNodeList(index).Remove()
                End If
            Next

        End If

    End Sub

    Private Sub SetBusyPanelStatus(ByVal visible As Boolean)

        If visible = True Then
            ' Set the top and left to show the message properly independant of the current size of the GoPalette.
            uiBusyPanel.Left = CInt((Width - uiBusyPanel.Width) / 2)
            If uiBusyPanel.Left < 0 Then
                uiBusyPanel.Left = 0
            End If

            uiBusyPanel.Top = CInt((Height - uiBusyPanel.Height) / 2)
            If uiBusyPanel.Top < 0 Then
                uiBusyPanel.Top = 0
            End If

            ' The animation is loaded on show and released on hide, so it is only held while busy.
            uiBusyImage.Image = ResourceUtilities.GetEmbeddedImage("animatedBiColorCircle.gif")

            ' Show the busy panel and make it visible to the user.
            uiBusyPanel.BringToFront()
            uiBusyPanel.Visible = True
        Else
            ' Release the busy image.
            uiBusyImage.Image = Nothing

            ' Hide the busy panel and pass focus back to the client.
            uiBusyPanel.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Nodes with children are treated as folders and recursed into. Leaves must carry
    ''' LogicElementTreeNodeData. Unlike the build, this also clears the gray back color when an
    ''' element is no longer used.
    ''' </summary>
    Private Sub UpdateLogicElementTreeView(ByVal nodes As TreeNodeCollection)

        If nodes.Count <> 0 Then

            For Each node As TreeNode In nodes

                If node.Nodes.Count > 0 Then
                    UpdateLogicElementTreeView(node.Nodes)
                Else

                    Dim logicElementTreeNodeData As LogicElementTreeNodeData = CType(node.Tag, LogicElementTreeNodeData)

                    Dim tempElementState As LogicHelpers.EnabledStatusEnum = _diagramController.DeviceData.LogicElements(logicElementTreeNodeData.ElementName, logicElementTreeNodeData.Version).EnabledStatus
                    Dim userCount As Integer = _diagramController.GraphDoc.BeanCounter.LogicNodes.GetNodeCount(String.Format("{0}:{1}", logicElementTreeNodeData.ElementName, logicElementTreeNodeData.Version))
                    If tempElementState = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
                        node.ImageIndex = 2
                        node.SelectedImageIndex = 2
                    ElseIf tempElementState = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
                        node.ImageIndex = 3
                        node.SelectedImageIndex = 3
                    ElseIf tempElementState = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Then
                        node.ImageIndex = 4
                        node.SelectedImageIndex = 4
                    Else
                        node.ImageIndex = 1
                        node.SelectedImageIndex = 1
                    End If
                
                    logicElementTreeNodeData.EnabledStatus = tempElementState

                    If userCount <> 0 Then
                        node.BackColor = Color.DarkGray
                    Else
                        node.BackColor = Color.Transparent
                    End If

                End If

            Next

        End If


    End Sub

#End Region

End Class
