Option Explicit On 
Option Strict On

Imports System.Text
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports Basler.IXSATRO.LogicLibrary.LogicFunctions
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Partial Public Class LogicGraphView
    Inherits GoView

#Region " Fields "

    ' Used to store information about any outputs deleted from the logic diagram
    ' so that the Hardware Output Tree area can be updated after the delete
    ' operation has completed...
    Private _deletedOutputs As ArrayList

    ' This field holds the object which is the primary selection.  This is a
    ' work around for the DevExpress editing commands' misbehavior.  It is used
    ' by the OnObjectGotSelection and OnObjectLostSelection event handlers to
    ' determine whether the logic editing commands should have their state
    ' updated...
    Private _primarySelection As GoObject

    Private _logicSetup As LogicSetup

    Private _portHighlightBrush As System.Drawing.Brush
    ''' <summary>
    ''' The default highlight pen is red and 2 units wide, and can be replaced through
    ''' PortHighlightPen. The brush has no default and stays Nothing until it is set.
    ''' </summary>
    Private _portHighlightPen As New System.Drawing.Pen(Drawing.Color.Red, 2.0F)

#End Region

#Region " Constructors "

    ' Create the LogicGraphView...
    Public Sub New()
        MyBase.New()

        ' This call is required by code generation...
        InitializeComponent()

        Me.AllowDragOut = False ' Don't allow selected objects to be dragged out of the LogicView...

        ' Make a single click perform a select objects, the right mouse button
        ' will perform the context menu...
        Me.ContextClickSingleSelection = False

        ' Objects are moved in realtime so all logic links can be moved
        ' correctly and have the correct link routing...
        Me.DragsRealtime = True

        ' Create NewLinkClass objects of type GraphLink...
        Me.NewLinkClass = GetType(GraphLink)

        ' Replace the existing GoToolLinkingNew and GoToolRelinking Go Mouse Tools
        ' with BaslerToolLinkingNew and BaslerToolRelinking which restrict link
        ' creation so an OutputPort can only have one link and replaces the link
        ' if a second link is created from that OutputPort...
        Me.ReplaceMouseTool(GetType(GoToolLinkingNew), New BaslerToolLinkingNew(Me))
        Me.ReplaceMouseTool(GetType(GoToolRelinking), New BaslerToolRelinking(Me))

    End Sub

#End Region

#Region " Properties "


    ''' <summary>
    ''' Write-only and never checked for Nothing. Nearly every handler here dereferences
    ''' _logicSetup, so it has to be assigned before the view receives drops, clicks or document
    ''' changes.
    ''' </summary>
    Public WriteOnly Property LogicSetup() As LogicSetup
        Set(ByVal Value As LogicSetup)
            _logicSetup = Value
        End Set
    End Property

    Public Property PortHighlightBrush() As System.Drawing.Brush
        Get
            Return _portHighlightBrush
        End Get
        Set(ByVal Value As System.Drawing.Brush)
            _portHighlightBrush = Value
        End Set
    End Property

    Public Property PortHighlightPen() As System.Drawing.Pen
        Get
            Return _portHighlightPen
        End Get
        Set(ByVal Value As System.Drawing.Pen)
            _portHighlightPen = Value
        End Set
    End Property


#End Region

#Region " Methods "

    ' Called after objects have been dropped into the LogicGraphView.  If a single
    ' logic block was dropped, Auto-Logic 0s are inserted into its placeholders.
    Private Sub LogicGraphView_ExternalObjectsDropped(ByVal sender As Object, ByVal e As Northwoods.Go.GoInputEventArgs) Handles Me.ExternalObjectsDropped
        ' Cast the sender object as a LogicGraphView...
        Dim graphView As LogicGraphView = TryCast(sender, LogicGraphView)
        If graphView IsNot Nothing Then
            ' Check to see if only one object was dragged to the LogicGraphView.  If so
            ' check to see if it is a single logic blocks and if it is then call
            ' InsertAutoLogic0s to place an Auto-Logic 0 in multiple placeholders...
            If graphView.Selection.Count = 1 Then
                ' Only a lone LogicBlocksBase gets Auto-Logic 0s. A drop of several objects,
                ' or of any other type, is left exactly as dropped.
                Dim logicBlocks As LogicBlocksBase = TryCast(graphView.Selection.First, LogicBlocksBase)
                If logicBlocks IsNot Nothing Then
                    Dim graphDoc As LogicGraphDocument = DirectCast(Me.Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)
                    ' A single logic block object was copied.  Check to see whether we
                    ' need to insert a single or multiple Auto-Logic 0s into the
                    ' object's placeholders...
                    LogicHelpers.InsertAutoLogic0s(graphDoc, logicBlocks)
                End If
            End If
        End If
    End Sub


    ' Create the new GraphLink and add it to the document...
    Public Overrides Function CreateLink(ByVal from As Northwoods.Go.IGoPort, ByVal [to] As Northwoods.Go.IGoPort) As Northwoods.Go.IGoLink
        ' Every link the view creates passes through here. In test mode a link that implements
        ' IGoObjectRefresh is coloured at once. The condition uses And, so
        ' _logicSetup.TestMode is read even when the base returns Nothing.
        Dim link As IGoLink = MyBase.CreateLink(from, [to])

        ' Check to see if a link was successful created...
        If (link IsNot Nothing And _logicSetup.TestMode) AndAlso TypeOf link Is IGoObjectRefresh Then
            ' Link was created and LogicSetup is in Test Mode.  Call the 
            ' RefreshTestInfo method on the object so its color and port's brushes
            ' are setup correctly...
            DirectCast(link, IGoObjectRefresh).RefreshTestInfo(False)
        End If

        Return link
    End Function

    ' Called when an object is dragged from the TreeView, Go Palette Control or
    ' Windows Explorer...
    Protected Overrides Function DoExternalDrop(ByVal evt As System.Windows.Forms.DragEventArgs) As Northwoods.Go.IGoCollection
        ' Drop kinds are tried in a fixed order: tree I/O points, then tree logic elements,
        ' then palette selections. Anything else, such as items from Windows Explorer, adds
        ' nothing and only takes focus.
        Dim dragData As IDataObject = evt.Data

        ' Check to see what type of object is being dragged...
        Dim dataObject2 As Object = dragData.GetData(GetType(LogicIOTreeNodeData))

        If dataObject2 IsNot Nothing Then
            Return DoExternalDrop_AddLogicIOObject(evt, dataObject2)
        Else
            dataObject2 = dragData.GetData(GetType(LogicElementTreeNodeData))

            If dataObject2 IsNot Nothing Then
                Return DoExternalDrop_AddLogicElementObject(evt, dataObject2)
            Else
                dataObject2 = dragData.GetData(GetType(GoSelection))

                If dataObject2 IsNot Nothing Then
                    Return DoExternalDrop_AddGoPaletteObject(evt, dataObject2)
                Else
                    ' Set the focus to the logic graph view control.  This is done
                    ' so that the Edit>Copy ad Edit>Cut commands can be used while an
                    ' object is selected in the LogicGraphView.
                    Me.Focus()

                    Return Nothing
                End If
            End If
        End If
    End Function

    ' Copy the selection to the clipboard if objects can be copied...
    Public Overrides Sub EditCopy()
        If Not (Me.CanCopyObjects) Then
            Return
        End If

        ' RaiseClipboardCopied leads to OnClipboardCopied, which refreshes the edit buttons
        ' after the copy.
        Me.CopyToClipboard(Me.Selection)
        Me.RaiseClipboardCopied()
    End Sub

    ' Overrides the Cut menu command so a check can be performed to see if the
    ' selected object can be deleted from the diagram...
    Public Overrides Sub EditCut()
        Dim e As New System.ComponentModel.CancelEventArgs

        ' The check may cancel the cut, or may shrink the selection by taking out locked
        ' objects. The base cut then works on whatever is left.
        Me.CutDeleteSelectionCheck(e)

        ' Check to see if the cut operation was not cancelled...
        If Not (e.Cancel) Then
            ' Perform the default cut operation...
            MyBase.EditCut()
        End If
    End Sub

    ' Overrides the EditDelete command so a check can be performed to see if the
    ' selected object can be deleted from the diagram...
    Public Overrides Sub EditDelete()
        Dim e As New System.ComponentModel.CancelEventArgs

        ' Same check as for cut. A locked object removed from the selection is not deleted,
        ' and the rest of the selection is.
        Me.CutDeleteSelectionCheck(e)

        ' Check to see if the deletion was not cancelled...
        If Not (e.Cancel) Then
            ' Perform the default deletion...
            MyBase.EditDelete()
        End If
    End Sub

    ''' <summary>
    ''' Builds a new menu on each background right-click. It holds Paste, which is shown
    ''' disabled and followed by a separator when nothing can be pasted, then Auto-Layout for
    ''' this view, then Rename Logic Tabs only when the markers allow user tab names.
    ''' </summary>
    Protected Overrides Sub OnBackgroundContextClicked(ByVal evt As Northwoods.Go.GoInputEventArgs)
        MyBase.OnBackgroundContextClicked(evt)

        Dim logicContextMenu As Northwoods.Go.GoContextMenu = New Northwoods.Go.GoContextMenu(Me)
        Dim nodeLayerName As String

        ' Paste command
        If Me.CanInsertObjects Then
            Dim pasteIndex As Integer = logicContextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem(MLString.ml_string(113, "Paste"), _
                                     AddressOf Me.Paste_Command))
            If Me.CanEditPaste = False Then
                Dim pasteMenuItem As System.Windows.Forms.MenuItem = logicContextMenu.MenuItems(pasteIndex)

                pasteMenuItem.Enabled = False
                logicContextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem("-"))
            End If
        End If

        ' Parent has to be a LogicLayerView. Its node layer identifier picks the marker whose
        ' display name goes into the menu text.
        nodeLayerName = DirectCast(Me.Parent, LogicLayerView).NodeLayerIdentifier
        logicContextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem( _
                           String.Format(MLString.ml_string(292, "Auto-Layout {0} View"), _
                           _logicSetup.LogicLayerMarkers(nodeLayerName).GetDisplayName) _
                           , AddressOf Me.AutoLayoutCurrentView_Command))

        ' Rename Logic Tabs command...
        If _logicSetup.LogicLayerMarkers.SupportUserLogicTabNames Then
            logicContextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem("-"))
            logicContextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem( _
                                        MLString.ml_string(592, "Rename Logic Tabs"), _
                                        AddressOf Me.RenameLogicTabs_Command))
        End If

        logicContextMenu.Show(Me, evt.ViewPoint)
    End Sub

    ' Raised when the objects are copied to the clipboard...
    Protected Overrides Sub OnClipboardCopied(ByVal evt As System.EventArgs)
        MyBase.OnClipboardCopied(evt)

        _logicSetup.UpdateEditButtonsState(Me)
    End Sub

    ' Raised when the objects are pasted from the clipboard...
    Protected Overrides Sub OnClipboardPasted(ByVal evt As System.EventArgs)
        MyBase.OnClipboardPasted(evt)

        ' A non-zero UserFlags on the document skips the copied-object processing, both for
        ' pastes here and for copies in OnSelectionCopied.
        If Me.Document.UserFlags = 0 Then
            Me.ProcessCopiedSelection()
        End If

    End Sub


    Protected Overrides Sub OnDocumentChanged(ByVal sender As Object, ByVal evt As Northwoods.Go.GoChangedEventArgs)
        MyBase.OnDocumentChanged(sender, evt)
        ' Every change notification casts the document to LogicGraphDocument, so this view
        ' cannot host any other document type.
        Dim graphDoc As LogicGraphDocument = DirectCast(Me.Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)

        ' Implement the OnDocumentChanged event handler to handle
        ' logic level changes...
        Select Case evt.Hint
            ' Hints 901 to 904 are single changes, each handled by its own method. The
            ' compound hints below route through UpdateLogicData instead.
            Case 901
                ' Handles Undo and Redo for Change events...
                Me.OnDocumentChanged_ChangedObject(evt, graphDoc)

            Case 902
                ' Handles Undo and Redo for Insert events...
                Me.OnDocumentChanged_InsertedObject(evt, graphDoc)

            Case 903
                ' Handles Undo and Redo for Remove events...
                Me.OnDocumentChanged_RemovedObject(evt, graphDoc)

            Case 904
                ' Handles Undo and Redo for Object being moved to a new layer ...
                Me.OnDocumentChanged_ChangedObjectLayer(evt, graphDoc)

            ' Hints 105 and 110 replay the compound in recorded order with undo False. Hint
            ' 108 below passes True, which both reverses the order and flips every add and
            ' remove in UpdateLogicData. Any further compound hint has to be put with one of
            ' these two groups.
            Case 105
                ' Handles compound operations processed in forward order...
                Me.UpdateLogicData(CType(evt.Object, GoUndoManagerCompoundEdit), False, graphDoc)

            Case 108
                ' Handles Undo for compound Undo operations...
                Me.UpdateLogicData(CType(evt.Object, GoUndoManagerCompoundEdit), True, graphDoc)

            Case 110
                ' Handles compound operations processed in forward order...
                Me.UpdateLogicData(CType(evt.Object, GoUndoManagerCompoundEdit), False, graphDoc)
        End Select

    End Sub

    Protected Overrides Sub OnDragEnter(ByVal evt As System.Windows.Forms.DragEventArgs)
        MyBase.OnDragEnter(evt)

        ' Bit 2 of KeyState is the right mouse button. Drops then stay disabled until the
        ' pointer leaves the view, where OnMouseLeave turns them back on.
        If (evt.KeyState And 2) = 2 Then
            ' Objects cannot be dropped into the logic diagram while dragging
            ' with the right mouse button...
            Me.AllowDrop = False
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)

        Me.AllowDrop = True
    End Sub

    ' Raised when an object in the View's selection gains selection...
    Protected Overrides Sub OnObjectGotSelection(ByVal evt As GoSelectionEventArgs)
        MyBase.OnObjectGotSelection(evt)

        ' Add a check to see if the new object has "gained" primary selection. If
        ' it has then needs to update the state of the Edit toolbar buttons and
        ' logic window status bar information...
        If Not Object.ReferenceEquals(_primarySelection, Me.Selection.Primary) Then
            ' Compared by reference, so the buttons are refreshed once per change of primary
            ' object rather than once per object added. Selecting five objects together
            ' refreshes only when the primary changes.
            _primarySelection = Me.Selection.Primary
            _logicSetup.UpdateEditButtonsState(Me)
        End If
    End Sub

    ' Raised when an object in the View's selection is lost...
    Protected Overrides Sub OnObjectLostSelection(ByVal evt As GoSelectionEventArgs)
        MyBase.OnObjectLostSelection(evt)

        ' Add a check to see if the current object has "lost" primary selection. 
        ' If it has then needs to update the state of the Edit toolbar buttons and
        ' logic window status bar information...
        If Not Object.ReferenceEquals(_primarySelection, Me.Selection.Primary) Then
            ' Losing a non-primary object leaves the primary as it was, so nothing is
            ' refreshed.
            _primarySelection = Me.Selection.Primary
            _logicSetup.UpdateEditButtonsState(Me)
        End If
    End Sub

    ' Raised when objects have been copied to the Clipboard...
    Protected Overrides Sub OnSelectionCopied(ByVal evt As System.EventArgs)
        MyBase.OnSelectionCopied(evt)

        If Me.Document.UserFlags = 0 Then
            Me.ProcessCopiedSelection()
        End If

    End Sub

    ' Raised just after objects have been deleted from the selection...
    Protected Overrides Sub OnSelectionDeleted(ByVal evt As System.EventArgs)
        MyBase.OnSelectionDeleted(evt)

        ' Check if any inputs are connected to any outputs that were deleted
        ' from the Logic Diagram...
        If _deletedOutputs IsNot Nothing Then
            ' For each recorded output, the document's layers are switched to that output's
            ' view before OutputDeleted runs, and switched back afterwards. This happens one
            ' output at a time, so anything OutputDeleted adds lands in the output view.
            Dim graphDoc As LogicGraphDocument = DirectCast(Me.Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)

            For index As Integer = 0 To (_deletedOutputs.Count - 1)
                Dim deletedOutput As HardwareOutputCollection.DeletedOutput = DirectCast(_deletedOutputs(index), HardwareOutputCollection.DeletedOutput)

                If deletedOutput.OutputType = HardwareOutputCollection.OutputType.Remote Then
                    ' Set the layers from the Remote Output view...
                    Me.SetupGraphLayers(_logicSetup.RemoteOutputView)
                ElseIf (deletedOutput.OutputType = HardwareOutputCollection.OutputType.LogicControlRelay) Then
                    ' Set the layers from the Logic Control Relay Output view...
                    Me.SetupGraphLayers(_logicSetup.LCROutputView)
                ElseIf (deletedOutput.OutputType = HardwareOutputCollection.OutputType._61850Protocol) Then
                    ' Set the layers from the 61850 Output Output view...
                    Me.SetupGraphLayers(_logicSetup.OutputView61850)
                Else
                    ' Set the layers from the Physical Output view...
                    Me.SetupGraphLayers(_logicSetup.PhysicalOutputView)
                End If


                graphDoc.HardwareOutputs.OutputDeleted(deletedOutput, graphDoc)

                ' Restore the original layer information...
                Me.SetupGraphLayers(DirectCast(Me.Parent, LogicLayerView))
            Next

            ' Delete all the items from the delete output arraylist object...
            _deletedOutputs = Nothing
        End If

    End Sub

    ' Raised just before objects are deleted from the selection...
    Protected Overrides Sub OnSelectionDeleting(ByVal evt As System.ComponentModel.CancelEventArgs)
        ' Outputs are recorded here because the objects are already gone when
        ' OnSelectionDeleted runs. Only the four output kinds below are recorded; other
        ' selected objects need no tree update.
        MyBase.OnSelectionDeleting(evt)

        ' Save the information for all the outputs contained in the selection as
        ' a collection can be deleted.  This information is used in the
        ' OnSelectionDeleted method to update the Output Connector TreeView area...
        For Each selectedObject As GoObject In Me.Selection

            If TypeOf selectedObject Is Basler.IXSATRO.LogicLibrary.LogicInOuts.PhysicalOutput Then
                ' Save the information for the current Output Connector...
                Dim newDeletedOutput As New HardwareOutputCollection.DeletedOutput

                newDeletedOutput.OutputType = HardwareOutputCollection.OutputType.Physical
                newDeletedOutput.OutputName = DirectCast(selectedObject, LogicInOuts.PhysicalOutput).PointName

                Me.AddDeletedOutput(newDeletedOutput)
            End If

            If TypeOf selectedObject Is LogicInOuts.RemoteOutput Then
                ' Save the information for the current Remote Output...
                Dim newDeletedOutput As New HardwareOutputCollection.DeletedOutput

                newDeletedOutput.OutputType = HardwareOutputCollection.OutputType.Remote
                newDeletedOutput.OutputName = DirectCast(selectedObject, LogicInOuts.RemoteOutput).PointName

                Me.AddDeletedOutput(newDeletedOutput)
            End If

            If TypeOf selectedObject Is LogicInOuts.CtrlRelayOutput Then
                ' Save the information for the current Logic Control Relay Output...
                Dim newDeletedOutput As New HardwareOutputCollection.DeletedOutput

                newDeletedOutput.OutputType = HardwareOutputCollection.OutputType.LogicControlRelay
                newDeletedOutput.OutputName = DirectCast(selectedObject, LogicInOuts.CtrlRelayOutput).PointName

                Me.AddDeletedOutput(newDeletedOutput)
            End If

            If TypeOf selectedObject Is LogicInOuts._61850Output Then
                ' Save the information for the current 61850 Output...
                Dim newDeletedOutput As New HardwareOutputCollection.DeletedOutput

                newDeletedOutput.OutputType = HardwareOutputCollection.OutputType._61850Protocol
                newDeletedOutput.OutputName = DirectCast(selectedObject, LogicInOuts._61850Output).PointName

                Me.AddDeletedOutput(newDeletedOutput)
            End If
        Next
    End Sub

    Private Function DoExternalDrop_AddLogicElementObject(ByVal evt As DragEventArgs, ByVal dropData As Object) As IGoCollection
        ' The element is looked up by the tree node's name and version. The enabled status is
        ' then read with the new block's own ElementName and Version.
        Dim logicInfo As LogicElementTreeNodeData = DirectCast(dropData, LogicElementTreeNodeData)
        Dim logicElement As LogicElementList.LogicElement = _logicSetup.LogicElements(logicInfo.ElementName, logicInfo.Version)
        Dim logicBlock As LogicFunctionBlock = New LogicFunctionBlock(logicElement.LogicElementData)
        Dim enabledStatus As LogicHelpers.LogicElementEnabledStatusEnum = _logicSetup.LogicElements(logicBlock.ElementName, logicBlock.Version).EnabledStatus

        ' Set the LogicFunctionBlock's enabled status and set the EnabledStatus property.
        ' Setting the Is Enabled flag to false will force the LogicHelpers.LogicElementEnabledStatusEnum
        ' Value to be set by the DescriptorTitle object...
        logicBlock.SetEnabledStatus(CType(enabledStatus, LogicLibrary2.LogicHelpers.EnabledStatusEnum), False)

        Dim mousePoint As Point
        Dim docPoint As PointF
        Dim logicGraphDoc As LogicGraphDocument

        ' DragEventArgs reports screen coordinates. They are converted to client and then to
        ' document coordinates before the object is placed.
        mousePoint = New Point(evt.X, evt.Y)    ' Location the object was dropped on the screen
        mousePoint = Me.PointToClient(mousePoint)
        docPoint = ConvertViewToDoc(mousePoint)

        ' The transaction wraps the insertion and the Auto-Logic 0s, so one undo removes both.
        Me.StartTransaction()

        ' Clear the selection so that only the newly created object is selected...
        Me.Selection.Clear()
        Me.Selection.HotSpot = New SizeF(0, 0)
        logicBlock.Position = docPoint

        Me.Document.Add(logicBlock)
        Me.Selection.Add(logicBlock)

        ' Call InsertAutoLogic0s to insert Auto-Logic 0s into a multiple placeholder
        ' object's placeholders...
        logicGraphDoc = DirectCast(Me.Document, LogicGraphDocument)
        LogicHelpers.InsertAutoLogic0s(logicGraphDoc, logicBlock)

        Me.FinishTransaction(MLString.ml_string(297, "Insert from TreeView"))

        ' Set the focus to the logic graph view control.  This is done
        ' so that the Edit>Copy ad Edit>Cut commands can be used while an
        ' object is selected in the LogicGraphView.
        Me.Focus()

        Return Me.Selection
    End Function

    ''' <summary>
    ''' Builds the I/O object by type name, so GoDiagramObject has to name a class in
    ''' LogicInOuts whose constructor takes the single argument prepared below. Off-page objects
    ''' take the tree node data. All others take the device variable for the point.
    ''' </summary>
    Private Function DoExternalDrop_AddLogicIOObject(ByVal evt As DragEventArgs, ByVal dropData As Object) As IGoCollection
        Dim LogicIOInfo As LogicIOTreeNodeData = DirectCast(dropData, LogicIOTreeNodeData)
        Dim constructorParams(0) As Object
        Dim genericObject As System.Runtime.Remoting.ObjectHandle

        ' Check to see if this is an Auto-Logic 0 or Auto-Logic 1
        ' object.  If not then we need to get an existing instance of
        ' the Fixed Input from the List...
        If LogicIOInfo.GoDiagramObject = "OffPageInput" Or LogicIOInfo.GoDiagramObject = "OffPageOutput" Then
            constructorParams(0) = LogicIOInfo
        Else
            Try
                ' Any failure in the variable lookup abandons the drop silently, returning
                ' Nothing with nothing added.
                constructorParams(0) = _logicSetup.DeviceLogicVariableList(LogicIOInfo.PointName)
            Catch ex As Exception
                Return Nothing
            End Try
        End If

        ' Create an instance of the object that was dragged from the TreeView...
        Dim assemblyPath As String = "Basler.IXSATRO.LogicLibrary.LogicInOuts."
        ' A Nothing assembly name makes Activator search the executing assembly, and the True
        ' argument ignores case in the type name.
        genericObject = Activator.CreateInstance(Nothing, _
                                                assemblyPath & LogicIOInfo.GoDiagramObject, _
                                                True, _
                                                Reflection.BindingFlags.CreateInstance, _
                                                Nothing, _
                                                constructorParams, _
                                                Nothing, _
                                                Nothing, _
                                                Nothing)

        Dim go As Object = genericObject.Unwrap
        Dim LogicObject As GoObject = DirectCast(go, GoObject)
        Dim mousePoint As Point
        Dim docPoint As PointF

        mousePoint = New Point(evt.X, evt.Y)    ' Location the object was dropped on the screen
        mousePoint = Me.PointToClient(mousePoint)
        docPoint = ConvertViewToDoc(mousePoint)

        ' Check to see if this object is an Output.  If it is we need to
        ' check if the object has already been used to our Output limit...
        If TypeOf LogicObject Is LogicInOuts.PhysicalOutput Or _
           TypeOf LogicObject Is LogicInOuts.RemoteOutput Or _
           TypeOf LogicObject Is LogicInOuts.CtrlRelayOutput Or _
           TypeOf LogicObject Is LogicInOuts._61850Output Then

            Dim logicOutput As LogicInOuts.LogicInOutsBase = DirectCast(LogicObject, LogicInOuts.LogicInOutsBase)
            Dim graphDoc As LogicGraphDocument = DirectCast(Me.Document, LogicGraphDocument)
            ' The limit check runs before the transaction opens, so a refused drop leaves
            ' nothing to undo. Example: with a limit of 4 and the output already placed 4
            ' times, the next drop is refused with a message.
            Dim linkCnt As Integer = graphDoc.HardwareOutputs(logicOutput.PointName).OutputConnectors.Count

            ' Check to see if this Output has already been inserted into the diagram
            ' the maximum number of times...
            If linkCnt = _logicSetup.LogicSetupData.MultiPortGateMaxInputLimit Then
                Dim errorMsg As String
                Dim pointType As String

                If TypeOf LogicObject Is LogicInOuts.RemoteOutput Then
                    pointType = MLString.ml_string(295, "Remote Output")
                ElseIf TypeOf LogicObject Is LogicInOuts.CtrlRelayOutput Then
                    pointType = MLString.ml_string(615, "Control Relay Output")
                ElseIf TypeOf LogicObject Is LogicInOuts._61850Output Then
                    pointType = MLString.ml_string(616, "61851 Protocol Output")
                Else
                    pointType = MLString.ml_string(294, "Physical Output")
                End If

                errorMsg = String.Format(MLString.ml_string(293, "The {0} {1} can only be used in the logic diagram {2} times."), _
                                         logicOutput.PointName, _
                                         pointType, _
                                         _logicSetup.LogicSetupData.MultiPortGateMaxInputLimit.ToString)

                MessageBox.Show(errorMsg, MLString.ml_string(296, "Output Error"), _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Return Nothing
            End If
        End If

        ' One transaction covers the object, its invisible link or output connector, and the
        ' output view's layout, so a single undo takes all of it back.
        Me.StartTransaction()

        ' Clear the selection so that only the newly created object is selected...
        Me.Selection.Clear()
        Me.Selection.HotSpot = New SizeF(0, 0)
        LogicObject.Position = docPoint

        Me.Document.Add(LogicObject)
        Me.Selection.Add(LogicObject)

        ' Check to see if we need to add a Link between two invisible Offpage
        ' ports...
        If TypeOf LogicObject Is LogicInOuts.OffPageInput Then
            Dim graphDoc As LogicGraphDocument = DirectCast(Me.Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)
            Dim offPageIn As LogicInOuts.OffPageInput = DirectCast(LogicObject, LogicInOuts.OffPageInput)

            ' The link runs from the port whose PartID the tracker holds for this name to the
            ' new input's invisible port. It is added only if SetupLink accepts the pair.
            Dim invisiblePartID As Integer = graphDoc.OffPageTracker(offPageIn.PointName).InvisiblePortPartID
            Dim visiblePartID As Integer = offPageIn.InvisiblePortPartID

            Dim newLink As New GraphLink(GraphLink.GraphLinkType.Invisible, False)

            ' Check to see if an invisible link can be added between the two invisible ports...
            If newLink.SetupLink(graphDoc, invisiblePartID, visiblePartID) Then
                ' Invisible or Logic link created.  Add it to the diagram...
                Me.Document.Add(newLink)
            End If
        ElseIf TypeOf LogicObject Is LogicInOuts.PhysicalOutput Then
            Dim graphDoc As LogicGraphDocument = DirectCast(Me.Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)

            ' Get a reference to the device variable list pass it to the
            ' Physical Output...
            Dim deviceLogicVariableListItem As DeviceLogicVariableList.DeviceLogicVariableItem _
                = _logicSetup.DeviceLogicVariableList.Item(LogicIOInfo.PointName)

            ' Set the layers from the Output view's information...
            Me.SetupGraphLayers(_logicSetup.PhysicalOutputView)

            ' AddOutputConnector acts on the document's current default and links layers,
            ' which now belong to the physical output view. The restoring SetupGraphLayers
            ' call below has to follow. Without it, objects added later would land in the
            ' output view instead of this one.
            graphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputCollection.OutputType.Physical, _
                                                        graphDoc, _
                                                        LogicObject, _
                                                        deviceLogicVariableListItem)

            ' Each output dropped from the tree lays out its output view at once. A paste lays
            ' out each view once, after all objects are in.
            Me.AutoLayoutLogicLayerView(_logicSetup.PhysicalOutputView)

            ' Restore the original layer information...
            Me.SetupGraphLayers(DirectCast(Me.Parent, LogicLayerView))
        ElseIf TypeOf LogicObject Is LogicInOuts.RemoteOutput Then
            Dim graphDoc As LogicGraphDocument = DirectCast(Me.Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)

            ' Get a reference to the device variable list pass it to the
            ' Remote Output...
            Dim deviceLogicVariableListItem As DeviceLogicVariableList.DeviceLogicVariableItem _
                = _logicSetup.DeviceLogicVariableList.Item(LogicIOInfo.PointName)

            ' Set the layers from the Remote Output view's information...
            Me.SetupGraphLayers(_logicSetup.RemoteOutputView)

            graphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputCollection.OutputType.Remote, _
                                                        graphDoc, _
                                                        LogicObject, _
                                                        deviceLogicVariableListItem)

            Me.AutoLayoutLogicLayerView(_logicSetup.RemoteOutputView)

            ' Restore the original layer information...
            Me.SetupGraphLayers(DirectCast(Me.Parent, LogicLayerView))
        ElseIf TypeOf LogicObject Is LogicInOuts.CtrlRelayOutput Then
            Dim graphDoc As LogicGraphDocument = DirectCast(Me.Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)

            ' Get a reference to the device variable list pass it to the
            ' Logic Control Relay Output...
            Dim deviceLogicVariableListItem As DeviceLogicVariableList.DeviceLogicVariableItem _
                = _logicSetup.DeviceLogicVariableList.Item(LogicIOInfo.PointName)

            ' Set the layers from the Logic Control Relay Output view's information...
            Me.SetupGraphLayers(_logicSetup.LCROutputView)

            graphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputCollection.OutputType.LogicControlRelay, _
                                                        graphDoc, _
                                                        LogicObject, _
                                                        deviceLogicVariableListItem)

            Me.AutoLayoutLogicLayerView(_logicSetup.LCROutputView)

            ' Restore the original layer information...
            Me.SetupGraphLayers(DirectCast(Me.Parent, LogicLayerView))

        ElseIf TypeOf LogicObject Is LogicInOuts._61850Output Then
            Dim graphDoc As LogicGraphDocument = DirectCast(Me.Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)

            ' Get a reference to the device variable list pass it to the
            ' 61850 Output...
            Dim deviceLogicVariableListItem As DeviceLogicVariableList.DeviceLogicVariableItem _
                = _logicSetup.DeviceLogicVariableList.Item(LogicIOInfo.PointName)

            ' Set the layers from the 61850 Output view's information...
            Me.SetupGraphLayers(_logicSetup.OutputView61850)

            graphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputCollection.OutputType._61850Protocol, _
                                                        graphDoc, _
                                                        LogicObject, _
                                                        deviceLogicVariableListItem)

            Me.AutoLayoutLogicLayerView(_logicSetup.OutputView61850)

            ' Restore the original layer information...
            Me.SetupGraphLayers(DirectCast(Me.Parent, LogicLayerView))
        End If

        Me.FinishTransaction(MLString.ml_string(297, "Insert from TreeView"))

        ' Set the focus to the logic graph view control.  This is done
        ' so that the Edit>Copy ad Edit>Cut commands can be used while an
        ' object is selected in the LogicGraphView.
        Me.Focus()

        Return Me.Selection
    End Function


    ''' <summary>
    ''' Only single-object palette drags are accepted; dragging two or more objects returns
    ''' Nothing and adds nothing. Counters and timers are refused with a message when no number
    ''' is free, which the -1 result signals. Numbers are freed again when such a block is
    ''' removed.
    ''' </summary>
    Private Function DoExternalDrop_AddGoPaletteObject(ByVal evt As DragEventArgs, ByVal dropData As Object) As IGoCollection
        Dim paletteSelection As GoSelection = DirectCast(dropData, GoSelection)

        ' Check to see if only one Go Object is being dragged into
        ' the logic diagram as Auto-Logic 0s can only be inserted 
        ' into one Logic Function Block component...
        If paletteSelection.Count = 1 Then
            ' Check to see if a Logic Counter is being dragged into the
            ' logic diagram.  If so check to see if there are any available
            ' Logic Counters...
            If TypeOf (paletteSelection.First) Is LogicComponents.Counter Then
                ' -1 from GetFirstAvailableCounter means every counter number is in use.
                If _logicSetup.GraphDoc.BeanCounter.LogicCounterTimerData.GetFirstAvailableCounter = -1 Then
                    MessageBox.Show(String.Format(MLString.ml_string(298, "All {0} Logic Counters are being used."), _
                                    _logicSetup.GraphDoc.BeanCounter.LogicCounterTimerData.TotalCountersAvailable.ToString), _
                                    MLString.ml_string(299, "Counter Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Set the focus to the logic graph view control.  This is done
                    ' so that the Edit>Copy ad Edit>Cut commands can be used while an
                    ' object is selected in the LogicGraphView.
                    Me.Focus()

                    Return MyBase.DoExternalDrop(evt)
                End If
            ElseIf TypeOf (paletteSelection.First) Is LogicComponents.LogicTimer Then
                ' Check to see if a Logic Timer is being dragged into the logic diagram.
                ' If so check to see if there are any available Logic Timers...
                If _logicSetup.GraphDoc.BeanCounter.LogicCounterTimerData.GetFirstAvailableTimer = -1 Then
                    MessageBox.Show(String.Format(MLString.ml_string(300, "All {0} Logic Timers are being used."), _
                                    _logicSetup.GraphDoc.BeanCounter.LogicCounterTimerData.TotalTimersAvailable.ToString), _
                                    MLString.ml_string(301, "Timer Error"), _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Set the focus to the logic graph view control.  This is done
                    ' so that the Edit>Copy ad Edit>Cut commands can be used while an
                    ' object is selected in the LogicGraphView.
                    Me.Focus()

                    Return MyBase.DoExternalDrop(evt)
                End If
            Else
                ' Set the focus to the logic graph view control.  This is done
                ' so that the Edit>Copy ad Edit>Cut commands can be used while an
                ' object is selected in the LogicGraphView.
                Me.Focus()

                Return MyBase.DoExternalDrop(evt)
            End If
        End If

        Return Nothing
    End Function

    ' Called when a ChangedObject event is detected...
    Private Sub OnDocumentChanged_ChangedObject(ByVal evt As Northwoods.Go.GoChangedEventArgs, ByVal graphDoc As LogicGraphDocument)
        ' Get which object was modified by the change and refresh the 
        ' object if it implements the IGoObjectRefresh inteface...
        If TypeOf (evt.Object) Is IGoObjectRefresh Then
            ' The branches form one ElseIf chain on the object's type, so an object that is
            ' IGoObjectRefresh never reaches the port branches. A derived type has to be
            ' tested before its base. Test-mode colours are refreshed only in test mode, and
            ' only for these four sub-hints.
            If _logicSetup.TestMode = True AndAlso _
                (evt.SubHint = 2004 Or _
                 evt.SubHint = 2303 Or _
                 evt.SubHint = BaslerSubHints.LogicGateInputAdded Or _
                 evt.SubHint = BaslerSubHints.LogicGateInputRemoved) Then
                ' Check to see if the SubHint value indicating that logic processing
                ' has been performed and that the object color needs to be refreshed
                ' in Test Mode.  Cast the evt.Object into an IGoObjectRefresh interface
                ' so the RefreshTestInfo() method can be called, indicating whether
                ' logic processing is active...
                DirectCast(evt.Object, IGoObjectRefresh).RefreshTestInfo(False)
            End If

            ' Renumbering a counter or timer regenerates its user strings whether or not test
            ' mode is on.
            If TypeOf (evt.Object) Is LogicComponents.Counter OrElse TypeOf (evt.Object) Is LogicComponents.LogicTimer Then
                ' Check to see if the SubHint value indicating that the Logic Counter or
                ' Logic Timer number has been changed.  Cast the evt.Object into an
                ' IGoObjectRefresh interface so the RefreshUserStrings method can be
                ' called, indicating that the UserString needs to be regenerated.
                If evt.SubHint = BaslerSubHints.LogicCounterNumberChanged OrElse _
                   evt.SubHint = BaslerSubHints.LogicTimerNumberChanged Then
                    DirectCast(evt.Object, IGoObjectRefresh).RefreshUserStrings(_logicSetup.LogicDescriptions)
                End If
            End If
        ElseIf TypeOf (evt.Object) Is AutoLinkingPort Then
            ' Object that was modified is an object derived from AutoLinkingPort.  This
            ' is so this can refresh the test info for both the OrGateInputPort
            ' and Offpage Ports...
            If evt.SubHint = 1713 Then
                If _logicSetup.TestMode = True AndAlso TypeOf (evt.GoObject.Parent) Is IGoObjectRefresh Then
                    ' Check to see if the SubHint value indicating that logic processing
                    ' has been performed and that the object color needs to be refreshed
                    ' in Test Mode.  Cast the evt.Object into an IGoObjectRefresh interface
                    ' so the RefreshTestInfo() method can be called, indicating whether
                    ' logic processing is active...
                    DirectCast(evt.GoObject.Parent, IGoObjectRefresh).RefreshTestInfo(False)
                End If

                ' Check to see if the parent node of the AutoLinkingPort is an HardwareOrGate component.  If 
                ' check to see if the PartID's need to be updated.
                If TypeOf (evt.GoObject.Parent) Is HardwareOrGate Then
                    ' HardwareOrGate details are refreshed after the parent's test-mode
                    ' colours, on every occurrence of this sub-hint.
                    graphDoc.HardwareOutputs.UpdateOrGateDetails(DirectCast(evt.GoObject.Parent, HardwareOrGate))
                End If
            End If
        ElseIf TypeOf (evt.Object) Is InputPort Then
            ' Object that was modified is an object derived from InputPort. 
            ' This is so it can update the PartID of its ParentNode object.  The
            ' MultiPortGate classes do not support retrieving the PartID
            ' from it's output port as it is directly connected to it.  It can
            ' have many INputPorts and it is only connected to a few...
            If evt.SubHint = 1713 Then
                If _logicSetup.TestMode = True AndAlso TypeOf (evt.GoObject.Parent) Is IGoObjectRefresh Then
                    ' Check to see if the SubHint value indicating that logic processing
                    ' has been performed and that the object color needs to be refreshed
                    ' in Test Mode.  Cast the evt.Object into an IGoObjectRefresh interface
                    ' so the RefreshTestInfo() method can be called, indicating whether
                    ' logic processing is active...
                    DirectCast(evt.GoObject.Parent, IGoObjectRefresh).RefreshTestInfo(False)
                End If

                ' Check to see if the parent node of the InputPort is an 
                ' HardwareOutput and update the Tree information...
                If TypeOf (evt.GoObject.Parent) Is HardwareOutput Then
                    graphDoc.HardwareOutputs.UpdateHardwareOutput(DirectCast(evt.GoObject.Parent, HardwareOutput))
                ElseIf TypeOf (evt.GoObject.ParentNode) Is MultiPortGate Then
                    ' The cached MultiPortGatePartID follows the gate's PartID every time this
                    ' sub-hint arrives for one of the gate's inputs.
                    Dim inPort As InputPort = DirectCast(evt.Object, InputPort)

                    ' Set the inputs Parent's PartID...
                    inPort.MultiPortGatePartID = DirectCast(evt.GoObject.ParentNode, GoNode).PartID
                End If
            End If
        ElseIf TypeOf (evt.Object) Is OutputPort Then
            ' Object that was modified is an object derived from OutputPort. 
            ' This is so it can update the PartID of its parent's OutputConnectorTitle objects...
            If evt.SubHint = 1713 Then
                If _logicSetup.TestMode = True AndAlso TypeOf (evt.GoObject.Parent) Is IGoObjectRefresh Then
                    ' Check to see if the SubHint value indicating that logic processing
                    ' has been performed and that the object color needs to be refreshed
                    ' in Test Mode.  Cast the evt.Object into an IGoObjectRefresh interface
                    ' so the RefreshTestInfo() method can be called, indicating whether
                    ' logic processing is active...
                    DirectCast(evt.GoObject.Parent, IGoObjectRefresh).RefreshTestInfo(False)
                End If

                ' Check to see if the parent node of the OutputPort is an 
                ' LogicOutputConnector and update the Tree information...
                If TypeOf (evt.GoObject.Parent) Is IOutputConnectorInfo Then
                    Dim logicOutputConnector As IOutputConnectorInfo = DirectCast(evt.GoObject.Parent, IOutputConnectorInfo)

                    ' Update the Output Connector information...
                    graphDoc.HardwareOutputs.UpdateOutputConnector(logicOutputConnector)
                ElseIf TypeOf (evt.GoObject.Parent) Is LogicComponents.HardwareOrGate Then
                    ' Update the Hardware OR Gate information...
                    graphDoc.HardwareOutputs.UpdateOrGateDetails(DirectCast(evt.GoObject.Parent, HardwareOrGate))
                End If
            End If
        ElseIf TypeOf (evt.Object) Is InvisibleInputPort Then
            ' Object that was modified is an object derived from InvisibleInputPort. 
            ' This is so it can update the PartID of its ParentNode object...
            If evt.SubHint = 1713 Then
                If _logicSetup.TestMode = True AndAlso TypeOf (evt.GoObject.Parent) Is IGoObjectRefresh Then
                    ' Check to see if the SubHint value indicating that logic processing
                    ' has been performed and that the object color needs to be refreshed
                    ' in Test Mode.  Cast the evt.Object into an IGoObjectRefresh interface
                    ' so the RefreshTestInfo() method can be called, indicating whether
                    ' logic processing is active...
                    DirectCast(evt.GoObject.Parent, IGoObjectRefresh).RefreshTestInfo(False)
                End If
            End If
        ElseIf TypeOf (evt.Object) Is InvisibleOutputPort Then
            ' Object that was modified is an object derived from InvisibleOutputPort. 
            ' This is so it can update the PartID of its ParentNode object
            If evt.SubHint = 1713 Then
                If _logicSetup.TestMode = True AndAlso TypeOf (evt.GoObject.Parent) Is IGoObjectRefresh Then
                    ' Check to see if the SubHint value indicating that logic processing
                    ' has been performed and that the object color needs to be refreshed
                    ' in Test Mode.  Cast the evt.Object into an IGoObjectRefresh interface
                    ' so the RefreshTestInfo() method can be called, indicating whether
                    ' logic processing is active...
                    DirectCast(evt.GoObject.Parent, IGoObjectRefresh).RefreshTestInfo(False)
                End If

                ' Keeps the tracker's InvisiblePortPartID in step with the off-page output's
                ' invisible port. Drops and pastes of matching off-page inputs read this value
                ' to link the two invisible ports.
                If TypeOf (evt.GoObject.Parent) Is OffPageOutput Then
                    Dim offPageOutNode As OffPageOutput = DirectCast(evt.GoObject.Parent, OffPageOutput)

                    ' Set the InvisiblePortPartID in the OffPageItem object...
                    graphDoc.OffPageTracker.Item(offPageOutNode.PointName).InvisiblePortPartID = DirectCast(evt.Object, GoPort).PartID
                End If
            End If
        ElseIf TypeOf (evt.Object) Is GoLink Then
            ' Object that was modified is an object derived from GoLink. 
            ' This is so it can update the SingleConnectorGraphLink information
            ' in the OutputConnectorTracker object...
            If evt.SubHint = 1309 Then
                ' The link is looked up again by PartID in the document. When it is not found,
                ' neither the refresh nor the tracker update runs.
                Dim singleGraphLink As GraphLink = DirectCast(Me.Document.FindPart(DirectCast(evt.Object, GoLink).PartID), GraphLink)

                If _logicSetup.TestMode = True AndAlso singleGraphLink IsNot Nothing Then
                    ' Check to see if the SubHint value indicating that logic processing
                    ' has been performed and that the object color needs to be refreshed
                    ' in Test Mode.  Cast the evt.Object into an IGoObjectRefresh interface
                    ' so the RefreshTestInfo() method can be called, indicating whether
                    ' logic processing is active...
                    singleGraphLink.RefreshTestInfo(False)
                End If

                If Not (singleGraphLink Is Nothing) AndAlso singleGraphLink.IsSingleConnectorLink Then
                    graphDoc.HardwareOutputs.UpdateSingleConnectorGraphLink(singleGraphLink.PartID, singleGraphLink.OutputPointName)
                End If
            End If
        End If

        ' Check to see if an Offpage name has changed...
        If TypeOf (evt.Object) Is OffPageOutput Then
            ' Check to see if the SubHint value indicating that an Offpage name 
            ' has been modified...
            If evt.SubHint = BaslerSubHints.OffPageNameChange Then
                ' Order matters here. The old name leaves NodeTracker before the
                ' OffPageTracker entry is renamed, and the new name is added after the rename,
                ' so the entry already carries the name being added. The matching off-page
                ' inputs are renamed last, and then the tree is refreshed.
                Dim newOffpageName As String
                Dim oldOffpageName As String

                ' Old and new names are taken from the change itself, so undo and redo swap
                ' them in the same code path.
                oldOffpageName = evt.OldValue.ToString
                newOffpageName = evt.NewValue.ToString

                ' Update the logic counted based on the new name...
                ' Remove the information about the OutputOffpage
                graphDoc.BeanCounter.NodeTracker.RemoveOffPageNode(oldOffpageName, _
                                                                   NodeTrackerCollection.OffPageType.OffPageOutput)

                ' Update the name in the OffpageTracker...
                graphDoc.OffPageTracker.RenameOffPageItem(newOffpageName, oldOffpageName)

                ' Has to go after the OffPageItem name change so the
                ' same name is used...
                graphDoc.BeanCounter.NodeTracker.AddOffPageNode(newOffpageName, _
                                                                NodeTrackerCollection.OffPageType.OffPageOutput)

                ' Update all the OffPageInputs with the same name...
                graphDoc.RenameOffPageInputs(oldOffpageName, newOffpageName)

                ' An Offpage name has been modified.  Update the Offpage Tree area...
                _logicSetup.OffPageItemChange()
            End If

            ' Check to see if the OffPageOutput has changed the view it is connected
            ' to.  This would mean that it was a link between two OffPageOutputs and the
            ' configuration was being triggered...
            If evt.SubHint = BaslerSubHints.TriggerViewChange Then
                ' Trigger between the two objects was changed...
                _logicSetup.TriggerViewChange(evt.NewInt)
            End If
        End If

        ' Check to see if a Logic Input type has changed...
        If TypeOf (evt.Object) Is LogicInOuts.FixedInput Then
            If evt.SubHint = BaslerSubHints.FixedInputTypeChange Then
                ' A type change moves one count in NodeTracker from the old type's name to the
                ' new one. Both names come from the change, so undo and redo move the count
                ' back and forth.
                graphDoc.BeanCounter.NodeTracker.RemoveNode(evt.OldValue.ToString)
                graphDoc.BeanCounter.NodeTracker.AddNode(evt.NewValue.ToString)
            End If
        ElseIf TypeOf (evt.Object) Is LogicComponents.LogicGate Then
            ' Check to see if a Logic Gate type has changed...
            If evt.SubHint = BaslerSubHints.LogicGateTypeChange Then
                graphDoc.BeanCounter.NodeTracker.RemoveNode(evt.OldValue.ToString)
                graphDoc.BeanCounter.NodeTracker.AddNode(evt.NewValue.ToString)
            End If
        ElseIf TypeOf (evt.Object) Is LogicComponents.LogicEdge Then
            ' Check to see if a Logic Edge type has changed...
            If evt.SubHint = BaslerSubHints.LogicEdgeTypeChange Then
                graphDoc.BeanCounter.NodeTracker.RemoveNode(evt.OldValue.ToString)
                graphDoc.BeanCounter.NodeTracker.AddNode(evt.NewValue.ToString)
            End If
        End If

        ' Check to see if an Output point has changed...
        If TypeOf (evt.Object) Is LogicInOuts.PhysicalOutput Then
            If evt.SubHint = 2004 Then
                Dim logicOutput As LogicInOuts.PhysicalOutput = DirectCast(evt.Object, LogicInOuts.PhysicalOutput)

                ' Update the Output Connector information...
                graphDoc.HardwareOutputs.UpdateOutputConnector(logicOutput)
            End If
        ElseIf TypeOf (evt.Object) Is LogicInOuts.RemoteOutput Then
            If evt.SubHint = 2004 Then
                Dim logicOutput As LogicInOuts.RemoteOutput = DirectCast(evt.Object, LogicInOuts.RemoteOutput)

                ' Update the Output Connector information...
                graphDoc.HardwareOutputs.UpdateOutputConnector(logicOutput)
            End If
        ElseIf TypeOf (evt.Object) Is LogicInOuts.CtrlRelayOutput Then
            If evt.SubHint = 2004 Then
                Dim logicOutput As LogicInOuts.CtrlRelayOutput = DirectCast(evt.Object, LogicInOuts.CtrlRelayOutput)

                ' Update the Output Connector information...
                graphDoc.HardwareOutputs.UpdateOutputConnector(logicOutput)
            End If
        ElseIf TypeOf (evt.Object) Is LogicInOuts._61850Output Then
            If evt.SubHint = 2004 Then
                Dim logicOutput As LogicInOuts._61850Output = DirectCast(evt.Object, LogicInOuts._61850Output)

                ' Update the Output Connector information...
                graphDoc.HardwareOutputs.UpdateOutputConnector(logicOutput)
            End If
        End If


        ' UpdateLogicStatus and UpdateOffPageTreeArea below apply to any object type. Because
        ' of the ElseIf, they are reached only when this fixed-input BPI test fails.
        If TypeOf (evt.Object) Is LogicInOuts.FixedInput AndAlso evt.SubHint = BaslerSubHints.UpdateFixedInputBPI Then
            Dim fixedIn As LogicInOuts.FixedInput = DirectCast(evt.Object, LogicInOuts.FixedInput)
            Dim pointName As String

            pointName = fixedIn.PointName

            ' Check to see if an Auto-logic is selected.  Update the pointName to
            ' match the global constant value so the BinaryPointIndex property
            ' will be updated correctly...
            If pointName = "AUTOLOGIC_0" Then
                pointName = "LOGIC_0"
            ElseIf pointName = "AUTOLOGIC_1" Then
                pointName = "LOGIC_1"
            End If

            ' Check to see if the point name exists in the devices Digital Inputs
            ' section point list.  This is for points that have not been assigned
            ' a BPI number such as LOGIC_0, LOGIC_1 etc.
            If _logicSetup.DigitalPointsData.ContainsPointName(pointName) Then
                ' A point not found in the device's digital points leaves the existing
                ' BinaryPointIndex unchanged.
                fixedIn.BinaryPointIndex = _logicSetup.DigitalPointsData.GetByPointName(pointName).DataBaseData.BinaryPointIndex
            End If

            ' Check to see if the logic editor is Test Mode...
            If _logicSetup.TestMode Then
                ' Call the object's RefreshTestInfo() so that the object fits into
                ' the Test Mode color scheme...
                fixedIn.RefreshTestInfo(False)
            End If
        ElseIf evt.SubHint = BaslerSubHints.UpdateLogicStatus Then
            ' Update the status line in the LogicSetup form during logic processing...
            _logicSetup.UpdateLogicStatus()
        ElseIf evt.SubHint = BaslerSubHints.UpdateOffPageTreeArea Then
            ' If an OffPageOutput object just changed visibility then so the 
            ' OffPageOutput name enabled/disabled status has changed. Change the appearance
            ' of the Off-page name in the tree so it shows the correct status...
            _logicSetup.OffPageItemChange()
        End If
    End Sub

    ' Called when a ChangedObjectLayer event is detected...
    Private Sub OnDocumentChanged_ChangedObjectLayer(ByVal evt As Northwoods.Go.GoChangedEventArgs, ByVal graphDoc As Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)
        Dim oldLayerMarker As LayerMarker
        Dim newLayerIdentifier As String
        Dim newLayerMarker As LayerMarker
        Dim oldLayerIdentifier As String

        ' OldValue and NewValue hold the GoLayer the object left and the one it entered. Both
        ' are looked up in the document's LogicLayerMarkers.
        oldLayerIdentifier = DirectCast(evt.OldValue, GoLayer).Identifier.ToString
        newLayerIdentifier = DirectCast(evt.NewValue, GoLayer).Identifier.ToString

        oldLayerMarker = graphDoc.LogicLayerMarkers.Item(oldLayerIdentifier)
        newLayerMarker = graphDoc.LogicLayerMarkers.Item(newLayerIdentifier)

        ' Update the Off-Page tracker as this causes the Off-Page
        ' WhereUsed layer information to be updated...
        If TypeOf (evt.Object) Is LogicInOuts.OffPageInput Then
            Dim offPageIn As OffPageInput = DirectCast(evt.Object, OffPageInput)
            Dim offPageItem As OffPageCollection.OffPageItem

            ' Set offPageItem to reference the tracker information for the Input Offpage
            ' to be modified...
            offPageItem = graphDoc.OffPageTracker.Item(offPageIn.PointName)

            ' Update the WhereUsed information in the Offpage tracker fields...
            offPageItem.WhereUsed.Remove(oldLayerMarker.Name)
            ' The old marker is removed from WhereUsed before the new one is added, so an
            ' input moved between views is listed under the view it now sits in.
            offPageItem.WhereUsed.Add(newLayerMarker.Name, newLayerMarker.DisplayName, newLayerMarker.ViewIDNumber)
        ElseIf TypeOf (evt.Object) Is LogicInOuts.OffPageOutput Then
            ' Update the Offpage Output Tracker fields...
            Dim offPageOut As OffPageOutput = DirectCast(evt.Object, OffPageOutput)

            ' Update the name of the layer that the Off-Page Output is located on
            graphDoc.OffPageTracker.Item(offPageOut.PointName).OutputLayerName = newLayerMarker.DisplayName
            ' The output's tracker entry records the display name and view number of its new
            ' layer.
            graphDoc.OffPageTracker.Item(offPageOut.PointName).OutputLayerViewNumber = newLayerMarker.ViewIDNumber
        End If

    End Sub

    ' Called when an InsertedObject event is detected...
    Private Sub OnDocumentChanged_InsertedObject(ByVal evt As Northwoods.Go.GoChangedEventArgs, ByVal graphDoc As Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)
        ' Runs for every insertion, including undoing a removal and redoing an insert. Objects
        ' that are not ILogicObjectInfo, GraphLink or CommentBlock get a message box and
        ' return early, which skips all the bookkeeping below.
        Dim LayerIdentifier As String
        Dim link As GraphLink
        Dim commentObject As CommentBlock

        ' Set the Layer property to the Layer identifier of the new diagram object.
        ' Check if the object implements the ILogicObjectInfo or is a graph link object...
        If TypeOf (evt.Object) Is ILogicObjectInfo Then
            LayerIdentifier = DirectCast(evt.Object, GoNode).Layer.Identifier.ToString
            DirectCast(evt.Object, ILogicObjectInfo).SetLayerIdentifier(LayerIdentifier)
        ElseIf TypeOf (evt.Object) Is GraphLink Then
            link = DirectCast(evt.Object, GraphLink)

            LayerIdentifier = link.Layer.Identifier.ToString
            link.LayerIdentifier = LayerIdentifier

            If link.IsSingleConnectorLink Then
                graphDoc.HardwareOutputs.UpdateSingleConnectorGraphLink(link.PartID, link.OutputPointName)
            End If
        ElseIf TypeOf (evt.Object) Is CommentBlock Then
            commentObject = DirectCast(evt.Object, CommentBlock)

            LayerIdentifier = commentObject.Layer.Identifier.ToString
            commentObject.LayerIdentifier = LayerIdentifier
        Else
            MessageBox.Show("Logic object does not support the ILogicObjectInfo interface.", _
                            "Logic Object Error")
            Return
        End If

        ' Setup the initial Logic Counter or Timer number...
        If TypeOf evt.Object Is Basler.IXSATRO.LogicLibrary.LogicComponents.Counter Then
            ' Counter and timer are tested ahead of LogicBlocksBase so they get their own
            ' title-line and number setup. The ElseIf chain gives each object only one branch.
            Dim counterBlock As Counter = DirectCast(evt.Object, Counter)
            ' Refresh whether a border line should be shown in the InputTitle array...
            counterBlock.DrawTitleLines(False)
            ' Set up the initial Logic Counter number...
            counterBlock.SetupInitialCounterNumber()
        ElseIf TypeOf evt.Object Is LogicComponents.LogicTimer Then
            ' Timers draw their title lines by the current timer title version, where the
            ' other blocks pass a fixed False.
            Dim timerBlock As LogicTimer = DirectCast(evt.Object, LogicTimer)
            ' Refresh whether a border line is shown in the InputTitle array...
            timerBlock.DrawTitleLines(_logicSetup.LogicComponents.CurrentLogicTimerTitleVersion)
            ' Set up the initial Logic Timer number...
            timerBlock.SetupInitialTimerNumber()
        ElseIf TypeOf (evt.Object) Is LogicComponents.LogicBlocksBase Then
            Dim blocks As LogicBlocksBase = DirectCast(evt.Object, LogicBlocksBase)
            ' Refresh whether a border line is shown in the InputTitle array...
            blocks.DrawTitleLines(False)
        End If

        ' Check if it implements the IGoObjectRefresh...
        If TypeOf (evt.Object) Is IGoObjectRefresh Then
            DirectCast(evt.Object, IGoObjectRefresh).RefreshUserStrings(_logicSetup.LogicDescriptions)
        End If

        ' Add catches to make sure that all MultiPortGates have their MaxInputLimit
        ' set...
        If TypeOf (evt.Object) Is MultiPortGate Then
            ' Applied on every insertion, so a gate from a paste, a drop or an undo takes the
            ' current limit.
            DirectCast(evt.Object, MultiPortGate).MaxInputLimit = _logicSetup.LogicSetupData.MultiPortGateMaxInputLimit
        End If

        ' Check to see if an Offpage was added...
        If TypeOf (evt.Object) Is LogicInOuts.OffPageInput Then
            Dim offPageIn As LogicInOuts.OffPageInput
            Dim marker As LayerMarker
            Dim graphNode As LogicInOuts.OffPageOutput

            ' The first off-page input of a name creates the tracker entry through AddInput.
            ' Later ones increment InputCount and add to WhereUsed. InputCount is the number
            ' CutDeleteSelectionCheck reports when the matching output is deleted.
            offPageIn = DirectCast(evt.Object, LogicInOuts.OffPageInput)

            ' Check to if the OffPageInput already has an entry in the OffPageTracker...
            If graphDoc.OffPageTracker.ContainsKey(offPageIn.PointName) Then
                ' Already contains an input for this offpage.  Update the WhereUsed property...
                Dim offPageItem As OffPageCollection.OffPageItem
                Dim usedMarker As LayerMarker

                ' Set offPageItem to reference the tracker information for the Input Offpage
                ' to be modified...
                offPageItem = graphDoc.OffPageTracker.Item(offPageIn.PointName)
                ' Increment the number of times the OffPageInput is used in the logic diagram.
                offPageItem.InputCount += 1

                usedMarker = _logicSetup.LogicLayerMarkers.Item(LayerIdentifier)

                ' Update the WhereUsed information in the Offpage tracker fields...
                graphDoc.OffPageTracker.Item(offPageIn.PointName).WhereUsed.Add(usedMarker.Name, usedMarker.DisplayName, usedMarker.ViewIDNumber)
            Else
                ' No current input for this Offpage.  Add with the default Input information...
                marker = _logicSetup.LogicLayerMarkers.Item(LayerIdentifier)

                ' Add device and view tracker information to the Offpage tracker fields...
                graphDoc.OffPageTracker.AddInput(offPageIn.PointName, marker.Name, marker.DisplayName, marker.ViewIDNumber)

            End If

            ' Test to see if an Offpage Output.  If so update its state...
            graphNode = graphDoc.GetOffPageOutput(offPageIn.PointName)
            ' The output's border depends on how many inputs use it, so it is refreshed after
            ' the count changes. An input whose output is not in the document is skipped.
            If Not (graphNode Is Nothing) Then
                graphNode.UpdateBorderColor()
            End If
        ElseIf TypeOf (evt.Object) Is LogicInOuts.OffPageOutput Then
            Dim marker As LayerMarker
            Dim offPageOut As LogicInOuts.OffPageOutput

            offPageOut = DirectCast(evt.Object, LogicInOuts.OffPageOutput)

            ' Check to see if the Offpage input box should be setup with a Device name...
            offPageOut.SetOffPageName(graphDoc.OffPageTracker)
            ' PointName is read only after SetOffPageName has run, so the tracker entry and
            ' NodeTracker are keyed by the name the output ends up with.
            marker = _logicSetup.LogicLayerMarkers.Item(LayerIdentifier)

            ' Add device and view tracker information to the Offpage tracker fields...
            graphDoc.OffPageTracker.AddOutput(offPageOut.PointName, _
                                              offPageOut.InvisiblePortPartID, _
                                              marker.Name, _
                                              marker.DisplayName, _
                                              marker.ViewIDNumber)

            ' Add the WhereUsed information...
            graphDoc.BeanCounter.NodeTracker.AddOffPageNode(offPageOut.PointName, NodeTrackerCollection.OffPageType.OffPageOutput)

            offPageOut.UpdateBorderColor()
        End If

        ' Check to see if an Output point has been inserted into the logic diagram...
        If TypeOf (evt.Object) Is LogicInOuts.PhysicalOutput Then
            Dim physOutput As LogicInOuts.PhysicalOutput

            physOutput = DirectCast(evt.Object, LogicInOuts.PhysicalOutput)

            ' -1 marks an output that has no ID yet, and a fresh one comes from GetBPINumber.
            ' An output coming back through undo or redo keeps the ID it already had.
            If physOutput.OutputID = -1 Then
                physOutput.OutputID = graphDoc.OutputConnectorTracker.GetBPINumber
            End If

            ' Update the Output Connector information...
            graphDoc.HardwareOutputs.UpdateOutputConnector(physOutput)
        ElseIf TypeOf (evt.Object) Is LogicInOuts.RemoteOutput Then
            Dim remoteOut As LogicInOuts.RemoteOutput

            remoteOut = DirectCast(evt.Object, LogicInOuts.RemoteOutput)

            If remoteOut.OutputID = -1 Then
                remoteOut.OutputID = graphDoc.OutputConnectorTracker.GetBPINumber
            End If

            ' Update the Output Connector information...
            graphDoc.HardwareOutputs.UpdateOutputConnector(remoteOut)
        ElseIf TypeOf (evt.Object) Is LogicInOuts.CtrlRelayOutput Then
            Dim relayOutput As LogicInOuts.CtrlRelayOutput

            relayOutput = DirectCast(evt.Object, LogicInOuts.CtrlRelayOutput)

            If relayOutput.OutputID = -1 Then
                relayOutput.OutputID = graphDoc.OutputConnectorTracker.GetBPINumber
            End If

            ' Update the Output Connector information...
            graphDoc.HardwareOutputs.UpdateOutputConnector(relayOutput)
        ElseIf TypeOf (evt.Object) Is LogicInOuts._61850Output Then
            Dim protocolOutput As LogicInOuts._61850Output

            protocolOutput = DirectCast(evt.Object, LogicInOuts._61850Output)

            If protocolOutput.OutputID = -1 Then
                protocolOutput.OutputID = graphDoc.OutputConnectorTracker.GetBPINumber
            End If

            ' Update the Output Connector information...
            graphDoc.HardwareOutputs.UpdateOutputConnector(protocolOutput)
        ElseIf TypeOf (evt.Object) Is LogicInOuts.HardwareOutput Then
            Dim hardwareObject As LogicInOuts.HardwareOutput

            hardwareObject = DirectCast(evt.Object, LogicInOuts.HardwareOutput)

            ' Update the Hardware Output information...
            graphDoc.HardwareOutputs.UpdateHardwareOutput(hardwareObject)
        ElseIf TypeOf (evt.Object) Is IOutputConnectorInfo Then
            Dim logicOutputConnector As IOutputConnectorInfo

            logicOutputConnector = DirectCast(evt.Object, IOutputConnectorInfo)

            ' Update the Output Connector information...
            graphDoc.HardwareOutputs.UpdateOutputConnector(logicOutputConnector)
        ElseIf TypeOf evt.GoObject Is HardwareOrGate Then
            Dim orGate As HardwareOrGate

            orGate = DirectCast(evt.Object, HardwareOrGate)

            ' Update the Hardware OR Gate connector information...
            graphDoc.HardwareOutputs.UpdateOrGateDetails(orGate)
        End If

        ' Check to see if the inserted object supports locking.  If so update
        ' its lock marker state...
        If TypeOf (evt.GoObject) Is ILogicLockObject Then
            DirectCast(evt.GoObject, ILogicLockObject).UpdateLockMarkerState()
        End If
    End Sub

    ' Called when a RemovedObject event is detected...
    Private Sub OnDocumentChanged_RemovedObject(ByVal evt As Northwoods.Go.GoChangedEventArgs, ByVal graphDoc As Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)
        If TypeOf (evt.Object) Is GraphLink Then
            Dim link As GraphLink = DirectCast(evt.Object, GraphLink)

            If link.IsSingleConnectorLink Then
                ' -1 clears the single-connector link recorded for this output point.
                ' Insertion passes the link's PartID instead.
                graphDoc.HardwareOutputs.UpdateSingleConnectorGraphLink(-1, link.OutputPointName)
            End If
        End If

        If TypeOf (evt.Object) Is LogicComponents.Counter Then
            ' Freeing the counter's number lets GetFirstAvailableCounter hand it out again.
            ' The palette drop checks that before it accepts another counter.
            Dim counterNumber As Integer = DirectCast(evt.Object, Counter).CounterNumber

            ' Update the status of the specific Logic Counter...
            graphDoc.BeanCounter.LogicCounterTimerData.MarkCounterStatus(counterNumber, False)
        End If

        If TypeOf (evt.Object) Is LogicComponents.LogicTimer Then
            ' Freeing the timer's number lets GetFirstAvailableTimer hand it out again for the
            ' next timer dropped from the palette.
            Dim timerNumber As Integer = DirectCast(evt.Object, LogicTimer).TimerNumber

            ' Update the status of the specific Logic Timer...
            graphDoc.BeanCounter.LogicCounterTimerData.MarkTimerStatus(timerNumber, False)
        End If

        ' Check to see if an OffPageInput was deleted.  If so update 
        ' the OffPageTracker information and the Doc Views object...
        If TypeOf (evt.Object) Is LogicInOuts.OffPageInput Then
            Dim layerName As String
            Dim layerMarkerName As String
            Dim offPageIn As LogicInOuts.OffPageInput = DirectCast(evt.Object, LogicInOuts.OffPageInput)

            ' The tracker entry is keyed by the marker name of the layer the input sits on,
            ' which matches the WhereUsed entries added when it was inserted.
            layerName = DirectCast(offPageIn, GoObject).Layer.Identifier.ToString
            layerMarkerName = _logicSetup.LogicLayerMarkers.Item(layerName).Name

            ' Remove the Offpage information from the OffPageTracker...
            graphDoc.OffPageTracker.RemoveInput(offPageIn.PointName, layerMarkerName)

            Dim graphNode As LogicInOuts.OffPageOutput = graphDoc.GetOffPageOutput(offPageIn.PointName)
            If Not (graphNode Is Nothing) Then
                ' An output's border depends on its inputs, so it is refreshed after one of
                ' them is removed. An input whose output is not in the document is left as it
                ' is.
                graphNode.UpdateBorderColor()
            End If
        End If

        ' Check to see if an OffpageOutput was deleted.  If so update 
        ' the Offpage tracker information and the associated OffpageInputs
        ' in the logic diagram...
        If TypeOf (evt.Object) Is LogicInOuts.OffPageOutput Then
            Dim offPageOut As LogicInOuts.OffPageOutput = DirectCast(evt.Object, LogicInOuts.OffPageOutput)

            ' The inputs are removed before RemoveOutput, while the output's tracker entry
            ' still exists. Each input's own removal handler then updates that entry.
            Me.RemoveOffPageInputs(offPageOut.PointName)

            ' Remove the Offpage information from the OffPageTracker...
            graphDoc.OffPageTracker.RemoveOutput(offPageOut.PointName)

            _logicSetup.OffPageItemChange()
        End If

        ' Check to see if an Output point has been removed from the logic diagram...
        If TypeOf (evt.Object) Is LogicInOuts.PhysicalOutput Then
            Dim physicalObject As LogicInOuts.PhysicalOutput

            physicalObject = DirectCast(evt.Object, LogicInOuts.PhysicalOutput)

            ' Update the Output Connector information...
            graphDoc.HardwareOutputs.RemoveOutputConnector(physicalObject.PointName, _
                                                           physicalObject.OutputID)
        ElseIf TypeOf (evt.Object) Is LogicInOuts.RemoteOutput Then
            Dim remoteOut As LogicInOuts.RemoteOutput

            remoteOut = DirectCast(evt.Object, LogicInOuts.RemoteOutput)

            ' Remove the Remote Output information...
            graphDoc.HardwareOutputs.RemoveOutputConnector(remoteOut.PointName, _
                                                           remoteOut.OutputID)
        ElseIf TypeOf (evt.Object) Is LogicInOuts.CtrlRelayOutput Then
            Dim relayOutput As LogicInOuts.CtrlRelayOutput

            relayOutput = DirectCast(evt.Object, LogicInOuts.CtrlRelayOutput)

            ' Remove the Logic Control Relay Output information...
            graphDoc.HardwareOutputs.RemoveOutputConnector(relayOutput.PointName, _
                                                           relayOutput.OutputID)
        ElseIf TypeOf (evt.Object) Is LogicInOuts._61850Output Then
            Dim protocolOutput As LogicInOuts._61850Output

            protocolOutput = DirectCast(evt.Object, LogicInOuts._61850Output)

            ' Remove the 61850 Output information...
            graphDoc.HardwareOutputs.RemoveOutputConnector(protocolOutput.PointName, _
                                                           protocolOutput.OutputID)
        ElseIf TypeOf (evt.Object) Is LogicInOuts.HardwareOutput Then
            Dim hwOutput As LogicInOuts.HardwareOutput

            hwOutput = DirectCast(evt.Object, LogicInOuts.HardwareOutput)

            ' Remove the Hardware Output information...
            graphDoc.HardwareOutputs.RemoveOutput(hwOutput)
        ElseIf TypeOf (evt.Object) Is IOutputConnectorInfo Then
            Dim logicOutputConnector As IOutputConnectorInfo

            logicOutputConnector = DirectCast(evt.Object, IOutputConnectorInfo)

            ' Remove the Output Connector information...
            graphDoc.HardwareOutputs.RemoveOutputConnector(logicOutputConnector.PointName, _
                                                           logicOutputConnector.OutputID)
        ElseIf TypeOf evt.GoObject Is HardwareOrGate Then
            Dim orGate As HardwareOrGate

            orGate = DirectCast(evt.Object, HardwareOrGate)

            ' Remove the Hardware OR Gate connector information...
            graphDoc.HardwareOutputs.RemoveOrGateDetails(orGate)
        End If
    End Sub

    Private Sub AddDeletedOutput(ByVal deletedOutput As HardwareOutputCollection.DeletedOutput)
        ' Store the information for the deleted output so the Output Connector
        ' Tree view information can be updated in the OnSelectionDeleted
        ' event handler...
        If _deletedOutputs Is Nothing Then
            ' Created only when a deletion actually includes an output. A Nothing list tells
            ' OnSelectionDeleted there is nothing to update.
            _deletedOutputs = New ArrayList
        End If

        _deletedOutputs.Add(deletedOutput)
    End Sub

    Private Sub CutDeleteSelectionCheck(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Shared by cut and delete. Answering Cancel for any off-page output stops the whole
        ' operation at once, before any locked object is taken out of the selection. In a
        ' protected document, locked objects are gathered during the scan and removed
        ' afterwards, because removing from Selection inside the For Each over it would break
        ' the enumeration. If every selected object was locked, the base command then runs on
        ' an empty selection.
        Dim graphDoc As LogicGraphDocument = DirectCast(Me.Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)
        Dim lockedObjects As ArrayList = Nothing

        ' Check every object in the selection before it is cut or deleted...
        For Each selectedObject As GoObject In Me.Selection

            ' Check to see if this is an Offpage Output.  If so check where the Offpage 
            ' box is used in the logic diagram.  If used then need to ask
            ' if the user really wants to delete it...
            If TypeOf selectedObject Is LogicInOuts.OffPageOutput Then
                Dim offPageInputCnt As Integer
                Dim offPageOut As LogicInOuts.OffPageOutput

                offPageOut = DirectCast(selectedObject, LogicInOuts.OffPageOutput)

                ' InputCount is the number of off-page inputs with this name anywhere in the
                ' diagram, kept up to date on insert and remove. The tracker entry is read by
                ' name without a ContainsKey check.
                offPageInputCnt = graphDoc.OffPageTracker.Item(offPageOut.PointName).InputCount
                If offPageInputCnt > 0 Then
                    ' Delete of Offpage Output would result in "Unconnected Offpage Outputs".
                    ' Ask the user if they really want to delete this.  They loose all the 
                    ' WhereUsed information if this is done...
                    Dim message, caption As String
                    Dim result As DialogResult

                    message = String.Format(MLString.ml_string(302, "Removing the Off-Page Output '{0}' will also remove {1} Off-Page Input(s) with the same name from the logic diagram."), _
                                            offPageOut.PointName, offPageInputCnt)
                    caption = MLString.ml_string(303, "Remove Off-Page Output")

                    result = MessageBox.Show(message, caption, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                    If result = DialogResult.Cancel Then
                        ' Cancelling one output cancels the whole cut or delete, including
                        ' objects already checked earlier in the loop.
                        e.Cancel = True
                        Return
                    End If
                End If
            End If

            ' Save the locked objects so they can be removed from the selection
            ' after the delete/cut operation...
            If graphDoc.LogicDocumentProtected Then
                If TypeOf (selectedObject) Is ILogicLockObject Then
                    Dim logicLock As ILogicLockObject = DirectCast(selectedObject, ILogicLockObject)

                    If logicLock.IsLocked Then
                        If lockedObjects Is Nothing Then
                            lockedObjects = New ArrayList
                        End If

                        lockedObjects.Add(selectedObject)
                    End If
                End If
            End If
        Next

        ' Locked objects stay in the diagram; only the rest of the selection goes on to the
        ' base cut or delete.
        If Not (lockedObjects Is Nothing) Then
            For index As Integer = 0 To (lockedObjects.Count - 1)
                Me.Selection.Remove(CType(lockedObjects(index), GoObject))
            Next
        End If
    End Sub

    Private Sub Paste_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim beforePoint As PointF
        Dim newSelectionRect As RectangleF
        Dim moveSize As SizeF

        ' The click point is read before pasting, so the pasted group can be moved to where
        ' the context menu was opened.
        beforePoint = Me.LastInput.DocPoint
        ' One transaction covers both the paste and the move, so a single undo takes both
        ' back.
        Me.StartTransaction()

        ' Clear the selection so that only the newly created object is selected...
        Me.Selection.Clear()
        Me.EditPaste()

        ' Retrieve the new selection Bounds...
        newSelectionRect = GoDocument.ComputeBounds(Me.Selection, Me)
        ' Bounds are measured on the selection, which after the clear holds only the pasted
        ' objects. The offset brings the group's top-left corner to the click point. Example:
        ' a click at (200, 150) with pasted bounds starting at (50, 40) gives a move of (150,
        ' 110).
        moveSize = New SizeF(beforePoint.X - newSelectionRect.X, beforePoint.Y - newSelectionRect.Y)

        Me.MoveSelection(Me.Selection, moveSize, True)

        Me.FinishTransaction(MLString.ml_string(304, "Context Paste"))
    End Sub

    ' This process is used when objects are pasted or used when objects are dragged into the
    ' LogicGraphView from a different one.  It verifies that the links pasted
    ' into the LogicGraphView are valid and removes any that are not.
    Private Sub ProcessCopiedSelection()
        ' Runs for a paste and for a selection copied in by dragging, and only when the
        ' document's UserFlags is 0. It moves each copied object onto the current view's
        ' layers, links off-page inputs and registers outputs, and drops links that fail
        ' validation. Each output view that received outputs is laid out once, after the loop.
        ' Example: pasting two physical outputs and one remote output lays out the physical
        ' view once and the remote view once.
        Dim hasLocalOutputs As Boolean = False
        Dim hasRemoteOutputs As Boolean = False
        Dim hasLCROutputs As Boolean = False
        Dim has61850Outputs As Boolean = False
        Dim layerIdentifier As String
        Dim graphDoc As LogicGraphDocument

        Dim graphLinkList As New List(Of GraphLink)

        ' Check objects in the Document's selection.  If they are OffPage
        ' Inputs then check the OffPage information to see if an ObjectPort
        ' needs to be added...
        For Each copiedObject As GoObject In Me.Selection
            ' Check if the new GoObject implements the ILogicObjectInfo or is a 
            ' graph link object...
            If TypeOf (copiedObject) Is ILogicObjectInfo Then
                ' Pasted objects take the identifier of whichever layers are current at this
                ' moment. That is always the parent view's, because every output branch below
                ' restores it before the next object is handled.
                layerIdentifier = Me.Document.DefaultLayer.Identifier.ToString
                DirectCast(copiedObject, ILogicObjectInfo).SetLayerIdentifier(layerIdentifier)
            ElseIf TypeOf (copiedObject) Is GraphLink Then
                layerIdentifier = Me.Document.LinksLayer.Identifier.ToString
                DirectCast(copiedObject, GraphLink).LayerIdentifier = layerIdentifier
            ElseIf TypeOf (copiedObject) Is CommentBlock Then
                layerIdentifier = Me.Document.DefaultLayer.Identifier.ToString
                DirectCast(copiedObject, CommentBlock).LayerIdentifier = layerIdentifier
            End If

            graphDoc = DirectCast(Me.Document, LogicGraphDocument)

            If TypeOf (copiedObject) Is IGoLink Then
                ' The cast assumes every link in the selection is a GraphLink, as NewLinkClass
                ' makes links drawn in this view. A link of any other class throws here.
                graphLinkList.Add(DirectCast(copiedObject, GraphLink))

                ' Add the Link to the LinkLayer...
                Me.Document.LinksLayer.Add(copiedObject)
            Else
                ' Add the LogicObject to the DefaultLayer...
                Me.Document.DefaultLayer.Add(copiedObject)
            End If

            If TypeOf (copiedObject) Is LogicInOuts.OffPageInput Then
                Dim invisiblePartID As Integer
                Dim visiblePartID As Integer
                Dim offPageIn As LogicInOuts.OffPageInput

                offPageIn = DirectCast(copiedObject, LogicInOuts.OffPageInput)
                ' The source PartID comes from the tracker entry for the off-page output's
                ' name; OnDocumentChanged_ChangedObject keeps that value in step with the
                ' output's invisible port. SetupLink decides whether the pair can be linked,
                ' and only a successful link is added.
                invisiblePartID = graphDoc.OffPageTracker.Item(offPageIn.PointName).InvisiblePortPartID
                visiblePartID = offPageIn.InvisiblePortPartID

                Dim newLink As New GraphLink(GraphLink.GraphLinkType.Invisible, False)
                If newLink.SetupLink(graphDoc, invisiblePartID, visiblePartID) Then
                    Me.Document.Add(newLink)
                End If
            ElseIf TypeOf copiedObject Is LogicInOuts.PhysicalOutput Then
                Dim physOutput As LogicInOuts.PhysicalOutput = DirectCast(copiedObject, LogicInOuts.PhysicalOutput)

                ' Get a reference to the device variable list pass it to the Physical Output...
                Dim deviceLogicVariableListItem As DeviceLogicVariableList.DeviceLogicVariableItem = _logicSetup.DeviceLogicVariableList.Item(physOutput.PointName)

                ' Set the layers from the Output view's information...
                Me.SetupGraphLayers(_logicSetup.PhysicalOutputView)

                ' Add the Physical Output information...
                graphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputCollection.OutputType.Physical, _
                                                            graphDoc, _
                                                            copiedObject, _
                                                            deviceLogicVariableListItem)

                ' Restore the original layer information...
                Me.SetupGraphLayers(DirectCast(Me.Parent, LogicLayerView))

                hasLocalOutputs = True
            ElseIf TypeOf copiedObject Is LogicInOuts.RemoteOutput Then
                Dim remoteOut As LogicInOuts.RemoteOutput = DirectCast(copiedObject, LogicInOuts.RemoteOutput)

                ' Get a reference to the device variable list pass it to the Remote Output...
                Dim deviceLogicVariableListItem As DeviceLogicVariableList.DeviceLogicVariableItem = _logicSetup.DeviceLogicVariableList.Item(remoteOut.PointName)

                ' Set the layers from the Output view's information...
                Me.SetupGraphLayers(_logicSetup.RemoteOutputView)

                ' Add the Remote Output information...
                graphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputCollection.OutputType.Remote, _
                                                            graphDoc, _
                                                            copiedObject, _
                                                            deviceLogicVariableListItem)

                ' Restore the original layer information...
                Me.SetupGraphLayers(DirectCast(Me.Parent, LogicLayerView))

                hasRemoteOutputs = True
            ElseIf TypeOf copiedObject Is LogicInOuts.CtrlRelayOutput Then
                Dim relayOutput As LogicInOuts.CtrlRelayOutput = DirectCast(copiedObject, LogicInOuts.CtrlRelayOutput)

                ' Get a reference to the device variable list pass it to the Logic Controll Relay Output...
                Dim deviceLogicVariableListItem As DeviceLogicVariableList.DeviceLogicVariableItem = _logicSetup.DeviceLogicVariableList.Item(relayOutput.PointName)

                ' Set the layers from the Output view's information...
                Me.SetupGraphLayers(_logicSetup.LCROutputView)

                ' Add the Logic Control Relay Output information...
                graphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputCollection.OutputType.LogicControlRelay, _
                                                            graphDoc, _
                                                            copiedObject, _
                                                            deviceLogicVariableListItem)

                ' Restore the original layer information...
                Me.SetupGraphLayers(DirectCast(Me.Parent, LogicLayerView))

                hasLCROutputs = True
            ElseIf TypeOf copiedObject Is LogicInOuts._61850Output Then
                Dim protocolOutput As LogicInOuts._61850Output = DirectCast(copiedObject, LogicInOuts._61850Output)

                ' Get a reference to the device variable list pass it to the 61850 Output...
                Dim deviceLogicVariableListItem As DeviceLogicVariableList.DeviceLogicVariableItem = _logicSetup.DeviceLogicVariableList.Item(protocolOutput.PointName)

                ' Set the layers from the Output view's information...
                Me.SetupGraphLayers(_logicSetup.OutputView61850)

                ' Add the 61850 Output information...
                graphDoc.HardwareOutputs.AddOutputConnector(HardwareOutputCollection.OutputType._61850Protocol, _
                                                            graphDoc, _
                                                            copiedObject, _
                                                            deviceLogicVariableListItem)

                ' Restore the original layer information...
                Me.SetupGraphLayers(DirectCast(Me.Parent, LogicLayerView))

                has61850Outputs = True
            End If

            ' Check to see if the copied object is a LogicInOut that can have an BinaryPointIndex
            ' (BPI) assigned to it and set the correct BPI value...
            If TypeOf (copiedObject) Is ILogicObjectInfo AndAlso DirectCast(copiedObject, ILogicObjectInfo).HasBPIFromDevice Then
                If TypeOf copiedObject Is Basler.IXSATRO.LogicLibrary.LogicInOuts.LogicInOutsBase Then
                    With DirectCast(copiedObject, Basler.IXSATRO.LogicLibrary.LogicInOuts.LogicInOutsBase)
                        If _logicSetup.DigitalPointsData.ContainsPointName(.PointName) Then
                            .BinaryPointIndex = _logicSetup.DigitalPointsData.GetByPointName(.PointName).DataBaseData.BinaryPointIndex
                        End If
                    End With
                End If

                If TypeOf copiedObject Is Basler.IXSATRO.LogicLibrary.LogicFunctions.LogicFunctionBlock Then
                    With DirectCast(copiedObject, Basler.IXSATRO.LogicLibrary.LogicFunctions.LogicFunctionBlock)
                        ' Update all incoming/outgoing BPI numbers assigned to this 
                        ' LogicFunctionBlock component...
                        .UpdateLogicBlockBPIs(_logicSetup.DigitalPointsData, True, Nothing, Nothing)
                    End With
                End If

                ' Check to see if the logic editor is Test Mode...
                If _logicSetup.TestMode = True AndAlso TypeOf copiedObject Is IGoObjectRefresh Then
                    ' Call the object's RefreshTestInfo() so that the object fits into
                    ' the Test Mode color scheme...
                    DirectCast(copiedObject, IGoObjectRefresh).RefreshTestInfo(False)
                End If
            End If
        Next

        Dim deleteLinkList As New List(Of String)

        ' Validation waits until every copied object has been placed, so a link whose two ends
        ' were both pasted is checked against its real ports.
        For Each copiedLink As GraphLink In graphLinkList
            If Not (BaslerGoObjects.GraphLinkTools.IsValidLink(copiedLink.FromPort, _
               copiedLink.ToPort, _
               copiedLink.PartID)) Then

                Dim fromPointName As String = DirectCast(copiedLink.FromNode, BaslerGoNode).UserPointName
                Dim toPointName As String = DirectCast(copiedLink.ToNode, BaslerGoNode).UserPointName

                ' Entries are numbered from 1 in the order found, for example "1) A to B".
                ' Both end nodes are cast to BaslerGoNode to read their user point names.
                deleteLinkList.Add(String.Format("{0}) {1} to {2}", (deleteLinkList.Count + 1), fromPointName, toPointName))

                ' Remove the invalid link object from the links layer...
                Me.Document.LinksLayer.Remove(copiedLink)
            End If
        Next

        If deleteLinkList.Count > 0 Then
            Dim deletedLinkcollector As New StringBuilder
            Dim errorMessage As String

            For Each deletedLink As String In deleteLinkList
                If deletedLinkcollector.Length <> 0 Then
                    deletedLinkcollector.Append(vbCrLf)
                End If

                deletedLinkcollector.Append(deletedLink)
            Next

            errorMessage = MLString.ml_string(609, "The paste operation resulted in some invalid connections between objects in the logic diagram.  The following connections were removed:")

            ' The message text is followed by a blank line, then one removed connection per
            ' line.
            MessageBox.Show(String.Format("{0}{1}{1}{2}", errorMessage, vbCrLf, deletedLinkcollector.ToString), _
                            MLString.ml_string(610, "Paste Operation Error"), _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End If

        ' Lay out the output views that received pasted outputs...
        If hasLocalOutputs Then
            ' Output views are laid out once per output kind, after all objects are in. A
            ' single drop from the tree lays out its view immediately instead.
            Me.SetupGraphLayers(_logicSetup.PhysicalOutputView)
            Me.AutoLayoutLogicLayerView(_logicSetup.PhysicalOutputView)

            ' Restore the original layer information...
            Me.SetupGraphLayers(DirectCast(Me.Parent, LogicLayerView))
        End If

        If hasRemoteOutputs Then
            Me.SetupGraphLayers(_logicSetup.RemoteOutputView)
            Me.AutoLayoutLogicLayerView(_logicSetup.RemoteOutputView)

            ' Restore the original layer information...
            Me.SetupGraphLayers(DirectCast(Me.Parent, LogicLayerView))
        End If


        If hasLCROutputs Then
            Me.SetupGraphLayers(_logicSetup.LCROutputView)
            Me.AutoLayoutLogicLayerView(_logicSetup.LCROutputView)

            ' Restore the original layer information...
            Me.SetupGraphLayers(DirectCast(Me.Parent, LogicLayerView))
        End If


        If has61850Outputs Then
            Me.SetupGraphLayers(_logicSetup.OutputView61850)
            Me.AutoLayoutLogicLayerView(_logicSetup.OutputView61850)

            ' Restore the original layer information...
            Me.SetupGraphLayers(DirectCast(Me.Parent, LogicLayerView))
        End If

        ' The edit buttons are refreshed after the paste, once any invalid links have been
        ' removed and the output views laid out.
        _logicSetup.UpdateEditButtonsState(Me)
    End Sub

    ' Remove the OffPage inputs matching Offpage name from the logic diagram.
    Private Sub RemoveOffPageInputs(ByVal offPageName As String)
        ' Matching inputs are collected first and removed afterwards, since removing from the
        ' document while iterating over it would break the For Each. Each Remove raises its
        ' own removed-object change, so the tracker bookkeeping for the inputs happens through
        ' OnDocumentChanged.
        Dim graphDoc As GoDocument = Me.Document
        Dim offPageInputs As New ArrayList

        ' Get all the OffPageInput nodes with the Offpage output name and add them to
        ' an ArrayList object so they can be removed from the document...
        For Each obj As GoObject In graphDoc
            If TypeOf obj Is GoNode Then
                Dim infoNode As GoNode = DirectCast(obj, GoNode)

                If TypeOf infoNode Is LogicInOuts.OffPageInput AndAlso _
                    DirectCast(infoNode, LogicInOuts.OffPageInput).PointName = offPageName Then
                    offPageInputs.Add(infoNode)
                End If
            End If
        Next

        ' Delete all the offpages...
        For index As Integer = 0 To (offPageInputs.Count - 1)
            Dim logicNode As GoNode = DirectCast(offPageInputs.Item(index), GoNode)

            graphDoc.Remove(logicNode)
        Next
    End Sub

    ' Setup the Document's Views visible layers based on the logic view object...
    Private Sub SetupGraphLayers(ByVal logicView As LogicLayerView)
        ' Only changes which layers the shared document treats as its default and links
        ' layers; the layers' contents stay where they are. Every call with an output view is
        ' paired with a call using Parent, and Parent has to be a LogicLayerView or the cast
        ' at each restore throws.
        Dim graphDoc As LogicGraphDocument = DirectCast(Me.Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)
        Dim nodeLayer As GoLayer = graphDoc.Layers.Find(logicView.NodeLayerIdentifier)
        Dim linksLayer As GoLayer = graphDoc.Layers.Find(logicView.LinksLayerIdentifier)

        ' Setup the Document default layer to the current View's default layer
        graphDoc.DefaultLayer = nodeLayer
        ' Setup up the links layer for the Document to match the current View's Output links layer
        graphDoc.LinksLayer = linksLayer
    End Sub

    ' Autolayout all of the logic views...
    Public Sub AutoLayoutAllViews_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        ' One transaction covers all views, so a single undo restores every view's layout.
        Me.StartTransaction()
        Dim decorator As New InteriorDecorator

        Dim logicTabList As List(Of LayerMarker) = _logicSetup.LogicLayerMarkers.LogicLayersSorted
        Dim currentLayer As LayerMarker
        Dim aboveLayerID As String
        Dim currentLayerID As String

        ' Loop through the sorted list of logic layers...
        For Each currentLayer In logicTabList
            ' The links layer of a logic view is always above the view's default layer.
            ' So skip it since we need to layout in default nodes (non linksLayers)
            If currentLayer.IsLinksLayer Then
                ' A links layer is laid out together with the node layer below it, so it is
                ' skipped here on its own.
                Continue For
            End If

            ' Each logic view consists of the default layer for nodes & the links layer
            ' for links.  We process each layer in the list of layers (skipping the 
            ' links layers in the previous test).  To generate the views, it needs
            ' the current layer and the links layer directly above the current layer.
            currentLayerID = LayerMarker.GenerateLayerIdentifier(currentLayer.LayerNumber)
            ' A view's links layer is numbered one above its node layer. Example: node layer 4
            ' pairs with links layer 5.
            aboveLayerID = LayerMarker.GenerateLayerIdentifier(currentLayer.LayerNumber + 1)

            ' Decorate the logic view from its node layer and the links layer above it...
            decorator.DecorateLogicView(Me, currentLayerID, aboveLayerID)
        Next

        Me.FinishTransaction("Automatic Layout of All Logic Views")
    End Sub

    ' this method will layout entire document including link debunding
    Private Sub LayoutDocDebundle_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        ' One transaction, so the debundling can be undone in a single step.
        Me.StartTransaction()

        Dim decorator As New InteriorDecorator

        ' link debunding is done separately so that we are sure that all links have 
        ' been arrayed properly before the segment widths are distributed 
        decorator.DivideLinkBundles(Me)
        Me.Invalidate()
        Me.Refresh()

        Me.FinishTransaction("Automatic Layout of entire Document with wire deBundling")
    End Sub

    ' this method will debundle all links in the document so that they follow the 
    ' shortest path from start to finsh from their ports from the logic to the
    ' devices
    Private Sub DebundleDoc_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.StartTransaction()

        Dim decorator As New InteriorDecorator

        decorator.DivideLinkBundles(Me)
        Me.Refresh()

        decorator = Nothing     ' have done what we need to with it so release it

        Me.FinishTransaction("deBundle wires in entire Document")
    End Sub

    ' Autolayout a specific logic layer view...
    Private Sub AutoLayoutLogicLayerView(ByVal layerView As LogicLayerView)
        ' Opens no transaction of its own. Callers wrap it, which puts a layout done during a
        ' drop in the same undo step as the drop.
        Dim decorator As New InteriorDecorator
        Dim aboveLayerID As String
        Dim currentLayerID As String

        currentLayerID = layerView.NodeLayerIdentifier
        aboveLayerID = layerView.LinksLayerIdentifier

        ' Decorate the logic view from its node layer and its links layer...
        decorator.DecorateLogicView(Me, currentLayerID, aboveLayerID)
    End Sub

    ' Autolayout a specific logic layer view...
    Private Sub AutoLayoutCurrentView_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A transaction is opened here because AutoLayoutLogicLayerView does not open one.
        Me.StartTransaction()
        Dim currentView As LogicLayerView = DirectCast(Me.Parent, LogicLayerView)

        Me.AutoLayoutLogicLayerView(currentView)

        Me.FinishTransaction(String.Format(MLString.ml_string(305, "Automatic Layout of {0} View"), _
                                           _logicSetup.LogicLayerMarkers.Item(currentView.NodeLayerIdentifier).DisplayName))
    End Sub

    ' Call to rename the Logic Tabs in the LogicLayerMarker objects...
    Public Sub RenameLogicTabs_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The Using statement disposes of the editor when it is closed...
        Using logicNameEditor As New LogicLayerNameEditor(_logicSetup.LogicLayerMarkers)
            ' The tab names are refreshed however the dialog is closed, since
            ' UpdateLogicTabNames runs after ShowDialog returns regardless of its result.
            logicNameEditor.ShowDialog(Me)

            ' Update the logic tab names...
            _logicSetup.UpdateLogicTabNames()
        End Using
    End Sub

    ' Called when it is determined that a compound Undo or Redo is being processed...
    Private Sub UpdateLogicData(ByVal edits As Northwoods.Go.GoUndoManagerCompoundEdit, ByVal undo As Boolean, ByVal graphDoc As BaslerGoObjects.LogicGraphDocument)
        Dim linksModified As Boolean = False

        ' A missing compound or an empty edit list skips the replay entirely. The status line
        ' and toolbar below are still refreshed in that case.
        If Not (edits Is Nothing) AndAlso Not (edits.AllEdits Is Nothing) Then
            Dim evts As System.Collections.IList = edits.AllEdits
            Dim changeEval As Northwoods.Go.GoChangedEventArgs

            ' Loop through the list of events the compound event contains.  It is run
            ' in reverse order if an Undo is be processed and forward otherwise...
            If undo Then
                ' Undo replays the compound's edits from last to first, so each change is
                ' reversed only after every later change in the same transaction has been
                ' reversed. This is the reverse of the order in which they were applied.
                For index As Integer = (evts.Count - 1) To 0 Step -1
                    changeEval = DirectCast(evts.Item(index), Northwoods.Go.GoChangedEventArgs)

                    ' Perform the Undo/Redo to the logic counters and OffPage trackers...
                    Me.UpdateLogicData(changeEval, undo, graphDoc)

                    ' Determine whether links need recompiled...
                    If TypeOf changeEval.GoObject Is IGoLink Then
                        linksModified = True
                    End If
                Next
            Else
                ' Redo and forward processing replay the edits in recorded order. Each one
                ' goes through the same single-change handler with undo False.
                For index As Integer = 0 To (evts.Count - 1) Step 1
                    changeEval = DirectCast(evts.Item(index), Northwoods.Go.GoChangedEventArgs)

                    ' Perform the Undo/Redo to the logic counters and OffPage trackers...
                    Me.UpdateLogicData(changeEval, undo, graphDoc)

                    ' Determine whether links need recompiled...
                    If TypeOf changeEval.GoObject Is IGoLink Then
                        linksModified = True
                    End If
                Next
            End If
        End If

        ' Check to see if links have been modified during the Undo/Redo.  If so
        ' perform a partial compile of the logic diagram...
        If linksModified Then
            ' One partial compile covers the whole compound. It runs only when at least one
            ' edit touched a link, so moving nodes alone does not trigger it.
            _logicSetup.LogicDiagramPartialCompile()
        End If

        _logicSetup.UpdateLogicStatus()

        _logicSetup.UpdateToolBarButtonsState(Me)
    End Sub

    ' Called when it is determined that an single Undo or Redo operation is being processed...
    Private Sub UpdateLogicData(ByVal evt As Northwoods.Go.GoChangedEventArgs, ByVal undo As Boolean, ByVal graphDoc As BaslerGoObjects.LogicGraphDocument)
        Select Case evt.Hint
            ' Each case here pairs with its opposite: what undo adds, redo removes, and the
            ' reverse. That keeps the BeanCounter counts balanced through any sequence of undo
            ' and redo. A change made to one branch needs the mirrored change in its partner:
            ' 1709 with 1710, and 902 with 903.
            Case 901
                Select Case evt.SubHint
                    Case 1709
                        If TypeOf (evt.Object) Is BaslerGoObjects.InputPort Then
                            ' The Undo or Redo is of removing a link from an Input port that
                            ' is part of a logic component.  If the logic component is a 
                            ' MultiPortGate component, then the layer is obtained from the
                            ' port that is being connected to or disconnected from.  The
                            ' ParentNode is in the connectors InputTitle that is used to
                            ' display the connector located on the rectangle part of the
                            ' component and the link is connected to the hardware connector
                            ' and the InvisiblePort is behind the component...
                            Dim inPort As BaslerGoObjects.InputPort = DirectCast(evt.Object, BaslerGoObjects.InputPort)
                            Dim layerMarkerName As String

                            ' A multi-port gate input carries its own layer identifier. Any
                            ' other input port takes the layer from its ParentNode, which has
                            ' to implement ILogicObjectInfo or the cast throws.
                            If inPort.IsMultiPortGateInput Then
                                ' The Inputport's layer is the layer that the components dot is located on.
                                layerMarkerName = _logicSetup.LogicLayerMarkers.Item(inPort.LayerIdentifier).Name
                            Else
                                ' The InputPortTitle is located outside the component, so its ParentNode
                                ' layer is the layer that the components dot is located on...
                                Dim inputTitleParentNodeLayerIdentifier As String = CStr(DirectCast(evt.GoObject.ParentNode, ILogicObjectInfo).LayerIdentifier)

                                layerMarkerName = _logicSetup.LogicLayerMarkers.Item(inputTitleParentNodeLayerIdentifier).Name
                            End If

                            If undo Then
                                graphDoc.BeanCounter.RemoveLinkConnection(inPort, layerMarkerName)
                            Else
                                graphDoc.BeanCounter.AddLinkConnection(inPort, layerMarkerName)
                            End If
                        ElseIf TypeOf evt.Object Is BaslerGoObjects.OutputPort Then
                            ' The Undo or Redo is of removing a link from an Output port that
                            ' is part of a logic component.  Links can only be created from 
                            ' the HardwareOutput logic components...
                            Dim outPort As BaslerGoObjects.OutputPort = DirectCast(evt.Object, BaslerGoObjects.OutputPort)
                            Dim outputTitleParentNodeLayerIdentifier As String
                            Dim layerMarkerName As String

                            outputTitleParentNodeLayerIdentifier = CStr(DirectCast(evt.GoObject.ParentNode, ILogicObjectInfo).LayerIdentifier)
                            layerMarkerName = _logicSetup.LogicLayerMarkers.Item(outputTitleParentNodeLayerIdentifier).Name

                            If undo Then
                                Dim oldLinkPtr As GraphLink

                                ' When undoing, the link handed to RemoveLinkConnection is
                                ' read from the change's NewValue, so the specific link can be
                                ' dropped. The redo path adds the connection by port and layer
                                ' alone.
                                oldLinkPtr = DirectCast(evt.NewValue, GraphLink)
                                graphDoc.BeanCounter.RemoveLinkConnection(outPort, oldLinkPtr, layerMarkerName)
                            Else
                                graphDoc.BeanCounter.AddLinkConnection(outPort, layerMarkerName)
                            End If
                        End If

                    Case 1710
                        If TypeOf (evt.Object) Is BaslerGoObjects.InputPort Then
                            ' The Undo or Redo is of adding a link to an Input port that
                            ' is part of a logic component.  If the logic component is a 
                            ' MultiPortGate component, then the layer is obtained from the
                            ' port that is being connected to or disconnected from.  The
                            ' ParentNode is in the connectors InputTitle that is used to
                            ' display the connector located on the rectangle part of the
                            ' component and the link is connected to the hardware connector
                            ' and the InvisiblePort is behind the component...
                            Dim inPort As BaslerGoObjects.InputPort = DirectCast(evt.Object, BaslerGoObjects.InputPort)
                            Dim layerMarkerName As String

                            If inPort.IsMultiPortGateInput Then
                                ' The Inputport's layer is the layer that the components dot is located on.
                                layerMarkerName = _logicSetup.LogicLayerMarkers.Item(inPort.LayerIdentifier).Name
                            Else
                                ' The InputPortTitle is located outside the component, so its ParentNode
                                ' layer is the layer that the components dot is located on...
                                Dim inputTitleParentNodeLayerIdentifier As String = CStr(DirectCast(evt.GoObject.ParentNode, ILogicObjectInfo).LayerIdentifier)

                                layerMarkerName = _logicSetup.LogicLayerMarkers.Item(inputTitleParentNodeLayerIdentifier).Name
                            End If

                            If undo Then
                                graphDoc.BeanCounter.AddLinkConnection(inPort, layerMarkerName)
                            Else
                                graphDoc.BeanCounter.RemoveLinkConnection(inPort, layerMarkerName)
                            End If
                        ElseIf TypeOf evt.Object Is BaslerGoObjects.OutputPort Then
                            ' The Undo or Redo is of adding a link to an Output port that
                            ' is part of a logic component.  Links can only be created from 
                            ' the HardwareOutput logic components...
                            Dim outPort As BaslerGoObjects.OutputPort = DirectCast(evt.Object, BaslerGoObjects.OutputPort)
                            Dim outputPortTitleParentNodeLayerIdentifier As String
                            Dim layerMarkerName As String

                            outputPortTitleParentNodeLayerIdentifier = CStr(DirectCast(evt.GoObject.ParentNode, ILogicObjectInfo).LayerIdentifier)
                            layerMarkerName = _logicSetup.LogicLayerMarkers.Item(outputPortTitleParentNodeLayerIdentifier).Name

                            If undo Then
                                graphDoc.BeanCounter.AddLinkConnection(outPort, layerMarkerName)
                            Else
                                Dim newLinkPtr As GraphLink

                                ' Mirror of the earlier OutputPort case. Here it is redo that
                                ' needs the link from NewValue, and undo that adds by port and
                                ' layer.
                                newLinkPtr = DirectCast(evt.NewValue, GraphLink)
                                graphDoc.BeanCounter.RemoveLinkConnection(outPort, newLinkPtr, layerMarkerName)
                            End If
                        End If
                End Select

            Case 902
                If TypeOf evt.Object Is GraphLink Then
                    Dim newLink As GraphLink = DirectCast(evt.Object, GraphLink)
                    Dim layerIdentifier As String = newLink.LayerIdentifier
                    ' Links resolve their marker through GetNodeLayerName, whereas comment
                    ' blocks and nodes use Item with their own layer identifier. The two
                    ' lookups differ and are not interchangeable when these branches are
                    ' edited.
                    Dim layerMarkerName As String = _logicSetup.LogicLayerMarkers.GetNodeLayerName(layerIdentifier).Name

                    ' The GoObject is a link...
                    If undo Then
                        graphDoc.BeanCounter.RemoveLink(newLink, layerMarkerName)
                    Else
                        graphDoc.BeanCounter.AddLink(newLink, layerMarkerName)
                    End If

                ElseIf TypeOf evt.Object Is LogicComponents.CommentBlock Then
                    ' The GoObject is a CommentBlock...
                    Dim commentObject As LogicComponents.CommentBlock = DirectCast(evt.Object, LogicComponents.CommentBlock)
                    Dim layerIdentifier As String = commentObject.LayerIdentifier
                    Dim layerMarkerName As String

                    layerMarkerName = _logicSetup.LogicLayerMarkers.Item(layerIdentifier).Name

                    If undo Then
                        graphDoc.BeanCounter.RemoveNode(commentObject, layerMarkerName)
                    Else
                        graphDoc.BeanCounter.AddNode(commentObject, layerMarkerName)
                    End If
                Else
                    ' The GoObject is a node for either two layers or a single layer (Logic Level only component)...
                    Dim layerIdentifier As String = CStr(DirectCast(evt.Object, ILogicObjectInfo).LayerIdentifier)
                    Dim layerMarkerName As String = _logicSetup.LogicLayerMarkers.Item(layerIdentifier).Name

                    If undo Then
                        graphDoc.BeanCounter.RemoveNode(evt.Object, layerMarkerName)
                    Else
                        graphDoc.BeanCounter.AddNode(evt.Object, layerMarkerName)
                    End If

                    If TypeOf evt.Object Is IObjectEnabledStatus Then
                        Dim objectEnabledStatus As IObjectEnabledStatus = DirectCast(evt.Object, IObjectEnabledStatus)

                        ' The invalid-object tally moves together with the node count. Undoing
                        ' the insert of a disabled object removes one from the tally, and
                        ' inserting a disabled object adds one. Three enabled-status values
                        ' count as disabled here, and the same three appear in all four tests
                        ' in this method.
                        If undo AndAlso (objectEnabledStatus.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled OrElse _
                                         objectEnabledStatus.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue OrElse _
                                         objectEnabledStatus.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber) Then
                            ' The insertion of a disabled object is being undone...
                            graphDoc.BeanCounter.RemoveInvalidLogicObject(_logicSetup.LogicLayerMarkers.Item(objectEnabledStatus.LayerIdentifier).Name)
                        ElseIf (objectEnabledStatus.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled OrElse _
                               objectEnabledStatus.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue OrElse _
                               objectEnabledStatus.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber) Then
                            ' A disabled object is being inserted...
                            graphDoc.BeanCounter.AddInvalidLogicObject(_logicSetup.LogicLayerMarkers.Item(objectEnabledStatus.LayerIdentifier).Name)
                        End If
                    End If
                End If

            Case 903
                If TypeOf evt.Object Is GraphLink Then
                    Dim newLink As GraphLink = DirectCast(evt.Object, GraphLink)
                    Dim layerIdentifier As String = newLink.LayerIdentifier
                    Dim layerMarkerName As String = _logicSetup.LogicLayerMarkers.GetNodeLayerName(layerIdentifier).Name

                    ' The GoObject is a link...
                    If undo Then
                        graphDoc.BeanCounter.AddLink(newLink, layerMarkerName)
                    Else
                        graphDoc.BeanCounter.RemoveLink(newLink, layerMarkerName)
                    End If

                ElseIf TypeOf evt.Object Is LogicComponents.CommentBlock Then
                    ' The GoObject is a CommentBlock...
                    Dim commentObject As LogicComponents.CommentBlock = DirectCast(evt.Object, LogicComponents.CommentBlock)
                    Dim layerIdentifier As String = commentObject.LayerIdentifier
                    Dim layerMarkerName As String

                    layerMarkerName = _logicSetup.LogicLayerMarkers.Item(layerIdentifier).Name

                    If undo Then
                        graphDoc.BeanCounter.AddNode(commentObject, layerMarkerName)
                    Else
                        graphDoc.BeanCounter.RemoveNode(commentObject, layerMarkerName)
                    End If
                Else
                    ' The GoObject is a node for either two layers or a single layer (Logic Level only component)...
                    Dim layerIdentifier As String = CStr(DirectCast(evt.Object, ILogicObjectInfo).LayerIdentifier)
                    Dim layerMarkerName As String = _logicSetup.LogicLayerMarkers.Item(layerIdentifier).Name

                    If undo Then
                        graphDoc.BeanCounter.AddNode(evt.Object, layerMarkerName)
                    Else
                        graphDoc.BeanCounter.RemoveNode(evt.Object, layerMarkerName)
                    End If

                    If TypeOf evt.Object Is IObjectEnabledStatus Then
                        Dim objectEnabledStatus As IObjectEnabledStatus = DirectCast(evt.Object, IObjectEnabledStatus)

                        ' Mirror of the insert case. Undoing a removal puts a disabled object
                        ' back in the tally, and a plain removal takes it out.
                        If undo AndAlso (objectEnabledStatus.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled OrElse _
                                         objectEnabledStatus.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue OrElse _
                                         objectEnabledStatus.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber) Then
                            ' The removal of a disabled object is being undone...
                            graphDoc.BeanCounter.AddInvalidLogicObject(_logicSetup.LogicLayerMarkers.Item(objectEnabledStatus.LayerIdentifier).Name)
                        ElseIf (objectEnabledStatus.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled OrElse _
                               objectEnabledStatus.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue OrElse _
                               objectEnabledStatus.EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber) Then
                            ' A disabled object is being removed...
                            graphDoc.BeanCounter.RemoveInvalidLogicObject(_logicSetup.LogicLayerMarkers.Item(objectEnabledStatus.LayerIdentifier).Name)
                        End If
                    End If
                End If
        End Select
    End Sub

#End Region

End Class
