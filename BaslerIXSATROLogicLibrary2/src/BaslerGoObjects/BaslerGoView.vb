' Extends GoView with the logic designer's rules for drag and drop, the clipboard, deletion and
' undo. External drops go through DoExternalDrop, which picks a helper by payload type; each
' helper builds and inserts its objects inside one transaction. Hardware outputs (physical,
' remote, control relay, 61850) are registered with or removed from the document's HardwareOutputs
' tracker. Around each such call, SetupGraphLayers points the document's default and links layers
' at that output's view, then back at the parent LogicLayerView. Deletion is two-phase:
' OnSelectionDeleting fills _deletedOutputs, and OnSelectionDeleted consumes it and resets it.
' Document change hints are dispatched to handlers that keep tree nodes, simulation, edit buttons
' and the scan list in step with the diagram.
Imports Northwoods.Go
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports Basler.IXSATRO.LogicLibrary2.LogicDesigner
Imports Basler.IXSATRO.LogicLibrary2.LogicFunctions
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports System.Text

Namespace BaslerGoObjects

    Friend Class BaslerGoView
        Inherits GoView


#Region "Declarations"

        ''' <summary>
        ''' Outputs found in the selection while a delete is in progress. AddDeletedOutput creates
        ''' the list lazily, and OnSelectionDeleted processes it and sets it back to Nothing.
        ''' Nothing therefore means the last deleted selection held no output.
        ''' </summary>
        Private _deletedOutputs As ArrayList
        ''' <summary>GoView does not fire an event when the primary selection changes.
        ''' We need to know when the primary selection changes, so basically
        ''' we have to watch for the OnSelectionObjectChanged event and see if 
        ''' the old and new primary selection changed or not</summary>
        Private _primarySelection As GoObject
        ''' <summary>
        ''' Assigned from outside after construction. Nearly every handler here reads it, directly
        ''' or through DiagramController, so it has to be set before the view gets input or document
        ''' changes; otherwise those handlers throw a NullReferenceException.
        ''' </summary>
        Private _DesignerController As LogicDesignerController

        Public Property DesignerController() As LogicDesignerController
            Get
                Return _DesignerController
            End Get
            Set(ByVal value As LogicDesignerController)
                _DesignerController = value
            End Set
        End Property

        ''' <summary>
        ''' The constructor sets a default only for the pen, so this brush stays Nothing until a
        ''' caller assigns it.
        ''' </summary>
        Private _PortHighlightBrush As Brush
        Public Property PortHighlightBrush() As Brush
            Get
                Return _PortHighlightBrush
            End Get
            Set(ByVal value As Brush)
                _PortHighlightBrush = value
            End Set
        End Property
        Private _PortHighlightPen As Pen
        Public Property PortHighlightPen() As Pen
            Get
                Return _PortHighlightPen
            End Get
            Set(ByVal value As Pen)
                _PortHighlightPen = value
            End Set
        End Property

        ''' <summary>
        ''' A shortcut through DesignerController, so reading it before DesignerController is set
        ''' throws.
        ''' </summary>
        Public ReadOnly Property DiagramController() As LogicDiagramController
            Get
                Return DesignerController.DiagramController
            End Get
        End Property

#End Region

        ''' <summary>
        ''' ReplaceMouseTool swaps out the stock tool of the given type. Every link the user draws
        ''' or relinks in this view therefore goes through the custom tools, and NewLinkClass makes
        ''' new links GraphLink instances.
        ''' </summary>
        Sub New()
            Me.PortHighlightPen = New Pen(Color.Red, 2)
            Me.AllowDragOut = False
            Me.ContextClickSingleSelection = False
            Me.DragsRealtime = True
            Me.NewLinkClass = GetType(GraphLink)
            Me.ReplaceMouseTool(GetType(GoToolLinkingNew), New BaslerToolLinkingNew(Me))
            Me.ReplaceMouseTool(GetType(GoToolRelinking), New BaslerToolRelinking(Me))
        End Sub

#Region "More Event-Handling"

        ''' <summary>
        ''' Runs only when the drop left exactly one object selected and that object is a
        ''' LogicBlocksBase; the helper then calls InsertAutoLogic0s for it. Multi-object drops and
        ''' other object types get no extra processing.
        ''' </summary>
        Private Sub LogicGraphView_ExternalObjectsDropped(ByVal sender As Object, ByVal e As Northwoods.Go.GoInputEventArgs) Handles Me.ExternalObjectsDropped
            Dim view As BaslerGoView = TryCast(sender, BaslerGoView)
            If view IsNot Nothing AndAlso view.Selection.Count = 1 Then
                Dim theLogicDeviceBlockBase As LogicBlocksBase = TryCast(view.Selection.First, LogicBlocksBase)
                If theLogicDeviceBlockBase IsNot Nothing Then
                    LogicHelpers.InsertAutoLogic0s(CType(Document, BaslerGoDocument), theLogicDeviceBlockBase)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Ctrl+F starts Find and F3 runs FindNext. Both mark the key as handled so nothing further
        ''' processes it. Any exception from the controller is caught and dropped, so it never
        ''' leaves the key handler.
        ''' </summary>
        Private Sub BaslerGoView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
            Try
                If e.Control AndAlso e.KeyCode = Keys.F Then
                    DesignerController.Find()
                    e.Handled = True
                ElseIf e.KeyCode = Keys.F3 Then
                    DesignerController.FindNext()
                    e.Handled = True
                End If
            Catch

            End Try
        End Sub


        ''' <summary>
        ''' Wraps the base CreateLink method to refresh the test information of the new link in test mode
        ''' </summary>
        Public Overrides Function CreateLink(ByVal from As Northwoods.Go.IGoPort, ByVal [to] As Northwoods.Go.IGoPort) As Northwoods.Go.IGoLink
            ' The test-mode refresh runs only when a link came back, the designer is in test mode,
            ' and the link implements IGoObjectRefresh. Any other link is returned as created.
            Dim theLink As IGoLink = MyBase.CreateLink(from, [to])
            If theLink IsNot Nothing And DesignerController.TestMode AndAlso TypeOf theLink Is IGoObjectRefresh Then
                CType(theLink, IGoObjectRefresh).RefreshTestInfo(False)
            End If
            Return theLink
        End Function

        ''' <summary>
        ''' Checks the drag data in a fixed order: I/O tree node, then logic element tree node, then
        ''' a Go palette selection. The first format present decides the helper. If none is present,
        ''' the view only takes focus and returns Nothing, so nothing is inserted.
        ''' </summary>
        Protected Overrides Function DoExternalDrop(ByVal evt As System.Windows.Forms.DragEventArgs) As Northwoods.Go.IGoCollection
            Dim dragData As IDataObject = evt.Data
            Dim dataObject As Object = dragData.GetData(GetType(LogicIOTreeNodeData))
            If dataObject IsNot Nothing Then
                Return DoExternalDrop_AddLogicIOObject(evt, dataObject)
            End If

            dataObject = dragData.GetData(GetType(LogicElementTreeNodeData))
            If dataObject IsNot Nothing Then
                Return DoExternalDrop_AddLogicElementObject(evt, dataObject)
            End If

            dataObject = dragData.GetData(GetType(GoSelection))
            If dataObject IsNot Nothing Then
                Return DoExternalDrop_AddGoPaletteObject(evt, dataObject)
            End If
            Me.Focus()
            Return Nothing
        End Function


        ''' <summary>
        ''' The base EditCopy is not called. After copying the selection, this method raises the
        ''' clipboard-copied notification itself so listeners still learn of the copy.
        ''' </summary>
        Public Overrides Sub EditCopy()
            If CanCopyObjects() Then
                CopyToClipboard(Selection)
                MyBase.RaiseClipboardCopied()
            End If
        End Sub

        ''' <summary>
        ''' CutDeleteSelectionCheck may cancel the cut when the user declines removing an off-page
        ''' output. It may also drop locked objects from the selection, and the base cut then acts
        ''' on whatever remains.
        ''' </summary>
        Public Overrides Sub EditCut()
            Dim cancelCut As New CancelEventArgs
            CutDeleteSelectionCheck(cancelCut)
            If Not cancelCut.Cancel Then
                MyBase.EditCut()
            End If
        End Sub

        ''' <summary>
        ''' Uses the same gate as EditCut, so a declined off-page output prompt stops the whole
        ''' delete, and locked objects in a protected document are left in place.
        ''' </summary>
        Public Overrides Sub EditDelete()
            Dim cancelDeletion As New CancelEventArgs()
            CutDeleteSelectionCheck(cancelDeletion)
            If Not cancelDeletion.Cancel Then
                MyBase.EditDelete()
            End If
        End Sub

        ''' <summary>
        ''' Builds a menu only outside simulation mode. Paste is listed when objects can be inserted
        ''' and is disabled when the clipboard cannot be pasted; the separator after Paste is added
        ''' only in that disabled case. Rename Logic Tabs appears only when the layers support user
        ''' tab names.
        ''' </summary>
        Protected Overrides Sub OnBackgroundContextClicked(ByVal evt As Northwoods.Go.GoInputEventArgs)
            MyBase.OnBackgroundContextClicked(evt)

            If Not DiagramController.SimulationMode Then
                Dim popup As New GoContextMenu(Me)
                If CanInsertObjects() Then
                    ' Add returns the new item's index, which is used just below to disable Paste.
                    Dim item As Integer = popup.MenuItems.Add(New MenuItem(MLString.ml_string(88, "Paste"), AddressOf Paste_Command))
                    If Not CanEditPaste() Then
                        popup.MenuItems(item).Enabled = False
                        popup.MenuItems.Add(New MenuItem("-"))
                    End If
                End If

                ' Assumes the parent control is a LogicLayerView; the CType throws for any other
                ' parent. The identifier selects the layer whose display name goes into the
                ' auto-layout caption.
                Dim currentLayerIdentifier As String = CType(Parent, LogicLayerView).NodeLayerIdentifier
                'Auto-Layout Current View menu item
                popup.MenuItems.Add(New MenuItem(String.Format(MLString.ml_string(240, "Auto-Layout {0} View"), DiagramController.LogicLayers(currentLayerIdentifier).GetDisplayName()), AddressOf AutoLayoutCurrentView_Command))
                'Rename Logic Tabs menu item
                If DiagramController.LogicLayers.SupportUserLogicTabNames Then
                    popup.MenuItems.Add(New MenuItem("-"))
                    popup.MenuItems.Add(New MenuItem(MLString.ml_string(241, "Rename Logic Tabs"), AddressOf RenameLogicTabs_Command))
                End If

                ' evt.ViewPoint is in view coordinates, so the menu opens where the background was
                ' clicked.
                popup.Show(Me, evt.ViewPoint)

            End If
        End Sub

        ''' <summary>
        ''' The edit buttons are recomputed after every copy, whether it came from EditCopy or from
        ''' the base view.
        ''' </summary>
        Protected Overrides Sub OnClipboardCopied(ByVal evt As System.EventArgs)
            MyBase.OnClipboardCopied(evt)
            DesignerController.UpdateEditButtonsState(Me)
        End Sub

        ''' <summary>
        ''' Pasted objects get the same post-processing as copied ones: layer assignment, output
        ''' registration, BPI refresh and link validation. This happens only when the document's
        ''' UserFlags is zero.
        ''' </summary>
        Protected Overrides Sub OnClipboardPasted(ByVal evt As System.EventArgs)
            MyBase.OnClipboardPasted(evt)
            If Document.UserFlags = 0 Then
                ProcessCopiedSelection()
            End If
        End Sub

        ''' <summary>
        ''' Base handling runs first; then the hint picks the handler. Hints 901 to 904 go to the
        ''' four OnDocumentChanged_ handlers, hints 105 and 110 call UpdateLogicData with undo
        ''' False, and hint 108 calls it with undo True. Any other hint is ignored here.
        ''' </summary>
        Protected Overrides Sub OnDocumentChanged(ByVal sender As Object, ByVal evt As Northwoods.Go.GoChangedEventArgs)
            MyBase.OnDocumentChanged(sender, evt)
            Dim graphDoc As BaslerGoDocument = CType(Document, BaslerGoDocument)
            Select Case evt.Hint
                Case 901
                    OnDocumentChanged_ChangedObject(evt, graphDoc)
                Case 902
                    OnDocumentChanged_InsertedObject(evt, graphDoc)
                Case 903
                    OnDocumentChanged_RemovedObject(evt, graphDoc)
                Case 904
                    OnDocumentChanged_ChangedObjectLayer(evt, graphDoc)
                Case 105
                    ' evt.Object is cast to a compound edit. UpdateLogicData accepts a Nothing
                    ' edit or an edit without an AllEdits list and still refreshes the designer
                    ' state.
                    UpdateLogicData(CType(evt.Object, GoUndoManagerCompoundEdit), False)

                Case 108
                    UpdateLogicData(CType(evt.Object, GoUndoManagerCompoundEdit), True)


                Case 110
                    UpdateLogicData(CType(evt.Object, GoUndoManagerCompoundEdit), False)

            End Select

        End Sub

        ''' <summary>
        ''' Allows us to prevent link drag-out to the background.
        ''' </summary>
        Protected Overrides Sub OnDragEnter(ByVal evt As DragEventArgs)
            ' Windows Forms sets KeyState bit 2 while the right mouse button is held, so a
            ' right-button drag entering the view turns dropping off. OnMouseLeave turns it back
            ' on for the next drag.
            MyBase.OnDragEnter(evt)
            If (evt.KeyState And 2) = 2 Then
                'See OnMouseLeave()
                AllowDrop = False
            End If
        End Sub


        ''' <summary>
        ''' Allows us to prevent link drag-out to the background.
        ''' </summary>
        Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
            ' Restores AllowDrop each time the mouse leaves, undoing what OnDragEnter may have
            ' turned off.
            MyBase.OnMouseLeave(e)
            AllowDrop = True
        End Sub

        ''' <summary>
        ''' Compares by reference, so the edit buttons refresh only when the primary object really
        ''' changes. Adding an extra object to a multi-selection that keeps the same primary does
        ''' not trigger a refresh.
        ''' </summary>
        Protected Overrides Sub OnObjectGotSelection(ByVal evt As Northwoods.Go.GoSelectionEventArgs)
            MyBase.OnObjectGotSelection(evt)
            If _primarySelection IsNot Selection.Primary Then
                _primarySelection = Selection.Primary
                DesignerController.UpdateEditButtonsState(Me)
            End If
        End Sub

        ''' <summary>
        ''' Mirrors OnObjectGotSelection. Losing a non-primary object leaves Selection.Primary as it
        ''' was and skips the refresh.
        ''' </summary>
        Protected Overrides Sub OnObjectLostSelection(ByVal evt As Northwoods.Go.GoSelectionEventArgs)
            MyBase.OnObjectLostSelection(evt)
            If _primarySelection IsNot Selection.Primary Then
                _primarySelection = Selection.Primary
                DesignerController.UpdateEditButtonsState(Me)
            End If
        End Sub

        ''' <summary>
        ''' Objects copied within the view get the same post-processing as a paste, again only when
        ''' the document's UserFlags is zero.
        ''' </summary>
        Protected Overrides Sub OnSelectionCopied(ByVal evt As System.EventArgs)
            MyBase.OnSelectionCopied(evt)
            If Document.UserFlags = 0 Then
                ProcessCopiedSelection()
            End If
        End Sub

        ''' <summary>
        ''' Processes what OnSelectionDeleting recorded, once per recorded output. First the
        ''' document layers switch to the output view for that output's type, with physical used for
        ''' any type not matched earlier. Then OutputDeleted runs while those layers are current.
        ''' Finally the layers return to this view's parent.
        ''' </summary>
        Protected Overrides Sub OnSelectionDeleted(ByVal evt As System.EventArgs)
            MyBase.OnSelectionDeleted(evt)
            If _deletedOutputs IsNot Nothing Then
                Dim graphDoc As BaslerGoDocument = CType(Me.Document, BaslerGoDocument)
                For i As Integer = 0 To _deletedOutputs.Count - 1
                    Dim deletedOutput As HardwareOutputTracker.DeletedOutput = CType(_deletedOutputs(i), HardwareOutputTracker.DeletedOutput)
                    If deletedOutput.OutputType = HardwareOutputTracker.OutputType.Remote Then
                        SetupGraphLayers(DesignerController.OutputLayers.RemoteOutputView)
                    ElseIf deletedOutput.OutputType = HardwareOutputTracker.OutputType.LogicControlRelay Then
                        SetupGraphLayers(DesignerController.OutputLayers.LCROutputView)
                    ElseIf deletedOutput.OutputType = HardwareOutputTracker.OutputType._61850Protocol Then
                        SetupGraphLayers(DesignerController.OutputLayers.OutputView61850)
                    Else
                        SetupGraphLayers(DesignerController.OutputLayers.PhysicalOutputView)
                    End If
                    graphDoc.HardwareOutputs.OutputDeleted(deletedOutput, graphDoc)
                    SetupGraphLayers(CType(Me.Parent, LogicLayerView))
                Next
                _deletedOutputs = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Inspects only the objects the user selected; links removed along with their nodes are
        ''' not part of the selection. Each of the four output kinds is recorded with its type and
        ''' point name so that OnSelectionDeleted can update the tracker after the base delete has
        ''' finished.
        ''' </summary>
        Protected Overrides Sub OnSelectionDeleting(ByVal evt As System.ComponentModel.CancelEventArgs)
            MyBase.OnSelectionDeleting(evt)
            'This event fires during deletion of user selected objects.  It doesn't include deletion of links
            'when objects at attached links are deleted.
            'Look for output objects in the selection
            Using selEnum As GoCollectionEnumerator = Selection.GetEnumerator()
                While selEnum.MoveNext()
                    Dim obj As GoObject = selEnum.Current
                    If TypeOf obj Is PhysicalOutput Then
                        Dim deletedOutput As New HardwareOutputTracker.DeletedOutput()
                        deletedOutput.OutputType = HardwareOutputTracker.OutputType.Physical
                        deletedOutput.OutputName = CType(obj, PhysicalOutput).PointName
                        AddDeletedOutput(deletedOutput)
                    End If
                    If TypeOf obj Is RemoteOutput Then
                        Dim deletedOutput As New HardwareOutputTracker.DeletedOutput()
                        deletedOutput.OutputType = HardwareOutputTracker.OutputType.Remote
                        deletedOutput.OutputName = CType(obj, RemoteOutput).PointName
                        AddDeletedOutput(deletedOutput)
                    End If
                    If TypeOf obj Is CtrlRelayOutput Then
                        Dim deletedOutput As New HardwareOutputTracker.DeletedOutput()
                        deletedOutput.OutputType = HardwareOutputTracker.OutputType.LogicControlRelay
                        deletedOutput.OutputName = CType(obj, CtrlRelayOutput).PointName
                        AddDeletedOutput(deletedOutput)
                    End If
                    If TypeOf obj Is _61850Output Then
                        Dim deletedOutput As New HardwareOutputTracker.DeletedOutput()
                        deletedOutput.OutputType = HardwareOutputTracker.OutputType._61850Protocol
                        deletedOutput.OutputName = CType(obj, _61850Output).PointName
                        AddDeletedOutput(deletedOutput)
                    End If
                End While
            End Using
        End Sub

#End Region

#Region "Additional Functions"

#Region "DoExternalDrop Functions"

        ''' <summary>
        ''' Looks up the element by name and version in the device data, builds a function block
        ''' from its data and copies its enabled status. Insertion, selection and InsertAutoLogic0s
        ''' all run inside one transaction, so a single undo removes them together. The returned
        ''' selection holds only the new block.
        ''' </summary>
        Private Function DoExternalDrop_AddLogicElementObject(ByVal evt As System.Windows.Forms.DragEventArgs, ByVal dataObject As Object) As Northwoods.Go.IGoCollection
            Dim ledata As LogicElementTreeNodeData = CType(dataObject, LogicElementTreeNodeData)

            Dim levar As LogicElements.LogicElement = DiagramController.DeviceData.LogicElements.Item(ledata.ElementName, ledata.Version)
            Dim logicBlock As New LogicFunctionBlock(levar.LogicElementData)
            Dim enStatus As LogicHelpers.EnabledStatusEnum = levar.EnabledStatus
            logicBlock.SetEnabledStatus(enStatus, False)
            ' DragEventArgs.X and Y are screen coordinates. PointToClient converts them to view
            ' space and ConvertViewToDoc to document space, so the block lands under the cursor at
            ' any scroll position or zoom.
            Dim dragPoint As New Point(evt.X, evt.Y)
            Dim pv As Point = MyBase.PointToClient(dragPoint)
            Dim pd As PointF = ConvertViewToDoc(pv)
            StartTransaction()
            Selection.Clear()

            'Set HotSpot to emphasize where in the object we chose to drag from
            Selection.HotSpot = New SizeF(0, 0)
            ' With the hot spot at (0, 0), Position puts the block's top-left corner exactly at
            ' the drop point.
            logicBlock.Position = pd

            Document.Add(logicBlock)

            Selection.Add(logicBlock)
            'Insert AutoLogic0s as needed - C-36999
            LogicHelpers.InsertAutoLogic0s(CType(Document, BaslerGoDocument), logicBlock)

            FinishTransaction(MLString.ml_string(242, "Insert from TreeView"))
            Me.Focus()
            Return Selection
        End Function

        ''' <summary>
        ''' Creates the I/O object by reflection from the tree node's GoDiagramObject name. Hardware
        ''' outputs whose point is already at its connector limit are refused. Otherwise the object
        ''' is inserted in one transaction; an off-page input is then tied to its source by an
        ''' invisible link, and a hardware output is registered with the tracker and its output view
        ''' is laid out again.
        ''' </summary>
        Private Function DoExternalDrop_AddLogicIOObject(ByVal evt As System.Windows.Forms.DragEventArgs, ByVal dataObject As Object) As Northwoods.Go.IGoCollection
            Dim logicIOTreeNodeData As LogicIOTreeNodeData = CType(dataObject, LogicIOTreeNodeData)
            ' In VB, args(0) declares a one-element array with upper bound 0, holding the single
            ' constructor argument.
            Dim args(0) As Object
            ' Off-page inputs and outputs take the tree node itself as their constructor argument.
            ' Every other kind takes the device logic variable named by PointName. If that lookup
            ' throws, the drop is abandoned with Nothing before anything is created.
            If logicIOTreeNodeData.GoDiagramObject = "OffPageInput" Or logicIOTreeNodeData.GoDiagramObject = "OffPageOutput" Then
                args(0) = logicIOTreeNodeData
            Else
                Try
                    args(0) = DiagramController.DeviceData.DeviceLogicVariables(logicIOTreeNodeData.PointName)
                Catch ex As Exception
                    Return Nothing
                End Try
            End If

            ' The type name is the LogicInOuts namespace plus GoDiagramObject. A Nothing assembly
            ' name makes Activator search the executing assembly, and the True argument makes the
            ' type-name match ignore case. Unwrap turns the returned handle into the object
            ' itself.
            Dim newLogicIOObject As GoObject = CType(Activator.CreateInstance(Nothing, "Basler.IXSATRO.LogicLibrary2.LogicInOuts." & logicIOTreeNodeData.GoDiagramObject, True, Reflection.BindingFlags.CreateInstance, Nothing, args, Nothing, Nothing).Unwrap(), GoObject)

            Dim dragPoint As New Point(evt.X, evt.Y)
            Dim pv As Point = MyBase.PointToClient(dragPoint)
            Dim pd As PointF = ConvertViewToDoc(pv)

            ' Only the four hardware output kinds are subject to the per-point connector limit.
            ' Inputs and off-page objects skip this check.
            If TypeOf newLogicIOObject Is PhysicalOutput Or _
                TypeOf newLogicIOObject Is RemoteOutput Or _
                TypeOf newLogicIOObject Is CtrlRelayOutput Or _
                TypeOf newLogicIOObject Is _61850Output Then
                Dim theLogicIOBase As LogicInOutsBase = CType(newLogicIOObject, LogicInOutsBase)

                ' Refuses the drop once this point name already has at least as many connectors as
                ' MultiPortGateMaxInputLimit. With a limit of 4 and four connectors placed, the
                ' fifth drop shows the message and adds nothing.
                If CType(Document, BaslerGoDocument).HardwareOutputs(theLogicIOBase.PointName).OutputConnectors.Count >= DiagramController.DeviceData.LogicConstraints.MultiPortGateMaxInputLimit Then
                    ' The message names the output kind. Inside this block the fallback case can
                    ' only be a PhysicalOutput.
                    Dim outputName As String
                    If TypeOf newLogicIOObject Is RemoteOutput Then
                        outputName = MLString.ml_string(243, "Remote Output")
                    ElseIf TypeOf newLogicIOObject Is CtrlRelayOutput Then
                        outputName = MLString.ml_string(244, "Control Relay Output")
                    ElseIf TypeOf newLogicIOObject Is _61850Output Then
                        outputName = MLString.ml_string(245, "61850 Protocol Output")
                    Else
                        outputName = MLString.ml_string(246, "Physical Output")
                    End If
                    'The point name plus output is already connected to the maximum number of in/outs
                    MessageBox.Show(String.Format(MLString.ml_string(247, "The {0} {1} can only be used in the logic diagram {2} times."), theLogicIOBase.PointName, outputName, DiagramController.DeviceData.LogicConstraints.MultiPortGateMaxInputLimit.ToString()), MLString.ml_string(248, "Output Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Returning before StartTransaction leaves the document and the selection
                    ' untouched.
                    Return Nothing
                End If
            End If

            ' Everything from here shares one transaction, so undo removes the new object together
            ' with any link or connector added below.
            StartTransaction()
            Selection.Clear()
            'Set HotSpot to emphasize where in the object we chose to drag from
            Selection.HotSpot = New SizeF(0, 0)

            newLogicIOObject.Position = pd

            Document.Add(newLogicIOObject)

            Selection.Add(newLogicIOObject)


            ' Links a new off-page input to the invisible port recorded in OffPageTracker under
            ' the same point name, using an invisible GraphLink to its own invisible port.
            ' SetupLink reports whether the two ports form a valid link, and the link is added
            ' only in that case.
            If TypeOf newLogicIOObject Is OffPageInput Then
                Dim graphDoc As BaslerGoDocument = CType(Document, BaslerGoDocument)
                Dim theOffPageInput As OffPageInput = CType(newLogicIOObject, OffPageInput)
                Dim fromPortId As Integer = graphDoc.OffPageTracker(theOffPageInput.PointName).InvisiblePortPartID
                Dim toPortId As Integer = theOffPageInput.InvisiblePortPartID
                Dim theLink As New GraphLink(GraphLink.GraphLinkType.Invisible, False)
                Dim isValidLink As Boolean = theLink.SetupLink(graphDoc, fromPortId, toPortId)
                If isValidLink Then
                    Document.Add(theLink)
                End If
            ElseIf TypeOf newLogicIOObject Is PhysicalOutput Then
                ' Each hardware output kind follows the same order: point the document layers at
                ' that kind's output view, register the connector, lay out that view again, then
                ' point the layers back at the view being edited.
                Dim graphDoc As BaslerGoDocument = CType(Document, BaslerGoDocument)
                Dim deviceLogicVar As DeviceData.DeviceLogicVariables.DeviceLogicVariable = DiagramController.DeviceData.DeviceLogicVariables(logicIOTreeNodeData.PointName)

                ' AddOutputConnector runs while the physical output view's layers are current. The
                ' final SetupGraphLayers restores the parent view's layers for the objects added
                ' later.
                SetupGraphLayers(DesignerController.OutputLayers.PhysicalOutputView)
                graphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputTracker.OutputType.Physical, graphDoc, newLogicIOObject, deviceLogicVar)
                AutoLayoutLogicLayerView(DesignerController.OutputLayers.PhysicalOutputView)
                SetupGraphLayers(CType(Parent, LogicLayerView))
            ElseIf TypeOf newLogicIOObject Is RemoteOutput Then
                ' Same sequence as the physical case, using the remote output view and type.
                Dim graphDoc As BaslerGoDocument = CType(Document, BaslerGoDocument)
                Dim deviceLogicVar As DeviceData.DeviceLogicVariables.DeviceLogicVariable = DiagramController.DeviceData.DeviceLogicVariables(logicIOTreeNodeData.PointName)

                SetupGraphLayers(DesignerController.OutputLayers.RemoteOutputView)
                graphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputTracker.OutputType.Remote, graphDoc, newLogicIOObject, deviceLogicVar)
                AutoLayoutLogicLayerView(DesignerController.OutputLayers.RemoteOutputView)
                SetupGraphLayers(CType(Parent, LogicLayerView))
            ElseIf TypeOf newLogicIOObject Is CtrlRelayOutput Then
                ' Same sequence as the physical case, using the control relay output view and
                ' type.
                Dim graphDoc As BaslerGoDocument = CType(Document, BaslerGoDocument)
                Dim deviceLogicVar As DeviceData.DeviceLogicVariables.DeviceLogicVariable = DiagramController.DeviceData.DeviceLogicVariables(logicIOTreeNodeData.PointName)

                SetupGraphLayers(DesignerController.OutputLayers.LCROutputView)
                graphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputTracker.OutputType.LogicControlRelay, graphDoc, newLogicIOObject, deviceLogicVar)
                AutoLayoutLogicLayerView(DesignerController.OutputLayers.LCROutputView)
                SetupGraphLayers(CType(Parent, LogicLayerView))
            ElseIf TypeOf newLogicIOObject Is _61850Output Then
                ' Same sequence as the physical case, using the 61850 output view and type.
                Dim graphDoc As BaslerGoDocument = CType(Document, BaslerGoDocument)
                Dim deviceLogicVar As DeviceData.DeviceLogicVariables.DeviceLogicVariable = DiagramController.DeviceData.DeviceLogicVariables(logicIOTreeNodeData.PointName)

                SetupGraphLayers(DesignerController.OutputLayers.OutputView61850)
                graphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputTracker.OutputType._61850Protocol, graphDoc, newLogicIOObject, deviceLogicVar)
                AutoLayoutLogicLayerView(DesignerController.OutputLayers.OutputView61850)
                SetupGraphLayers(CType(Parent, LogicLayerView))
            End If

            ' The undo name matches the element drop, and the returned selection contains just the
            ' new object.
            FinishTransaction(MLString.ml_string(242, "Insert from TreeView"))
            Me.Focus()
            Return Selection
        End Function

        ''' <summary>
        ''' Accepts a palette drag only when it carries exactly one object; otherwise nothing is
        ''' dropped. A counter or timer is refused with a message when the tracker's first-available
        ''' lookup returns -1, meaning all of them are in use. Any other single object, or a counter
        ''' or timer with a free slot, goes to the base GoView drop after the view takes focus.
        ''' </summary>
        Private Function DoExternalDrop_AddGoPaletteObject(ByVal evt As System.Windows.Forms.DragEventArgs, ByVal dataObject As Object) As Northwoods.Go.IGoCollection
            'Special handling of drops from GoPalette
            'The mouse is up. GoPalette is used to drag and drop objects and we receive Go`s native drop object, GoSelection(Of GoObject)
            Dim goSelection As GoSelection = CType(dataObject, GoSelection)
            'TFS680408 Logic Objects placed in pallete
            If goSelection.Count = 1 Then
                If TypeOf goSelection.First Is LogicComponents.Counter Then
                    If DiagramController.GraphDoc.BeanCounter.LogicCounterTimerTracker.GetFirstAvailableCounter() = -1 Then
                        MessageBox.Show(String.Format(MLString.ml_string(249, "All {0} Logic Counters are being used."), DiagramController.GraphDoc.BeanCounter.LogicCounterTimerTracker.TotalCountersAvailable.ToString()), MLString.ml_string(250, "Counter Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return Nothing
                    Else
                        Me.Focus()
                        Return MyBase.DoExternalDrop(evt)
                    End If
                ElseIf TypeOf goSelection.First Is LogicTimer Then
                    If DiagramController.GraphDoc.BeanCounter.LogicCounterTimerTracker.GetFirstAvailableTimer() = -1 Then
                        MessageBox.Show(String.Format(MLString.ml_string(251, "All {0} Logic Timers are being used."), DiagramController.GraphDoc.BeanCounter.LogicCounterTimerTracker.TotalTimersAvailable.ToString()), MLString.ml_string(252, "Timer Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return Nothing
                    Else
                        Me.Focus()
                        Return MyBase.DoExternalDrop(evt)
                    End If

                Else
                    Me.Focus()
                    Return MyBase.DoExternalDrop(evt)
                End If
            End If
            Return Nothing

        End Function

#End Region

#Region "OnDocumentChanged Functions"

        ''' <summary>
        ''' Reacts to object changes according to the sub-hint. Off-page outputs refresh the
        ''' off-page input tree on a name change, and both off-page kinds pass evt.NewInt to
        ''' TriggerViewChange. A FixedInput with the BPI sub-hint re-reads its binary point index.
        ''' Every other case, off-page objects included, then falls through to the Else branch,
        ''' which handles the logic status, off-page tree and simulated input-state sub-hints.
        ''' </summary>
        Private Sub OnDocumentChanged_ChangedObject(ByVal evt As GoChangedEventArgs, ByVal graphDoc As BaslerGoDocument)
            If TypeOf evt.Object Is OffPageOutput Then
                If evt.SubHint = BaslerSubHints.OffPageNameChange Then
                    DesignerController.UpdateOPInputTreeNode()
                End If

                If evt.SubHint = BaslerSubHints.TriggerViewChange Then
                    DesignerController.TriggerViewChange(evt.NewInt)
                End If

            End If

            If TypeOf evt.Object Is OffPageInput Then
                If evt.SubHint = BaslerSubHints.TriggerViewChange Then
                    DesignerController.TriggerViewChange(evt.NewInt)
                End If
            End If

            If TypeOf evt.Object Is FixedInput AndAlso evt.SubHint = BaslerSubHints.UpdateFixedInputBPI Then
                Dim theFixedInput As FixedInput = CType(evt.Object, FixedInput)
                Dim pointName As String = theFixedInput.PointName
                ' AUTOLOGIC_0 and AUTOLOGIC_1 fixed inputs are looked up under LOGIC_0 and
                ' LOGIC_1. Any point name not in the digital points data leaves the current index
                ' unchanged.
                Select Case pointName
                    Case "AUTOLOGIC_0"
                        pointName = "LOGIC_0"
                    Case "AUTOLOGIC_1"
                        pointName = "LOGIC_1"
                End Select
                If DiagramController.DigitalPointsData.ContainsPointName(pointName) Then
                    theFixedInput.BinaryPointIndex = DiagramController.DigitalPointsData.GetByPointName(pointName).DataBaseData.BinaryPointIndex
                End If
                ' In test mode the input's test display is refreshed after the index update.
                If DesignerController.TestMode Then
                    theFixedInput.RefreshTestInfo(False)
                End If
            Else
                If evt.SubHint = BaslerSubHints.UpdateLogicStatus Then
                    DesignerController.UpdateLogicDesignerState(False)
                ElseIf evt.SubHint = BaslerSubHints.UpdateOffPageTreeArea Then
                    DesignerController.UpdateOPInputTreeNode()
                ElseIf evt.SubHint = BaslerSubHints.LogicInputStateChanged Then
                    ' Input state changes reach the simulator only in simulation mode. The point
                    ' name travels in NewValue and the state in NewInt, where 1 gives True and any
                    ' other value gives False.
                    If DiagramController.GraphDoc.SimulationMode Then
                        Dim pointName As String = CType(evt.NewValue, String)
                        Dim stateValue As Boolean = (evt.NewInt = 1)
                        DesignerController.LogicSimulator.LogicInputStateChange(pointName, stateValue)
                    End If
                End If
            End If
        End Sub

        Private Sub OnDocumentChanged_ChangedObjectLayer(ByVal evt As Northwoods.Go.GoChangedEventArgs, ByVal graphDoc As BaslerGoDocument)

        End Sub

        Private Sub OnDocumentChanged_InsertedObject(ByVal evt As Northwoods.Go.GoChangedEventArgs, ByVal graphDoc As BaslerGoDocument)

        End Sub

        ''' <summary>
        ''' Refreshes the off-page input tree node whenever an off-page output leaves the document.
        ''' Other removals need no work here.
        ''' </summary>
        Private Sub OnDocumentChanged_RemovedObject(ByVal evt As Northwoods.Go.GoChangedEventArgs, ByVal graphDoc As BaslerGoDocument)
            If TypeOf evt.Object Is OffPageOutput Then
                DesignerController.UpdateOPInputTreeNode()
            End If
        End Sub

#End Region

#Region "OnSelectionDeleted Functions"

        ''' <summary>
        ''' Creates the list only for the first output of a delete, so OnSelectionDeleted can use
        ''' Nothing to tell that no output was deleted.
        ''' </summary>
        Private Sub AddDeletedOutput(ByVal deletedOutput As HardwareOutputTracker.DeletedOutput)
            If _deletedOutputs Is Nothing Then
                _deletedOutputs = New ArrayList()
            End If
            _deletedOutputs.Add(deletedOutput)
        End Sub

#End Region

        ''' <summary>
        ''' Does nothing in simulation mode, so the cut or delete goes ahead unchanged. Otherwise
        ''' the user must confirm each off-page output that still has inputs with its name; choosing
        ''' Cancel sets e.Cancel and returns at once. In a protected document, locked objects are
        ''' collected during the walk and removed from the selection only after it ends. Example:
        ''' with three objects selected and one locked, only the other two are cut or deleted.
        ''' </summary>
        Private Sub CutDeleteSelectionCheck(ByVal e As CancelEventArgs)
            Dim theBaslerGoDocument As BaslerGoDocument = CType(Document, BaslerGoDocument)
            If Not theBaslerGoDocument.SimulationMode Then
                '' Can't cut or delete locked objects.
                Dim lockedObjects As System.Collections.ArrayList = Nothing
                Using selEnum As GoCollectionEnumerator = Selection.GetEnumerator()
                    While selEnum.MoveNext()
                        Dim obj As GoObject = selEnum.Current
                        If TypeOf obj Is OffPageOutput Then
                            Dim theOffPageOutput As OffPageOutput = CType(obj, OffPageOutput)
                            Dim inputCount As Integer = theBaslerGoDocument.OffPageTracker(theOffPageOutput.PointName).InputCount
                            If inputCount > 0 Then
                                ' The prompt shows how many inputs will go too. Choosing OK lets
                                ' the operation continue, and the walk moves on to the next
                                ' object.
                                If MessageBox.Show(String.Format(MLString.ml_string(253, "Removing the Off-Page Output '{0}' will also remove {1} Off-Page Input(s) with the same name from the logic diagram."), theOffPageOutput.PointName, inputCount), MLString.ml_string(254, "Remove Off-Page Output"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                                    e.Cancel = True
                                    Return
                                End If
                            End If
                        End If

                        If theBaslerGoDocument.LogicDocumentProtected Then
                            Dim lockObj As ILogicLockObject = TryCast(obj, ILogicLockObject)
                            If lockObj IsNot Nothing AndAlso lockObj.IsLocked Then
                                If lockedObjects Is Nothing Then
                                    lockedObjects = New ArrayList()
                                End If
                                lockedObjects.Add(obj)
                            End If
                        End If
                    End While
                End Using
                If lockedObjects IsNot Nothing Then
                    For i As Integer = 0 To lockedObjects.Count - 1
                        Selection.Remove(CType(lockedObjects(i), GoObject))
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Pastes where the background was right-clicked. The last input's document point is saved
        ''' before pasting. The pasted selection is then moved by the offset from its bounds'
        ''' top-left corner to that point. Example: a click at (200, 150) with bounds starting at
        ''' (40, 30) moves the selection by (160, 120). Paste and move share one transaction, so one
        ''' undo reverts both.
        ''' </summary>
        Private Sub Paste_Command(ByVal sender As Object, ByVal e As System.EventArgs)
            '232404 needed to paste in same spot user right-clicked
            Dim point As PointF = MyBase.LastInput.DocPoint
            StartTransaction()
            Selection.Clear()
            EditPaste()
            Dim bounds As RectangleF = GoDocument.ComputeBounds(Selection, Me)
            Dim dspMouse As New SizeF(point.X - bounds.X, point.Y - bounds.Y)
            MoveSelection(Selection, dspMouse, True)
            FinishTransaction(MLString.ml_string(255, "Context Paste"))
        End Sub

        ''' <summary>
        ''' Post-processes objects just pasted or copied into the view. Layer identifiers are
        ''' stamped and objects moved into the current layers; off-page inputs get their invisible
        ''' link; hardware outputs are registered; device BPIs are re-read. Copied links are then
        ''' validated, and invalid ones are removed and reported. Each output view that received
        ''' outputs is laid out once at the end rather than once per output.
        ''' </summary>
        Private Sub ProcessCopiedSelection()
            ' Each flag records whether any output of that kind was pasted, so the matching view
            ' is laid out only once after the loop.
            Dim outputPhysical As Boolean = False
            Dim outputRemote As Boolean = False
            Dim outputLCR As Boolean = False
            Dim output61850 As Boolean = False
            Dim copiedLinks As New List(Of GraphLink)()

            For Each obj As GoObject In Selection
                Dim objectInfo As ILogicObjectInfo = TryCast(obj, ILogicObjectInfo)
                If objectInfo IsNot Nothing Then
                    'BCC-770 assign the layer of selection objects
                    Dim strLayerId As String = Document.DefaultLayer.Identifier.ToString()
                    objectInfo.SetLayerIdentifier(strLayerId)
                Else
                    Dim goGraphLink As GraphLink = TryCast(obj, GraphLink)
                    If goGraphLink IsNot Nothing Then
                        'BCC-770 assign the layer of selection link
                        Dim strLayerId As String = Document.LinksLayer.Identifier.ToString()
                        goGraphLink.LayerIdentifier = strLayerId
                    Else
                        'BCC-770 assign the layer of selection comment block
                        Dim commentblock As CommentBlock = TryCast(obj, CommentBlock)
                        If commentblock IsNot Nothing Then
                            Dim strLayerId As String = Document.DefaultLayer.Identifier.ToString()
                            commentblock.LayerIdentifier = strLayerId
                        End If
                    End If

                End If
                ' Every IGoLink goes to the links layer and every other object to the default
                ' layer. At this point both are the parent view's layers, because each output
                ' registration below switches back to them.
                Dim theGraphDoc As BaslerGoDocument = CType(Document, BaslerGoDocument)
                'BCC-770 add the links to the links layer.
                If TypeOf obj Is IGoLink Then
                    copiedLinks.Add(TryCast(obj, GraphLink))
                    Document.LinksLayer.Add(obj)
                Else
                    Document.DefaultLayer.Add(obj)
                End If

                ' Copied off-page inputs are tied to their tracker entry's invisible port in the
                ' same way as a tree drop.
                If TypeOf obj Is OffPageInput Then
                    Dim theOffPageInput As OffPageInput = CType(obj, OffPageInput)
                    Dim fromPortId As Integer = theGraphDoc.OffPageTracker(theOffPageInput.PointName).InvisiblePortPartID
                    Dim toPortId As Integer = theOffPageInput.InvisiblePortPartID
                    Dim theLink As New GraphLink(GraphLink.GraphLinkType.Invisible, False)
                    Dim isValidLink As Boolean = theLink.SetupLink(theGraphDoc, fromPortId, toPortId)
                    If isValidLink Then
                        Document.Add(theLink)
                    End If
                ElseIf TypeOf obj Is PhysicalOutput Then
                    ' Registration follows the drop path but leaves out the per-output
                    ' auto-layout; the flag defers the layout until after the loop.
                    Dim theLogicIO As PhysicalOutput = CType(obj, PhysicalOutput)
                    Dim deviceLogicVar As DeviceData.DeviceLogicVariables.DeviceLogicVariable = DiagramController.DeviceData.DeviceLogicVariables(theLogicIO.PointName)
                    SetupGraphLayers(DesignerController.OutputLayers.PhysicalOutputView)
                    theGraphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputTracker.OutputType.Physical, theGraphDoc, obj, deviceLogicVar)
                    SetupGraphLayers(CType(Parent, LogicLayerView))
                    outputPhysical = True
                ElseIf TypeOf obj Is RemoteOutput Then
                    Dim theLogicIO As RemoteOutput = CType(obj, RemoteOutput)
                    Dim deviceLogicVar As DeviceData.DeviceLogicVariables.DeviceLogicVariable = DiagramController.DeviceData.DeviceLogicVariables(theLogicIO.PointName)

                    SetupGraphLayers(DesignerController.OutputLayers.RemoteOutputView)
                    theGraphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputTracker.OutputType.Remote, theGraphDoc, obj, deviceLogicVar)
                    SetupGraphLayers(CType(Parent, LogicLayerView))
                    outputRemote = True
                ElseIf TypeOf obj Is CtrlRelayOutput Then
                    Dim theLogicIO As CtrlRelayOutput = CType(obj, CtrlRelayOutput)
                    Dim deviceLogicVar As DeviceData.DeviceLogicVariables.DeviceLogicVariable = DiagramController.DeviceData.DeviceLogicVariables(theLogicIO.PointName)

                    SetupGraphLayers(DesignerController.OutputLayers.LCROutputView)
                    theGraphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputTracker.OutputType.LogicControlRelay, theGraphDoc, obj, deviceLogicVar)
                    SetupGraphLayers(CType(Parent, LogicLayerView))
                    outputLCR = True
                ElseIf TypeOf obj Is _61850Output Then
                    Dim theLogicIO As _61850Output = CType(obj, _61850Output)
                    Dim deviceLogicVar As DeviceData.DeviceLogicVariables.DeviceLogicVariable = DiagramController.DeviceData.DeviceLogicVariables(theLogicIO.PointName)

                    SetupGraphLayers(DesignerController.OutputLayers.OutputView61850)
                    theGraphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputTracker.OutputType._61850Protocol, theGraphDoc, obj, deviceLogicVar)
                    SetupGraphLayers(CType(Parent, LogicLayerView))
                    output61850 = True
                End If

                ' Only objects reporting HasBPIFromDevice refresh binary point indexes. I/O
                ' objects look theirs up by point name and keep the old value if the name is
                ' unknown; function blocks go through UpdateLogicBlockBPIs. In test mode the test
                ' display is then refreshed.
                If TypeOf obj Is ILogicObjectInfo AndAlso CType(obj, ILogicObjectInfo).HasBPIFromDevice Then
                    If TypeOf obj Is LogicInOutsBase Then
                        Dim theLogicIO As LogicInOutsBase = CType(obj, LogicInOutsBase)
                        If DiagramController.DigitalPointsData.ContainsPointName(theLogicIO.PointName) Then
                            theLogicIO.BinaryPointIndex = DiagramController.DigitalPointsData.GetByPointName(theLogicIO.PointName).DataBaseData.BinaryPointIndex
                        End If
                    End If
                    If TypeOf obj Is LogicFunctionBlock Then
                        CType(obj, LogicFunctionBlock).UpdateLogicBlockBPIs(DiagramController.DigitalPointsData, True, Nothing, Nothing)
                    End If
                    If DesignerController.TestMode AndAlso TypeOf obj Is IGoObjectRefresh Then
                        CType(obj, IGoObjectRefresh).RefreshTestInfo(False)
                    End If
                End If

            Next

            'Validate the copied and pasted selection links
            Dim invalidLinkCollection As New List(Of String)()
            ' Each copied link is checked again against its ports. Invalid ones are removed from
            ' the links layer and described by the user point names of their end nodes, numbered
            ' from 1 in the order found. Example: the second invalid link, from A to B, reads "2)
            ' A to B".
            For Each link As GraphLink In copiedLinks
                If Not GraphLinkTools.IsValidLink(link.FromPort, link.ToPort, link.PartID) Then
                    ' Both end nodes are cast to the view's node class, and the cast throws for
                    ' any other node type.
                    Dim portFrom As String = CType(link.FromNode, BaslerGoNode).UserPointName
                    Dim portTo As String = CType(link.ToNode, BaslerGoNode).UserPointName
                    invalidLinkCollection.Add(String.Format(MLString.ml_string(256, "{0}) {1} to {2}"), invalidLinkCollection.Count + 1, portFrom, portTo))
                    Document.LinksLayer.Remove(link)
                End If
            Next

            ' Lines are joined with newlines, with none before the first. The message puts a blank
            ' line between the heading and the list.
            If invalidLinkCollection.Count > 0 Then
                Dim invalidLinksText As New StringBuilder()
                For Each s As String In invalidLinkCollection
                    If invalidLinksText.Length <> 0 Then
                        invalidLinksText.Append(ControlChars.NewLine)
                    End If
                    invalidLinksText.Append(s)
                Next
                Dim msg As String = MLString.ml_string(257, "The paste operation resulted in some invalid connections between objects in the logic diagram.  The following connections were removed:")
                MessageBox.Show(String.Format("{0}{1}{1}{2}", msg, ControlChars.NewLine, invalidLinksText.ToString()), MLString.ml_string(258, "Paste Operation Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' Each output view is switched in, laid out and switched back once, however many
            ' outputs of that kind were pasted.
            If outputPhysical Then
                SetupGraphLayers(DesignerController.OutputLayers.PhysicalOutputView)
                AutoLayoutLogicLayerView(DesignerController.OutputLayers.PhysicalOutputView)
                SetupGraphLayers(CType(Parent, LogicLayerView))
            End If

            If outputRemote Then
                SetupGraphLayers(DesignerController.OutputLayers.RemoteOutputView)
                AutoLayoutLogicLayerView(DesignerController.OutputLayers.RemoteOutputView)
                SetupGraphLayers(CType(Parent, LogicLayerView))
            End If

            If outputLCR Then
                SetupGraphLayers(DesignerController.OutputLayers.LCROutputView)
                AutoLayoutLogicLayerView(DesignerController.OutputLayers.LCROutputView)
                SetupGraphLayers(CType(Parent, LogicLayerView))
            End If

            If output61850 Then
                SetupGraphLayers(DesignerController.OutputLayers.OutputView61850)
                AutoLayoutLogicLayerView(DesignerController.OutputLayers.OutputView61850)
                SetupGraphLayers(CType(Parent, LogicLayerView))
            End If

            'Need to update edit buttons for the logic view (BCC-760)
            DesignerController.UpdateEditButtonsState(Me)
        End Sub

        ''' <summary>
        ''' Points the document's DefaultLayer and LinksLayer at the given view's node and link
        ''' layers, looked up by identifier. Later Document.Add calls place objects in these layers.
        ''' Callers switch to an output view, do their work there, and switch back to the parent
        ''' view.
        ''' </summary>
        Private Sub SetupGraphLayers(ByVal logicView As LogicLayerView)
            Dim graphDoc As BaslerGoDocument = CType(Me.Document, BaslerGoDocument)
            Dim logicLayer As GoLayer = graphDoc.Layers.Find(logicView.NodeLayerIdentifier)
            Dim linkLayer As GoLayer = graphDoc.Layers.Find(logicView.LinksLayerIdentifier)
            graphDoc.DefaultLayer = logicLayer
            graphDoc.LinksLayer = linkLayer
        End Sub

        ''' <summary>
        ''' Lays out only the given layer view by passing its node and link layer identifiers,
        ''' together with this view, to InteriorDecorator. Drops and pastes call it without a
        ''' transaction of their own, inside whatever transaction they are running; the context-menu
        ''' command wraps it in one.
        ''' </summary>
        Public Sub AutoLayoutLogicLayerView(ByVal logicLayerView As LogicLayerView)
            Dim interiorDecorator As New InteriorDecorator()
            Dim nodesLayerIdentifier As String = logicLayerView.NodeLayerIdentifier
            Dim linksLayerIdentifier As String = logicLayerView.LinksLayerIdentifier
            interiorDecorator.DecorateLogicView(Me, nodesLayerIdentifier, linksLayerIdentifier)
        End Sub

        ''' <summary>
        ''' Lays out the view the user right-clicked in, inside one transaction named after that
        ''' layer's display name, so the whole layout undoes in one step.
        ''' </summary>
        Private Sub AutoLayoutCurrentView_Command(ByVal sender As Object, ByVal e As EventArgs)
            StartTransaction()
            Dim logicLayerView As LogicLayerView = CType(Parent, LogicLayerView)
            AutoLayoutLogicLayerView(logicLayerView)
            FinishTransaction(String.Format(MLString.ml_string(259, "Automatic Layout of {0} View"), DiagramController.LogicLayers(logicLayerView.NodeLayerIdentifier).DisplayName))
        End Sub

        ''' <summary>
        ''' Opens the tab-name editor modally over this view. Tab names are refreshed afterwards
        ''' whatever the dialog result, and Using disposes the dialog.
        ''' </summary>
        Public Sub RenameLogicTabs_Command(ByVal sender As Object, ByVal e As EventArgs)
            Using dlg As New LogicLayerNameEditor(DiagramController.LogicLayers)
                dlg.ShowDialog(Me)
                DesignerController.UpdateLogicTabNames(True)
            End Using
        End Sub


        ''' <summary>
        ''' Update the ScanList/ABR based on which logic links were created/removed 
        ''' </summary>
        ''' <param name="undo">True if this is an Undo operation; false otherwise</param>
        Private Sub UpdateLogicData(ByVal edits As GoUndoManagerCompoundEdit, ByVal undo As Boolean)
            ' Set when any edit in the compound edit has a link as its object.
            Dim updateScanList As Boolean = False

            'Only certain events should trigger an ScanList update
            'probably just link insertions and deleted (which undo's will cover)

            ' BCC-630 Link insertions and deletions (which undo's will also cover any other object insertions or deletions).
            'Check all of the events in this edit to see if any links were deleted or inserted.  If so flag 
            'the scan list for updating.
            If edits IsNot Nothing AndAlso edits.AllEdits IsNot Nothing Then
                Dim listOfEdits As IList(Of IGoUndoableEdit) = edits.AllEdits
                ' Need to walk the edits list in the order required for an undo vs a redo
                ' C-36260...href links not updating scan list consistently
                If undo Then
                    ' For undo the edits are walked from last to first; otherwise they are walked
                    ' from first to last, matching the order in which they are applied.
                    For k As Integer = listOfEdits.Count - 1 To 0 Step -1
                        Dim args As GoChangedEventArgs = TryCast(listOfEdits(k), GoChangedEventArgs)
                        If TypeOf args.GoObject Is IGoLink Then
                            updateScanList = True
                        End If
                    Next
                Else
                    For k As Integer = 0 To listOfEdits.Count - 1
                        Dim args As GoChangedEventArgs = TryCast(listOfEdits(k), GoChangedEventArgs)
                        If TypeOf args.GoObject Is IGoLink Then
                            updateScanList = True
                        End If
                    Next
                End If
            End If
            ' At most one partial compile runs per compound edit, however many link edits it
            ' holds. The designer state and toolbar are refreshed for every compound edit passed
            ' in, whether or not it involved a link.
            If updateScanList Then
                'Link insert or delete detected (or redo of insert or delete detected)
                'So Update the Crosspoints file for the device to send to the device
                DesignerController.DiagramController.DoPartialCompile()
            End If

            DesignerController.UpdateLogicDesignerState(False)
            DesignerController.UpdateToolBarButtonsState(Me)
        End Sub

#End Region

    End Class

End Namespace
