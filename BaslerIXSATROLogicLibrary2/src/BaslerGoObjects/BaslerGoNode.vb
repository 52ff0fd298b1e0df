Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts
Imports Basler.IXSATRO.LogicLibrary2.LogicFunctions
Imports Basler.Utilities

Namespace BaslerGoObjects

  ''' <summary> BaslerGoNode class. </summary>
  ''' <remarks> All Go objects added to the logic diagrams should inherit from the BaslerGoNode class.  This class 
  ''' provides basic functionality for the logic diagram objects. </remarks>

  <Serializable()>
  Public MustInherit Class BaslerGoNode
    Inherits GoNode
    Implements ILogicLockObject
    Implements ILogicObjectInfo
    Implements IObjectEnabledStatus

    ' Enabled status of element in IXSATRO Editing View
    Private _enabledStatus As LogicHelpers.EnabledStatusEnum

    ''' <summary>
    ''' Set by the lock, unlock and undo paths, by CopyObject and by SetIsLocked. The lock image
    ''' only follows this field when UpdateLockImage runs afterwards.
    ''' </summary>
    Private _isLocked As Boolean

    Private _layerIdentifier As String

    ''' <summary>
    ''' When true, ComputeBounds takes the base bounds, so the lock marker falls inside the printed
    ''' area.
    ''' </summary>
    Private _printingObject As Boolean

    Public Sub New()
      MyBase.New()
      Resizable = False
      Reshapable = False
    End Sub

    ''' <summary>
    ''' Gets and sets a value indicating whether a print operation is being performed.
    ''' </summary>
    ''' <value>
    ''' True to select printing the current view, false to deselect printing.
    ''' </value>
    Public Property PrintingObject() As Boolean
      Get
        Return Me._printingObject
      End Get
      Set(ByVal value As Boolean)
        Me._printingObject = value
      End Set
    End Property

    ''' <summary>
    ''' A subclass that never carries a lock image returns False here, so InsertLockImage and
    ''' UpdateLockMarkerState skip it.
    ''' </summary>
    Protected Overridable ReadOnly Property HasLockImage() As Boolean
      Get
        Return True
      End Get
    End Property

    ''' <summary>
    ''' Determines whether this object can be deleted.
    ''' </summary>
    ''' <remarks>
    ''' A lockable object that is locked cannot be deleted while the document is protected.
    ''' </remarks>
    Public Overrides Function CanDelete() As Boolean
      ' Deletion is refused only when all three hold: the node is lockable, it is locked, and the
      ' document is protected.
      If (Me.IsLockable) Then
        ' The node must sit in a BaslerGoDocument here. Both operands of And are evaluated, so the
        ' document is read even when the node is unlocked.
        If (CType(Me.Document, ILogicDocument).LogicDocumentProtected And Me._isLocked) Then
          Return False
        Else
          Return MyBase.CanDelete()
        End If
      Else
        Return MyBase.CanDelete()
      End If
    End Function

    ''' <summary>
    ''' Performs or undoes a lock or unlock change of this object.
    ''' </summary>
    ''' <param name="e">Indicates the kind of change.</param>
    ''' <param name="undo">Boolean value indicating whether to undo the change.</param>
    ''' <remarks>
    ''' When the <c>undo</c> flag value is true, we must undo our change, so we reverse
    ''' whatever we did when the undo flag was false.
    ''' All other changes are passed to the base class.
    ''' </remarks>
    Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)

      Select Case e.SubHint

        ' Recorded by LockObject. Undo restores the unlocked state and redo locks again, and the
        ' image is refreshed both ways.
        Case BaslerSubHints.LogicDiagramObjectLocked

          If (undo) Then ' Undoing Lock
            Me._isLocked = False
            Me.UpdateLockImage()
          Else ' Performing Lock action.  Need to add the lock status image
            Me._isLocked = True
            Me.UpdateLockImage()
          End If

        ' Recorded by UnLockObject. It mirrors the lock case with the states swapped.
        Case BaslerSubHints.LogicDiagramObjectUnLocked

          If (undo) Then ' Undoing Unlock
            Me._isLocked = True
            Me.UpdateLockImage()
          Else ' Performing Unlock action.  Need to update the lock status image
            Me._isLocked = False
            Me.UpdateLockImage()
          End If
        Case Else
          MyBase.ChangeValue(e, undo)
      End Select

    End Sub

    ''' <summary>
    ''' Computes the bounding rectangle for just the rectangular frame.
    ''' </summary>
    ''' <returns>
    ''' A <c>Rectangle</c> in document coordinates.
    ''' </returns>
    ''' <remarks>
    ''' This final implementation returns the union of all of the visible immediate children's
    ''' bounds, excluding the Lock Status image.
    ''' </remarks>
    Protected Overrides Function ComputeBounds() As RectangleF
      ' While printing, the marker is a visible, printable child and must count in the bounds.
      If Me._printingObject Then
        Return MyBase.ComputeBounds()
      Else
        Dim rect As New RectangleF
        ' Tracks whether any child has been taken yet. Starting the union from an empty rectangle
        ' at (0,0) would stretch the bounds to the origin.
        Dim first As Boolean = False
        For Each obj As GoObject In MyBase.GetEnumerator
          Dim name As String = Me.FindName(obj)

          ' Leaving out the marker keeps it from enlarging the node's frame, which would move the
          ' node's edges.
          If (name <> "LockStatusImage") Then
            Dim orect As RectangleF = obj.Bounds
            If (first) Then
              rect = RectangleF.Union(rect, orect)
            Else
              rect = orect
              first = True
            End If
          End If
        Next obj
        ' If the lock image is the only child, the current bounds are kept.
        If Not first Then
          rect = Me.Bounds
        End If

        Return rect
      End If
    End Function

    ''' <summary>
    ''' Copies this node; the copy starts out unlocked.
    ''' </summary>
    Public Overrides Function CopyObject(ByVal env As GoCopyDictionary) As GoObject

      Dim baslerGoNode As BaslerGoNode = CType(MyBase.CopyObject(env), BaslerGoNode)

      ' A copy never inherits the lock, so it can be deleted even in a protected document.
      baslerGoNode._isLocked = False

      ' Nodes without a lock image have no such child, hence the null check.
      Dim image As GoImage = CType(baslerGoNode.FindChild("LockStatusImage"), GoImage)
      If image IsNot Nothing Then
        image.Image = ResourceUtilities.GetEmbeddedImage("UnLocked.gif")
      End If

      Return baslerGoNode
    End Function

    ''' <summary>
    ''' Shows the context menu for this logic node when the user right-clicks the node.
    ''' </summary>
    ''' <param name="evt">Contains the event data for this right-click event.</param>
    ''' <param name="view">The Go.View where the right-click event occurred.</param>
    ''' <returns>
    ''' True if the method displayed the context menu.  A value of false indicates that no context menu was displayed.
    ''' </returns>
    ''' <remarks>
    ''' By default no context menu is displayed when the user right-clicks a node.  Logic nodes override this method
    ''' in order to provide a context menu for each node.
    ''' </remarks>
    Public Overrides Function OnContextClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean
      ' Returning False with no menu shown lets other handling of the click go on. The palette and
      ' simulation mode get no menu.
      If TypeOf view Is GoPalette Then
        Return False
      End If

      If CType(Me.Document, ILogicDocument).SimulationMode = True Then
        Return False
      End If

      Dim m As New GoContextMenu(view)

      LogicHelpers.SetupCutCopyContextMenuItems(m, view) ' Adds Cut and Copy options.
      LogicHelpers.SetupLockUnlockContextMenuItems(m, view) ' Adds Lock and Unlock options if appropriate.

      m.Show(view, evt.ViewPoint)
      Return True
    End Function

    Public Overrides Property ToolTipText As String
      Get
        Dim toolTipTextLocal As String = MyBase.ToolTipText
        ' "{LS_" placeholders are resolved from the document's logic user settings. Detached nodes
        ' return the raw text.
        If (toolTipTextLocal IsNot Nothing) AndAlso (toolTipTextLocal.Contains("{LS_")) AndAlso (Me.Document IsNot Nothing) Then
          Dim doc As BaslerGoDocument = CType(Me.Document, BaslerGoDocument)
          Return StringExtensions.ReplaceLogicStringID(toolTipTextLocal, doc.LogicUserSettings)
        Else
          Return toolTipTextLocal
        End If

      End Get
      Set(value As String)
        If Me.Document IsNot Nothing Then
          ' Tooltip changes, such as those made on hover by BaslerGoText, must neither create an
          ' undo entry nor mark the document modified. Both flags are restored afterwards.
          Dim oldSkipsUndo As Boolean = Me.Document.SkipsUndoManager
          Dim oldIsModified As Boolean = Me.Document.IsModified
          Me.Document.SkipsUndoManager = True
          MyBase.ToolTipText = value
          Me.Document.IsModified = oldIsModified
          Me.Document.SkipsUndoManager = oldSkipsUndo
        Else
          MyBase.ToolTipText = value
        End If
      End Set
    End Property

#Region "Public Shared Methods"

    ''' <summary> Returns a formatted string to use in a LogicDataPair's Name. </summary>
    Friend Shared Function GetPortNodeName(node As BaslerGoNode, portMarker As PortMarker) As String
      ' Returned when no branch matches, including a function block with no port marker.
      Dim logicDataNodeName As String = "**ERROR**"
      Dim fixedInputNode As FixedInput
      Dim inOutNode As LogicInOutsBase
      Dim LogicLogicGate As LogicGate
      Dim timerNode As LogicTimer
      Dim latchNode As LogicPriorityLatch
      Dim edgeNode As LogicEdge
      Dim counterNode As Counter
      Dim toggleLatchNode As ToggleLatch

      ' The first matching TypeOf wins, so a subtype must be tested before any type it derives
      ' from.
      If TypeOf node Is FixedInput Then
        fixedInputNode = DirectCast(node, FixedInput)
        ' Only LOGIC_0 and AUTOLOGIC_0 map to "LOGIC_0". Every other fixed type maps to "LOGIC_1".
        If fixedInputNode.FixedType = FixedInput.FixedInputType.LOGIC_0 OrElse _
            fixedInputNode.FixedType = FixedInput.FixedInputType.AUTOLOGIC_0 Then
          logicDataNodeName = "LOGIC_0"
        Else
          logicDataNodeName = "LOGIC_1"
        End If
      ElseIf TypeOf node Is LogicInOutsBase Then
        inOutNode = DirectCast(node, LogicInOutsBase)
        logicDataNodeName = inOutNode.PointName
      ElseIf TypeOf node Is Counter Then
        counterNode = DirectCast(node, Counter)
        ' Counters and timers use their own number rather than PartID. For example, CounterNumber
        ' 3 gives "<ComponentName>(3)".
        logicDataNodeName = String.Format("{0}({1})", counterNode.ComponentName, counterNode.CounterNumber)
      ElseIf TypeOf node Is LogicEdge Then
        edgeNode = DirectCast(node, LogicEdge)
        logicDataNodeName = String.Format("{0}({1})", edgeNode.EdgeType.ToString(), node.PartID)
      ElseIf TypeOf node Is LogicGate Then
        LogicLogicGate = DirectCast(node, LogicGate)
        logicDataNodeName = String.Format("{0}({1})", LogicLogicGate.GateType.ToString(), node.PartID)
      ElseIf TypeOf node Is LogicPriorityLatch Then
        latchNode = DirectCast(node, LogicPriorityLatch)
        logicDataNodeName = String.Format("{0}({1})", latchNode.LatchType.ToString(), node.PartID)
      ElseIf TypeOf node Is LogicTimer Then
        timerNode = DirectCast(node, LogicTimer)
        logicDataNodeName = String.Format("{0}({1})", timerNode.TimerType.ToString(), timerNode.TimerNumber)
      ElseIf TypeOf node Is NotGate Then
        logicDataNodeName = String.Format("NOTGate({0})", node.PartID)
      ElseIf TypeOf node Is ToggleLatch Then
        toggleLatchNode = DirectCast(node, ToggleLatch)
        logicDataNodeName = String.Format("{0}({1})", toggleLatchNode.ComponentName, node.PartID)
      ElseIf TypeOf node Is LogicFunctionBlock AndAlso portMarker IsNot Nothing Then
        logicDataNodeName = portMarker.Name
      End If

      Return logicDataNodeName
    End Function

#End Region ' Public Shared Methods

#Region "Interface Implementations/Overrides"

#Region "ILogicLockObject"

    Public ReadOnly Property IsLocked() As Boolean Implements ILogicLockObject.IsLocked
      Get
        Return Me._isLocked
      End Get
    End Property
    Public Sub LockObject() Implements ILogicLockObject.LockObject

      ' Non-lockable nodes and nodes that are already locked are left alone, so no duplicate undo
      ' entry is recorded.
      If (Me.IsLockable) Then
        If Not (Me._isLocked) Then ' The object can be locked and isn't already locked.
          Me._isLocked = True
          ' The image swap is kept out of undo. The single Changed call below records the lock,
          ' and ChangeValue replays the image from _isLocked.
          Dim oldSkipsUndo As Boolean = Me.Document.SkipsUndoManager
          Me.Document.SkipsUndoManager = True
          Me.UpdateLockImage()
          Me.Document.SkipsUndoManager = oldSkipsUndo
          Me.Changed(BaslerSubHints.LogicDiagramObjectLocked, 0, Nothing, Nothing, 0, Nothing, Nothing)
        End If
      End If

    End Sub

    Public Sub UnLockObject() Implements ILogicLockObject.UnLockObject

      ' IsLockable is not checked here, so any locked node can be unlocked.
      If (Me._isLocked) Then ' The object is locked and can be unlocked
        Me._isLocked = False
        Dim oldSkipsUndo As Boolean = Me.Document.SkipsUndoManager
        Me.Document.SkipsUndoManager = True
        Me.UpdateLockImage()
        Me.Document.SkipsUndoManager = oldSkipsUndo
        ' Check to see if the object has links to lockable objects that need to be unlocked.
        ' If so, unlock them.
        For Each link As IGoLink In Me.Links
          ' Every link of this node must implement ILogicLockObject, or the DirectCast throws.
          ' Each linked unlock records its own undo entry before this node's entry.
          Dim lockableObject As ILogicLockObject = DirectCast(link, ILogicLockObject)
          If (lockableObject.IsLocked) Then
            lockableObject.UnLockObject()
          End If
        Next

        Me.Changed(BaslerSubHints.LogicDiagramObjectUnLocked, 0, Nothing, Nothing, 0, Nothing, Nothing)

      End If

    End Sub

    Public Sub UpdateLockMarkerState() Implements ILogicLockObject.UpdateLockMarkerState
      ' Detached nodes and nodes without a lock image are skipped. Showing or hiding the marker
      ' never creates undo entries.
      If Me.Document IsNot Nothing Then
        If (Me.HasLockImage()) Then
          Dim tempDocument As GoDocument = Me.Document
          Dim oldSkipsUndo As Boolean = tempDocument.SkipsUndoManager
          tempDocument.SkipsUndoManager = True
          If CType(tempDocument, ILogicDocument).LogicDocumentShowLockStatus Then
            Me.ShowLockStatus()
          Else
            Me.HideLockStatus()
          End If
          tempDocument.SkipsUndoManager = oldSkipsUndo
        End If
      End If
    End Sub

#End Region ' ILogicLockObject

#Region "ILogicObjectInfo"

    Public ReadOnly Property LayerIdentifier() As String Implements ILogicObjectInfo.LayerIdentifier, IObjectEnabledStatus.LayerIdentifier
      Get
        Return _layerIdentifier
      End Get
    End Property

    Public Overridable Sub SetLayerIdentifier(layerIdentifier As String) Implements ILogicObjectInfo.SetLayerIdentifier
      _layerIdentifier = layerIdentifier
    End Sub

    Public MustOverride ReadOnly Property UserPointName As String

    Public MustOverride ReadOnly Property IsLockable() As Boolean Implements ILogicLockObject.IsLockable
    Public MustOverride ReadOnly Property HasBPIFromDevice() As Boolean Implements ILogicObjectInfo.HasBPIFromDevice
    Public MustOverride ReadOnly Property InPortQuantity() As Integer Implements ILogicObjectInfo.InPortQuantity
    Public MustOverride ReadOnly Property OutPortQuantity() As Integer Implements ILogicObjectInfo.OutPortQuantity
    Public MustOverride Function GetKeyData() As String Implements IObjectEnabledStatus.GetKeyData

#End Region


#Region "IObjectEnabledStatus"

    Public Sub SetEnabledStatus(status As LogicHelpers.EnabledStatusEnum, Optional onGoPalette As Boolean = False) Implements IObjectEnabledStatus.SetEnabledStatus
      ' Save the status on the object
      Me._enabledStatus = status

      ' Update the object accordingly based on the given status
      Me.UpdateNodeEnabledStatus(onGoPalette)
    End Sub

    Public ReadOnly Property EnabledStatus() As LogicHelpers.EnabledStatusEnum Implements IObjectEnabledStatus.EnabledStatus
      Get
        Return Me._enabledStatus
      End Get
    End Property

#End Region

#End Region ' Interface Implementations/Overrides

#Region "Protected Instance Methods"

    Protected MustOverride Sub UpdateNodeEnabledStatus(onGoPalette As Boolean)

    Protected Sub HideLockStatus()
      ' Requires InsertLockImage to have added the child first.
      Dim lockStatus As GoObject = CType(Me.FindChild("LockStatusImage"), GoImage)
      lockStatus.Visible = False
      lockStatus.Printable = False
      ' Forces ComputeBounds to run again, since the marker's visibility changed.
      Me.InvalidBounds = True
    End Sub

    ''' <summary>
    ''' Places the marker just below the bottom-left corner. For example, Left 10, Top 20 and Height
    ''' 30 give (10, 50).
    ''' </summary>
    Protected Overridable Function GetLockImagePosition(lockStatusImage As GoImage) As PointF
      Return New PointF(Me.Left, Me.Top + Me.Height)
    End Function

    Protected Sub InsertLockImage()

      If Me.HasLockImage() Then
        Dim image As New GoImage

        With image
          If (Me._isLocked) Then
            .Image = ResourceUtilities.GetEmbeddedImage("Locked.gif")
          Else
            .Image = ResourceUtilities.GetEmbeddedImage("UnLocked.gif")
          End If

          ' Position is set before Add, so the image enters the node already below it.
          .Position = GetLockImagePosition(image)
          .Selectable = False
          ' The marker starts hidden and unprintable until UpdateLockMarkerState shows it.
          .Visible = False
          .Printable = False
        End With

        Me.Add(image)
        ' FindChild, FindName and ComputeBounds all locate the marker by this exact name.
        Me.AddChildName("LockStatusImage", image)
      End If
    End Sub

    ''' <summary>
    ''' Sets the field only. The image is not updated and no undo entry is recorded.
    ''' </summary>
    Protected Sub SetIsLocked(locked As Boolean)
      Me._isLocked = locked
    End Sub

    Protected Overridable Sub ShowLockStatus()
      Dim lockStatus As GoObject = CType(Me.FindChild("LockStatusImage"), GoImage)
      lockStatus.Visible = True
      lockStatus.Printable = True
      Me.InvalidBounds = True
    End Sub

    Protected Sub UpdateLockImage()

      ' Requires the lock image child. The image is chosen from the current _isLocked value, so
      ' set the field first.
      Dim image As GoImage = CType(Me.FindChild("LockStatusImage"), GoImage)

      If (Me._isLocked) Then
        image.Image = ResourceUtilities.GetEmbeddedImage("Locked.gif")
      Else
        image.Image = ResourceUtilities.GetEmbeddedImage("UnLocked.gif")
      End If

    End Sub

#End Region ' Protected Methods


  End Class

#Region "BaslerGoText"

  ''' <summary> GoText derived class that provides a LogicBlockOutput property. </summary>

  <Serializable()>
  Public Class BaslerGoText
    Inherits GoText

#Region "Member Variables"

    ''' <summary>
    ''' Temp variable to reset the public Property
    ''' </summary>
    Private _parentToolTipText As String

    Private _LogicBlockOutput As Boolean

    Private _OutputName As String

    Private _ToolTipText As String

#End Region ' Member Variables

#Region "Public Properties"

    ''' <summary> Get/Set LogicBlockOutput property. </summary>
    ''' <remarks>
    ''' True indicates this GoText is the singular result of an output on a logic block (Versus being one of
    ''' numerous internal items on a function block.
    ''' </remarks>
    Public Property LogicBlockOutput As Boolean
      Get
        Return _LogicBlockOutput
      End Get
      Set(value As Boolean)
        _LogicBlockOutput = value
      End Set
    End Property

    ''' <summary> Get/Set OutputName property. </summary>
    ''' <remarks> Holds the name of the output source. (q, p) </remarks>
    Public Property OutputName As String
      Get
        Return _OutputName
      End Get
      Set(value As String)
        _OutputName = value
      End Set
    End Property

#End Region ' Public properties

    ''' <summary>
    ''' Tooltip text shown on the parent node while the mouse is over this text.
    ''' </summary>
    Public Property ToolTipText As String
      Get
        Return _ToolTipText
      End Get
      Set(value As String)
        _ToolTipText = value
      End Set
    End Property

#Region "Public Methods"

    ''' <summary>
    ''' Notifies the parent logic block when this output label is double-clicked.
    ''' </summary>
    Public Overrides Function OnDoubleClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean

      ' Returning False on the palette, or when no parent block handles the click, leaves the
      ' double-click to default handling.
      If (TypeOf view Is GoPalette) Then Return False

      Dim handled As Boolean = False

      If Me.LogicBlockOutput Then ' This is a singular output of the logic block.
        Dim fb As LogicBlocksBase = TryCast(Me.Parent, LogicBlocksBase)
        If fb IsNot Nothing Then
          fb.OutputTextDoubleClick(Me.OutputName)
          handled = True
        End If
      End If

      Return handled

    End Function

    ''' <summary>
    ''' Override OnEnterLeave event to set and reset toolTipText
    ''' </summary>
    Public Overrides Function OnEnterLeave(from As GoObject, [to] As GoObject, view As GoView) As Boolean
      ' Not using toolTipText from paletteview
      If TypeOf view Is GoPalette Then Return False


      ' Do nothing if no tooltip
      If ToolTipText = String.Empty Then Return False

      ' Set the container node's toolTipText when mouse enters the target
      If [to] Is Me Then
        ' A Nothing field compares equal to String.Empty in VB, so the parent's tooltip is
        ' captured on first entry. If the parent is a BaslerGoNode, its getter hands back text
        ' with placeholders already resolved.
        If _parentToolTipText = String.Empty Then _parentToolTipText = DirectCast(Parent, GoNode).ToolTipText
        ' Goes through the parent's setter. For a BaslerGoNode, that keeps the hover change out of
        ' undo and the modified flag.
        DirectCast(Parent, GoNode).ToolTipText = ToolTipText
        Return True

        ' Reset the container node's toolTipText when mouse exits the target
      ElseIf [from] Is Me Then
        ' Restores the text captured on entry. The parent must be a GoNode, or the DirectCast
        ' throws.
        DirectCast(Parent, GoNode).ToolTipText = _parentToolTipText
        Return True

      End If

      Return False

    End Function

#End Region ' Public Methods

  End Class

#End Region ' BaslerGoText

End Namespace
