' Builds and maintains a diagram node for an edge detector that is either rising or falling, on
' the Northwoods Go diagram framework. The constructors set the edge type and call Initialize,
' which draws a gray block, the edge image, one input port on the left and one output port on the
' right, and can read part IDs, lock state and position from a saved XML node. A type change from
' the context menu or the double-click dialog goes through ChangeLogicEdgeType, which swaps the
' marker and image inside an undo transaction and raises a LogicEdgeTypeChange hint. ChangeValue
' replays that hint on undo and redo and keeps the document's node tracker in step.
' SaveObjectState writes the node and its two ports in the same layout Initialize reads back, and
' RefreshTestInfo shows part IDs in a label under the block.
Imports System.Convert
Imports System.Drawing
Imports System.Xml
Imports Basler.Utilities
Imports Northwoods.Go

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers


Namespace LogicComponents

  <Serializable()> _
  Public MustInherit Class LogicEdge
    Inherits BaslerGoNode
    Implements ILogicComponent, IXMLSaveState, IGoObjectRefresh

#Region "Member variables"

    ''' <summary>
    ''' Port size in diagram units. DrawInput and DrawOutput centre each port vertically on the
    ''' block: a block at Y=0 that is 39 high gives a port Y of 19.5 - 4.5 = 15, so the port spans
    ''' 15 to 24.
    ''' </summary>
    Private Const PORTWIDTH As Single = 9
    Private Const PORTHEIGHT As Single = 9

    ''' <summary>
    ''' Bounds of the block, always 40 by 39, placed at the node's Left and Top when DrawLogicBlock
    ''' runs.
    ''' </summary>
    Private _boxRect As New RectangleF
    ''' <summary>
    ''' Drives the image, tooltip, component name, marker mnemonic and context menu choice. It must
    ''' be set before Initialize runs, because SetupLogicEdge and InsertImage read it.
    ''' </summary>
    Private _edgeType As LogicEdge.LogicEdgeType  ' edge type

#End Region 'Member variables

#Region "Types"

    ''' <summary>
    ''' These integer values travel through change events as OldInt and NewInt and are cast back in
    ''' ChangeValue, so they must stay stable.
    ''' </summary>
    Public Enum LogicEdgeType
      FallingEdge = 0
      RisingEdge = 1
    End Enum

#End Region 'Types

#Region "Constructors"

    ''' <summary>
    ''' Builds a fresh node with no saved data: the ports get part ID -1 and the position stays
    ''' where the base constructor leaves it.
    ''' </summary>
    Sub New(ByVal edgeType As LogicEdgeType)
      MyBase.New()
      _edgeType = edgeType
      Initialize(Nothing)
    End Sub

    ''' <summary>
    ''' Rebuilds a node from a saved Node element. The caller supplies the edge type; only part IDs,
    ''' the lock flag and the position are read from the element.
    ''' </summary>
    Sub New(ByVal edgeType As LogicEdgeType, ByVal node As XmlNode)
      MyBase.New()
      _edgeType = edgeType
      Initialize(node)
    End Sub


#End Region 'Constructors

#Region "Public Methods"

    ''' <summary>
    ''' Replays the LogicEdgeTypeChange hint raised by ChangeLogicEdgeType. The old and new values
    ''' are the enum names, such as "RisingEdge", and they serve as node tracker keys. Undo swaps
    ''' the new entry out for the old one and redo does the reverse; every other hint goes to the
    ''' base class.
    ''' </summary>
    Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)

      Dim logicGraphDoc As BaslerGoObjects.LogicGraphDocument
      Dim skips As Boolean
      Dim undefRect As RectangleF

      Select Case e.SubHint

        Case BaslerSubHints.LogicEdgeTypeChange

          logicGraphDoc = CType(Document, BaslerGoObjects.LogicGraphDocument)

          If undo Then

            ' remove new logic edge type node
            logicGraphDoc.BeanCounter.NodeTracker.RemoveNode(e.NewValue.ToString())

            ' add old logic edge type node
            logicGraphDoc.BeanCounter.NodeTracker.AddNode(e.OldValue.ToString())

            ' For an undo of a Falling to Rising change, OldInt is 0, which maps back to
            ' FallingEdge.
            _edgeType = CType(e.OldInt, LogicEdgeType)

          Else

            ' remove old logic edge type node
            logicGraphDoc.BeanCounter.NodeTracker.RemoveNode(e.OldValue.ToString())

            ' add new logic edge type node
            logicGraphDoc.BeanCounter.NodeTracker.AddNode(e.NewValue.ToString())

            _edgeType = CType(e.NewInt, LogicEdgeType)

          End If

          ' The status refresh is raised with the undo manager skipped, so it is not recorded as a
          ' separate undoable edit. The caller's skip flag is restored afterwards.
          skips = logicGraphDoc.SkipsUndoManager
          logicGraphDoc.SkipsUndoManager = True
          Changed(BaslerSubHints.UpdateLogicStatus, 0, Nothing, undefRect, 0, Nothing, undefRect)
          logicGraphDoc.SkipsUndoManager = skips

        Case Else

          MyBase.ChangeValue(e, undo)

      End Select

    End Sub 'ChangeValue

    ''' <summary>
    ''' After the base copy, InsertImage drops whatever child is registered as "Image" on the copy
    ''' and adds a new one at the copy's position for its edge type.
    ''' </summary>
    Public Overrides Function CopyObject(ByVal env As GoCopyDictionary) As GoObject

      Dim copy As LogicEdge

      copy = CType(MyBase.CopyObject(env), LogicEdge)
      If copy IsNot Nothing Then
        copy.InsertImage()
      End If

      Return copy

    End Function 'CopyObject

    ''' <summary>
    ''' Uses the fixed English component name, not the localized one, so the key does not change
    ''' with the user's language.
    ''' </summary>
    Public Overrides Function GetKeyData() As System.String

      Return (ComponentName)

    End Function 'GetKeyData

    Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
      Get
        Return (False)
      End Get
    End Property    'HasBPIFromDevice

    ''' <summary>
    ''' Matches the single port that DrawInput creates.
    ''' </summary>
    Public Overrides ReadOnly Property InPortQuantity() As Integer
      Get
        Return (1)
      End Get
    End Property

    Public Overrides ReadOnly Property IsLockable() As Boolean
      Get
        Return (True)
      End Get
    End Property

    ''' <summary>
    ''' Adds cut and copy items first. When exactly one object is selected and the node can be
    ''' modified, it adds a separator (only if items already exist) and one item offering the
    ''' opposite edge type. Lock and unlock items come last, and the function returns True to mark
    ''' the click as handled.
    ''' </summary>
    Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean

      Dim popupMenu As New Northwoods.Go.GoContextMenu(view)

      Call LogicHelpers.SetupCutCopyContextMenuItems(popupMenu, view)

      If view.Selection.Count = 1 AndAlso Me.CanModify Then

        If popupMenu.MenuItems.Count > 0 Then
          popupMenu.MenuItems.Add(New System.Windows.Forms.MenuItem("-"))
        End If

        If _edgeType = LogicEdgeType.RisingEdge Then
          ' The tag, "Falling" or "Rising", is compared case-insensitively in
          ' ChangeEdgeType_Command.
          popupMenu.MenuItems.Add(New BaslerMenuItem(MLString.ml_string(258, "Make Falling Edge"), "Falling", AddressOf ChangeEdgeType_Command))
        Else
          popupMenu.MenuItems.Add(New BaslerMenuItem(MLString.ml_string(259, "Make Rising Edge"), "Rising", AddressOf ChangeEdgeType_Command))
        End If

      End If

      Call LogicHelpers.SetupLockUnlockContextMenuItems(popupMenu, view)

      popupMenu.Show(view, evt.ViewPoint)

      Return (True)

    End Function 'OnContextClick

    ''' <summary>
    ''' On the palette it returns True without showing the dialog. Otherwise it returns False when
    ''' the node is locked inside a protected document. In all other cases it shows the selector,
    ''' seeded with the current type, applies the choice on OK and returns True.
    ''' </summary>
    Public Overrides Function OnDoubleClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean

      Dim edgeTypeSelector As LogicEdgeSelector  ' logic edge select dialog
      Dim selectedEdgeType As LogicEdgeType      ' edge type selected

      If TypeOf (view) Is GoPalette Then

        ' on the toolbox don't bring up the selector

        Return (True)

      End If

      OnDoubleClick = False

      If CanModify() Then

        edgeTypeSelector = New LogicEdgeSelector
        edgeTypeSelector.startState = _edgeType

        If edgeTypeSelector.ShowDialog(view) = Windows.Forms.DialogResult.OK Then

          selectedEdgeType = edgeTypeSelector.selectedState
          ChangeLogicEdgeType(selectedEdgeType, _edgeType)

        End If

        ' The dialog is disposed whether or not the user confirmed it.
        edgeTypeSelector.Dispose()
        edgeTypeSelector = Nothing

        OnDoubleClick = True

      End If

    End Function    'OnDoubleClick

    Public Overrides ReadOnly Property OutPortQuantity() As Integer
      Get
        Return (1)
      End Get
    End Property

    ''' <summary>
    ''' All three disabled statuses paint the block dim gray; any other status paints it light gray.
    ''' On the palette, only the PLC and device-style statuses make the node unselectable, so it
    ''' cannot be dragged onto the workspace. The marker is red for those two statuses, yellow for
    ''' device settings, and removed otherwise. This relies on the LogicBlock child that Initialize
    ''' creates.
    ''' </summary>
    Protected Overrides Sub UpdateNodeEnabledStatus(ByVal onGoPalette As Boolean)

      Dim logicBlock As GoRectangle                  ' shape object of the logic element


      logicBlock = CType(FindChild("LogicBlock"), GoRectangle)

      'color the element
      If (EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue) Or (EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber) Then
        logicBlock.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.DimGray)

        'if we are on the go palette don't allow the user to put this on the workspace
        If onGoPalette Then
          Me.Selectable = False
        End If
      ElseIf EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then

        logicBlock.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.DimGray)

        'if we are on the go palette, allow the user to put this on the workspace
        If onGoPalette Then
          Me.Selectable = True
        End If
      Else
        logicBlock.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)

        'if we are on the go palette, allow the user to put this on the workspace
        If onGoPalette Then
          Me.Selectable = True
        End If
      End If

      'draw the enabled status marker if needed
      If (EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue) Or (EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber) Then
        LogicHelpers.InsertStatusMarker(Me, logicBlock, Color.Red)
      ElseIf EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then
        LogicHelpers.InsertStatusMarker(Me, logicBlock, Color.Yellow)
      Else
        LogicHelpers.RemoveStatusMarker(Me)
      End If

    End Sub    'UpdateNodeEnabledStatus

    ''' <summary>
    ''' Combines the localized type name with the part ID, for example "Rising Edge (12)" for part
    ''' 12.
    ''' </summary>
    Public Overrides ReadOnly Property UserPointName() As System.String
      Get
        Return (String.Format("{0} ({1})", GetEdgeTypeUserName(_edgeType), PartID))
      End Get
    End Property


    Public Sub GetUserChangeableSettings(ByVal list As List(Of LogicLibraryUserSetting), ByVal logicDescriptions As LogicDescriptionList) Implements IGoObjectRefresh.GetUserChangeableSettings

    End Sub 'GetUserChangeableSettings

    ''' <summary>
    ''' Shows or removes a label under the block that lists the node's part ID, then the input and
    ''' output port part IDs, for example "7, 8, 9". The undo manager is skipped so the label
    ''' changes are not undoable, and the Finally block restores the previous flag.
    ''' </summary>
    Public Sub RefreshTestInfo(Optional ByVal removeTestInfo As Boolean = False) Implements IGoObjectRefresh.RefreshTestInfo

      Dim suppressObjectEndUndoManagerUpdates As Boolean

      suppressObjectEndUndoManagerUpdates = Document.SkipsUndoManager
      Document.SkipsUndoManager = True

      Try

        Dim inputPort As InputPort               ' input port
        Dim outputPort As OutputPort             ' output port
        Dim stringBuilder As System.Text.StringBuilder  ' string used to build text
        Dim testInfoText As GoText               ' test info 

        ' Updates are suspended while the child text is being changed and resumed once the label
        ' is set.
        SuspendsUpdates = True

        If removeTestInfo Then

          Call RemoveTestInfoLabel()

        Else

          testInfoText = CType(FindChild("TestInfo"), GoText)

          ' The label is created hidden the first time it is needed, then looked up again by name.
          If testInfoText Is Nothing Then

            AddTestInfoLabel()
            testInfoText = CType(FindChild("TestInfo"), GoText)

          End If

          stringBuilder = New System.Text.StringBuilder
          stringBuilder.Append(PartID.ToString)

          ' get ports and stick part ID's on them
          inputPort = CType(FindChild("InputPort"), InputPort)
          If inputPort IsNot Nothing Then

            stringBuilder.Append(", ")
            stringBuilder.Append(inputPort.PartID.ToString)

          End If

          outputPort = CType(FindChild("OutputPort"), OutputPort)
          If outputPort IsNot Nothing Then

            stringBuilder.Append(", ")
            stringBuilder.Append(outputPort.PartID.ToString)

          End If

          testInfoText.Text = stringBuilder.ToString
          testInfoText.Visible = True

        End If

        SuspendsUpdates = False

      Catch exp As Exception

      Finally

        Document.SkipsUndoManager = suppressObjectEndUndoManagerUpdates

      End Try

    End Sub 'RefreshTestInfo


    ''' <summary>
    '''  Update the logic component's text to match the language selected
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshUserStrings(ByVal logicDesciptions As LogicDescriptionList) Implements IGoObjectRefresh.RefreshUserStrings

      Return

    End Sub 'RefreshUserStrings

#Region "Properties"
    ''' <summary>
    ''' Fixed English names, also returned as the key data. The localized wording comes from
    ''' GetEdgeTypeUserName.
    ''' </summary>
    Public ReadOnly Property ComponentName() As System.String Implements ILogicComponent.ComponentName

      Get

        If _edgeType = LogicEdgeType.RisingEdge Then
          Return ("Rising Edge")
        Else
          Return ("Falling Edge")
        End If

      End Get

    End Property    'ComponentName

#End Region 'Properties

    ''' <summary>
    ''' Writes one Node element with Type, PartID, Locked, X and Y attributes, then two Port
    ''' children, input first and output last. Initialize depends on this order because it reads
    ''' FirstChild as the input and LastChild as the output. Test mode adds the type name and each
    ''' port's link count.
    ''' </summary>
    Public Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False) Implements IXMLSaveState.SaveObjectState

      Dim node As NodeMarker  ' node marker for this logic node
      Dim inputPort As InputPort
      Dim outputPort As OutputPort

      xmlWriter.WriteStartElement("Node")

      node = CType(UserObject, NodeMarker)
      ' The node type is stored as the integer value of the marker's mnemonic, not as the edge
      ' type enum.
      xmlWriter.WriteAttributeString("Type", CType(node.LogicCompMnemonic, Integer).ToString)
      If testMode Then
        xmlWriter.WriteAttributeString("TypeName", node.Name)
      End If
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
      xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))
      xmlWriter.WriteAttributeString("X", XmlConvert.ToString(Left))
      xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(Top))

      xmlWriter.WriteStartElement("Port")
      inputPort = CType(FindChild("InputPort"), InputPort)
      xmlWriter.WriteAttributeString("Type", "Input")
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(inputPort.PartID))
      If testMode Then
        xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(inputPort.LinksCount))
      End If
      xmlWriter.WriteEndElement()

      xmlWriter.WriteStartElement("Port")
      outputPort = CType(FindChild("OutputPort"), OutputPort)
      xmlWriter.WriteAttributeString("Type", "Output")
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(outputPort.PartID))
      If testMode Then
        xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(outputPort.LinksCount))
      End If
      xmlWriter.WriteEndElement()

      xmlWriter.WriteEndElement() 'Node

    End Sub   'SaveObjectState

#End Region 'Public Methods

#Region "Protected Methods"

    ''' <summary>
    ''' Ignores senders that are not BaslerMenuItem. A tag that matches neither name leaves
    ''' newEdgeType at its default value of 0, FallingEdge.
    ''' </summary>
    Protected Sub ChangeEdgeType_Command(ByVal sender As Object, ByVal e As System.EventArgs)

      Dim newEdgeType As LogicEdgeType  ' the is the new edge type
      Dim menuItem As BaslerMenuItem

      If TypeOf (sender) Is BaslerMenuItem Then

        menuItem = CType(sender, BaslerMenuItem)

        If menuItem.Tag.ToString.ToUpper = "FALLING" Then
          newEdgeType = LogicEdge.LogicEdgeType.FallingEdge
        ElseIf menuItem.Tag.ToString.ToUpper = "RISING" Then
          newEdgeType = LogicEdge.LogicEdgeType.RisingEdge
        End If

        ChangeLogicEdgeType(newEdgeType, _edgeType)

      End If

    End Sub

    ''' <summary>
    ''' Needs the LogicBlock child to exist already. The port is flush with the block's left edge
    ''' and registered as "InputPort" so FindChild can locate it later. The part ID defaults to -1
    ''' for new nodes.
    ''' </summary>
    Protected Sub DrawInput(ByVal inputPortMarker As InputPortMarker, Optional ByVal partID As Integer = -1)

      Dim logicBlock As RectangleF
      Dim inputPortBounds As RectangleF
      Dim inputPort As New InputPort(True, False)

      logicBlock = CType(FindChild("LogicBlock"), GoRectangle).Bounds
      With inputPort

        .PartID = partID
        .UserObject = inputPortMarker
        .Style = GoPortStyle.Triangle    ' keep in touch with what is on the palette

      End With

      inputPortBounds = New RectangleF
      With inputPortBounds

        .X = logicBlock.X
        .Y = logicBlock.Y + (logicBlock.Height / 2.0F) - (PORTHEIGHT / 2.0F)
        .Height = PORTHEIGHT
        .Width = PORTWIDTH

      End With

      inputPort.Bounds = inputPortBounds

      ' add the port to the user selected point
      MyBase.Add(inputPort)
      AddChildName("InputPort", inputPort)

    End Sub 'DrawInput

    ''' <summary>
    ''' The port sits just outside the block's right edge: for a block at X=0 that is 40 wide, it
    ''' spans X 40 to 49. It is registered as "OutputPort".
    ''' </summary>
    Protected Sub DrawOutput(ByVal outputPortMarker As OutputPortMarker, Optional ByVal partID As Integer = -1)

      Dim logicBlock As RectangleF
      Dim outputPortBounds As RectangleF
      Dim outputPort As New OutputPort(True)

      logicBlock = CType(FindChild("LogicBlock"), GoRectangle).Bounds
      With outputPort

        .PartID = partID
        .UserObject = outputPortMarker
        .Style = GoPortStyle.Triangle    ' keep in touch with what is on the palette

      End With

      outputPortBounds = New RectangleF
      With outputPortBounds

        .X = logicBlock.X + logicBlock.Width
        .Y = logicBlock.Y + (logicBlock.Height / 2.0F) - (PORTHEIGHT / 2.0F)
        .Height = PORTHEIGHT
        .Width = PORTWIDTH

      End With

      outputPort.Bounds = outputPortBounds

      ' add the port to the user selected point
      MyBase.Add(outputPort)
      AddChildName("OutputPort", outputPort)

    End Sub   'DrawOutput

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' The label is as wide as the node, 15 high and placed directly below the node's current
    ''' bounds. It starts hidden and unselectable until RefreshTestInfo fills it in.
    ''' </summary>
    Private Sub AddTestInfoLabel()

      Dim testInfoText As GoText  ' string used for test mode

      testInfoText = New GoText
      With testInfoText

        .Bounds = New RectangleF(Left, Top + Height, Width, 15.0F)
        .Alignment = GoObject.BottomLeft
        .FontSize = 8
        .Visible = False  ' don't display when first inserted
        .Selectable = False

      End With
      MyBase.Add(testInfoText)
      AddChildName("TestInfo", testInfoText)

    End Sub

    ''' <summary>
    ''' The steps run in a fixed order. The transaction opens first, and _edgeType is set before
    ''' SetupLogicEdge and InsertImage because both read it. The marker and image are then swapped,
    ''' and Changed records the old and new values as both integers and enum names, which
    ''' ChangeValue needs for undo and redo. The transaction label reads, for example, "Change Logic
    ''' Gate to Rising Edge".
    ''' </summary>
    Private Sub ChangeLogicEdgeType(ByVal newEdgeType As LogicEdgeType, ByVal oldEdgeType As LogicEdgeType)

      Dim undefRect As RectangleF   ' empty rect needed for function call
      Dim newNode As NodeMarker     ' new logic and tooltips

      Document.UndoManager.StartTransaction()

      _edgeType = newEdgeType

      newNode = SetupLogicEdge()
      UserObject = newNode
      InsertImage()

      Changed(BaslerSubHints.LogicEdgeTypeChange, _
              CType(oldEdgeType, Integer), oldEdgeType.ToString, undefRect, _
              CType(newEdgeType, Integer), newEdgeType.ToString, undefRect)

      Document.UndoManager.FinishTransaction( _
        String.Format(MLString.ml_string(260, "Change Logic Gate to {0}"), _
                      GetEdgeTypeUserName(newEdgeType)))

    End Sub 'ChangeLogicEdgeType

    ''' <summary>
    ''' Editing is blocked only when the node is locked and the document is protected at the same
    ''' time; either condition alone still allows changes.
    ''' </summary>
    Private Function CanModify() As Boolean

      If IsLocked AndAlso CType(Document, BaslerGoObjects.LogicGraphDocument).LogicDocumentProtected Then
        Return (False)
      End If

      Return (True)

    End Function    'CanModify

    ''' <summary>
    ''' The block is unselectable, so clicks fall through to the node. It is registered as
    ''' "LogicBlock", and the port, title and enabled-status code look it up by that name.
    ''' </summary>
    Private Sub DrawLogicBlock()

      Dim logicBlock As New GoRectangle ' the mathematic block is drawn in as a graphics

      _boxRect.X = Left
      _boxRect.Y = Top
      _boxRect.Width = 40
      _boxRect.Height = 39
      logicBlock.Bounds = _boxRect
      logicBlock.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
      logicBlock.Selectable = False

      MyBase.Add(logicBlock)
      AddChildName("LogicBlock", logicBlock)

    End Sub 'DrawLogicBlock

    Private Sub DrawTitleLine(ByVal WhichLine As Integer, ByVal TitleLine As String)

      Dim position As PointF               ' current position of the mathematic block
      Dim _titleText As GoText             ' defines the title of the block
      Dim textLocation As PointF

      position = CType(FindChild("LogicBlock"), GoRectangle).Position
      _titleText = New GoText
      With _titleText
        .FontSize = 8
        .Bold = True
        .Text = TitleLine
      End With
      textLocation.X = position.X
      textLocation.Y = -(_titleText.Height * WhichLine)
      _titleText.Position = textLocation
      _titleText.Selectable = False
      ' add title to the block
      MyBase.Add((_titleText))

    End Sub 'DrawTitleLine


    Private Sub DrawTitleLines(ByVal titleLines() As String)

      Dim maxNumberOfTitleLines As Integer

      maxNumberOfTitleLines = titleLines.GetLength(0)
      For titleLineCounter As Integer = 0 To maxNumberOfTitleLines - 1

        DrawTitleLine(maxNumberOfTitleLines - titleLineCounter, titleLines(titleLineCounter))

      Next

    End Sub 'DrawTitleLines

    ''' <summary>
    ''' Any value other than RisingEdge is reported as falling edge.
    ''' </summary>
    Private Function GetEdgeTypeUserName(ByVal edgeType As LogicEdgeType) As String

      If (edgeType = LogicEdgeType.RisingEdge) Then
        Return (MLString.ml_string(65, "Rising Edge"))
      Else
        Return (MLString.ml_string(64, "Falling Edge"))
      End If

    End Function

    ''' <summary>
    ''' Order matters here. The marker and block come first because the image and ports are placed
    ''' against the block's bounds. Saved data supplies a part ID (default -1) and a lock flag
    ''' (default False). The position is applied only after all children exist so that they are
    ''' positioned together with the node. The lock image is added last.
    ''' </summary>
    Private Sub Initialize(Optional ByVal node As XmlNode = Nothing)

      Dim inputPortMarker As InputPortMarker           ' input port marker
      Dim outputPortMarker As OutputPortMarker         ' output port marker
      Dim logicEdgeMarker As NodeMarker                ' logic notation marker

      If node IsNot Nothing Then
        PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
        SetIsLocked(XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False))
      End If

      logicEdgeMarker = SetupLogicEdge()
      UserObject = logicEdgeMarker

      DrawLogicBlock()

      InsertImage()

      ' set up the input side
      inputPortMarker = New InputPortMarker
      inputPortMarker.Name = "Input"
      If node IsNot Nothing Then
        Dim portNode As XmlNode
        portNode = node.FirstChild
        Dim portID As Integer
        ' The input port's ID comes from the first child element, which SaveObjectState writes as
        ' the input Port.
        portID = XMLLogicFileRoutines.GetAttribute_Integer(portNode, "PartID", -1)
        DrawInput(inputPortMarker, portID)
      Else
        DrawInput(inputPortMarker)
      End If

      ' set up the output side
      outputPortMarker = New OutputPortMarker
      outputPortMarker.Name = "Output"
      If node IsNot Nothing Then
        Dim portNode As XmlNode
        ' The output port's ID comes from the last child element, which SaveObjectState writes as
        ' the output Port.
        portNode = node.LastChild
        Dim portID As Integer
        portID = XMLLogicFileRoutines.GetAttribute_Integer(portNode, "PartID", -1)
        DrawOutput(outputPortMarker, portID)
      Else
        DrawOutput(outputPortMarker)
      End If

      ' ---- position the mathematic component where the user selected the point
      If node IsNot Nothing Then
        With Me
          .Left = XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0)
          .Top = XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0)
        End With
      End If

      InsertLockImage()

    End Sub    'Initialize

    ''' <summary>
    ''' Rebuilds the image so it always matches _edgeType. Any existing "Image" child and its name
    ''' registration are removed, then an embedded gif is loaded and placed 5 units right of and 2
    ''' units below the node's top-left corner.
    ''' </summary>
    Private Sub InsertImage()

      ' Create a new image for the edge type

      Dim image As GoImage
      Dim position As PointF
      Dim existingImage As GoObject

      ' Remove the image if it already exists
      existingImage = FindChild("Image")
      If existingImage IsNot Nothing Then
        Remove(existingImage)
        RemoveChildName("Image")
      End If

      image = New GoImage

      If _edgeType = LogicEdgeType.RisingEdge Then
        image.Image = ResourceUtilities.GetEmbeddedImage("RisingEdge.gif")
      Else
        image.Image = ResourceUtilities.GetEmbeddedImage("FallingEdge.gif")
      End If

      position = New PointF
      position.X = Me.Left + 5
      position.Y = Me.Top + 2
      image.Position = position
      image.Selectable = False
      MyBase.Add(image)
      AddChildName("Image", image)

    End Sub

    ''' <summary>
    ''' This also sets the tooltip as a side effect. It returns a new marker named after the enum
    ''' value, with the matching mnemonic, and the caller assigns it to UserObject.
    ''' </summary>
    Private Function SetupLogicEdge() As NodeMarker

      ToolTipText = GetEdgeTypeUserName(_edgeType)
      Dim logicEdgeMarker As New NodeMarker

      '---- set properties of the mathematic block
      'set properties
      logicEdgeMarker.Name = _edgeType.ToString

      If _edgeType = LogicEdgeType.RisingEdge Then
        logicEdgeMarker.LogicCompMnemonic = LogicComponentMnemonics.RisingEdge
      Else
        logicEdgeMarker.LogicCompMnemonic = LogicComponentMnemonics.FallingEdge
      End If

      Return (logicEdgeMarker)

    End Function

    ''' <summary>
    ''' Removes the label and its name registration if they exist; otherwise it does nothing.
    ''' </summary>
    Private Sub RemoveTestInfoLabel()

      Dim testInfoText As GoObject  ' string used for test mode

      testInfoText = FindChild("TestInfo")
      If testInfoText IsNot Nothing Then
        MyBase.Remove(testInfoText)
        RemoveChildName("TestInfo")
      End If

    End Sub

#End Region


  End Class   'LogicEdge

End Namespace 'LogicComponents
