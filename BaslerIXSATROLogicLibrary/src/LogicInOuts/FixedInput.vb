' Models a logic-diagram node that feeds a constant 0 or 1 into logic gates, in four variants:
' Logic 0, Logic 1, Auto Logic 0 and Auto Logic 1. Both constructors set a 55-wide minimum box and
' then call Initialize, which derives the variant from the variable item's point name and builds
' the NodeMarker user object that gates read. A type change comes from the double-click dialog or
' the context-menu toggle. Either way it passes CanModify and CanChangeFixedType and then goes
' through ChangeFixedLogicType inside one undo transaction, and ChangeValue replays that change on
' undo or redo. The auto variants are small, unmovable, not copyable, and are written to XML by
' this class instead of the base.
Option Strict On
Option Explicit On

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports System.Drawing
Imports System.Windows.Forms
Imports Northwoods.Go
Imports System.Drawing.Drawing2D

Namespace LogicInOuts

    <Serializable()> Public Class FixedInput
        Inherits LogicInOutsBase

#Region " Constructors "

        ''' <summary>
        ''' Builds a node directly from a variable item, with no saved XML state.
        ''' </summary>
        Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
            MyBase.New()
            Me.LogicBoxMinWidth = 55
            Initialize(logicVariableItem, Nothing)
        End Sub

        ''' <summary>
        ''' Rebuilds a node from a saved XML element. The saved PointName is looked up in the device
        ''' variable list, and "*ERROR*" is used as the key when the attribute is absent. The node
        ''' is then passed on so the base can restore the rest of its state.
        ''' </summary>
        Public Sub New(ByVal node As Xml.XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
            MyBase.New()
            Me.LogicBoxMinWidth = 55
            Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
            Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem = logicVariableList(pointName)
            Initialize(logicVariableItem, node)
        End Sub

#End Region '----------------------------------------------------------------------- Constructors

#Region " Overridden Routines "

        ''' <summary>
        ''' Fill colour the base uses for this node's box.
        ''' </summary>
        Protected Overrides ReadOnly Property BoxColor() As Color
            Get
                Return Color.LightSteelBlue
            End Get
        End Property

        Public Overrides Function CanCopy() As Boolean
            '  Prevent copy of autologic0 and 1
            If _fixedType = FixedInputType.AUTOLOGIC_0 OrElse _fixedType = FixedInputType.AUTOLOGIC_1 Then
                Return False
            Else
                Return MyBase.CanCopy
            End If
        End Function

        Public Overrides Sub ChangeValue(ByVal e As Northwoods.Go.GoChangedEventArgs, ByVal undo As Boolean)

            Select Case e.SubHint
                Case BaslerSubHints.FixedInputTypeChange
                    ' Handle changing fixed type
                    Dim graphDoc As LogicGraphDocument = DirectCast(Me.Document, LogicGraphDocument)
                    If undo Then
                        graphDoc.BeanCounter.NodeTracker.RemoveNode(e.NewValue.ToString)
                        graphDoc.BeanCounter.NodeTracker.AddNode(e.OldValue.ToString)
                        _fixedType = CType(e.OldInt, FixedInputType)
                        _pointName = e.OldValue.ToString
                    Else
                        graphDoc.BeanCounter.NodeTracker.RemoveNode(e.OldValue.ToString)
                        graphDoc.BeanCounter.NodeTracker.AddNode(e.NewValue.ToString)
                        _fixedType = CType(e.NewInt, FixedInputType)
                        _pointName = e.NewValue.ToString
                    End If
                    Dim defaultHint As Integer = 0
                    Dim previousSkipsUndoManager As Boolean = graphDoc.SkipsUndoManager
                    graphDoc.SkipsUndoManager = True
                    Me.Changed(BaslerSubHints.UpdateFixedInputBPI, defaultHint, Nothing, New RectangleF(), _
                        defaultHint, Nothing, New RectangleF())
                    ' Give an update message to any links, etc. connected to this FixedInput.  The links will
                    ' update themselves if the FixedInput has changed from Fixed 0 to Fixed 1, or vice versa,
                    ' by updating the text of the link depicted with the device point name.
                    Me.Changed(BaslerSubHints.UpdateLogicStatus, defaultHint, Nothing, New RectangleF(), _
                        defaultHint, Nothing, New RectangleF())
                    ' Re-enable the graph document's use of the undo manager.
                    graphDoc.SkipsUndoManager = previousSkipsUndoManager
                Case Else
                    MyBase.ChangeValue(e, undo)
            End Select

        End Sub

        Protected Overrides Function GetInsideText() As String
            Return GetFixedInputTypeUserName(_fixedType)
        End Function

        ''' <summary>
        ''' Auto variants put the lock image outside the box, level with its top edge and flush
        ''' against its left side. For example, with Left 100 and an image 16 wide it goes at X 84.
        ''' The other variants keep the base position.
        ''' </summary>
        Protected Overrides Function GetLockImagePosition(ByVal lockStatusImage As Northwoods.Go.GoImage) As PointF
            If _fixedType = FixedInputType.AUTOLOGIC_0 OrElse _fixedType = FixedInputType.AUTOLOGIC_1 Then
                Dim userImagePosition As Drawing.PointF = New PointF(Me.Left - lockStatusImage.Width, Me.Top)
                Return userImagePosition
            Else
                Return MyBase.GetLockImagePosition(lockStatusImage)
            End If
        End Function

        Protected Overrides Function GetTitleLines() As String()
            Return Nothing
        End Function

        ''' <summary>
        ''' Uses the variable item's description that Initialize copied.
        ''' </summary>
        Protected Overrides Function GetToolTipText() As String
            Return Me.Description
        End Function

        Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
            Get
                ' FixedInput is always able to have a BPI assigned to it.
                Return True
            End Get
        End Property

        ''' <summary>
        ''' A fixed input has only an output port. SaveObjectState relies on this to choose the
        ''' OutputPort child.
        ''' </summary>
        Protected Overrides ReadOnly Property HasInputPort() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasInvisibleConnectingPort() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Copies identity and BPI from the variable item. The upper-cased point name then decides
        ''' the variant, and any name other than the three listed becomes Logic 0. The auto variants
        ''' lower the minimum box from the constructor's 55 wide to 20 by 14 and are pinned in
        ''' place. Only after the variant is known can the marker and the inside text be built and
        ''' handed to SetupLogicInOut.
        ''' </summary>
        Protected Overrides Sub Initialize(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, _
            Optional ByVal node As Xml.XmlNode = Nothing)

            _pointName = logicVariableItem.PointName
            _description = logicVariableItem.Description
            BinaryPointIndex = logicVariableItem.BinaryPointIndex
            Me.HasUserDescriptions = logicVariableItem.UserChangeableDescription

            If logicVariableItem.PointName.ToUpper = "LOGIC_1" Then
                _fixedType = FixedInputType.LOGIC_1
            ElseIf logicVariableItem.PointName.ToUpper = "AUTOLOGIC_1" Then
                _fixedType = FixedInputType.AUTOLOGIC_1
                ' Turn off minimum size requirements
                Me.LogicBoxMinWidth = 20
                Me.LogicBoxMinHeight = 14
                ' Do not allow the user to move the autologic_1 logic in/out box
                Me.Movable = False
            ElseIf logicVariableItem.PointName.ToUpper = "AUTOLOGIC_0" Then
                _fixedType = FixedInputType.AUTOLOGIC_0
                ' Turn off minimum size requirements
                Me.LogicBoxMinWidth = 20
                Me.LogicBoxMinHeight = 14
                ' Do not allow the user to move the autologic_0 logic in/out box
                Me.Movable = False
            Else
                _fixedType = FixedInputType.LOGIC_0
            End If
            '  Figure the ToolTip
            Me.ToolTipText = GetToolTipText()

            '  Create and format the userobject.  This will be referred to from a logic gate
            '    input
            Dim fixedbitMarker As NodeMarker = SetupFixedBit(_fixedType)
            SetupLogicInOut(GetInsideText, logicVariableItem.EnabledStatus, node, fixedbitMarker)
        End Sub

        ''' <summary>
        ''' Both "1" variants report FixedOne and every other variant reports FixedZero, so the auto
        ''' variants share the mnemonic of their plain counterparts.
        ''' </summary>
        Protected Overrides ReadOnly Property LogicCompMnemonic() As LogicComponentMnemonics
            Get
                If _fixedType = FixedInputType.LOGIC_1 OrElse _fixedType = FixedInputType.AUTOLOGIC_1 Then
                    Return LogicComponentMnemonics.FixedOne
                Else
                    Return LogicComponentMnemonics.FixedZero
                End If
            End Get
        End Property

        ''' <summary>
        ''' Gives each of the four variants its own display name. SaveObjectState writes this name
        ''' as TypeName in test mode.
        ''' </summary>
        Public Overrides ReadOnly Property LogicCompMnemonicText() As String
            Get
                If _fixedType = FixedInputType.LOGIC_1 Then
                    Return "Logic 1"
                ElseIf _fixedType = FixedInputType.AUTOLOGIC_1 Then
                    Return "Auto Logic 1"
                ElseIf _fixedType = FixedInputType.AUTOLOGIC_0 Then
                    Return "Auto Logic 0"
                Else
                    Return "Logic 0"
                End If
            End Get
        End Property

        ''' <summary>
        ''' Builds the right-click menu in this order: cut and copy, an optional type toggle, then
        ''' lock and unlock. Returning True marks the click as handled.
        ''' </summary>
        Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean

            Dim contextMenu As New GoContextMenu(view)

            LogicHelpers.SetupCutCopyContextMenuItems(contextMenu, view)

            ' The toggle is offered only when this node is the sole selection.
            If view.Selection.Count = 1 Then
                ' Add items that can be used for this single selected Fixed Input.
                If CanModify() AndAlso CanChangeFixedType() Then

                    If contextMenu.MenuItems.Count > 0 Then
                        'Add separator line only if this is not the first item added to the menu
                        contextMenu.MenuItems.Add(New MenuItem("-"))
                    End If

                    ' The label names the opposite value. ChangeFixedBit_Command stays within the
                    ' same family, so an Auto Logic 1 labelled "Make Logic 0" becomes Auto Logic
                    ' 0.
                    Dim fixedInputTypeMenuItem As MenuItem
                    If _fixedType = FixedInputType.LOGIC_1 OrElse _fixedType = FixedInputType.AUTOLOGIC_1 Then
                        fixedInputTypeMenuItem = _
                            New MenuItem(MLString.ml_string(163, "Make Logic 0"), AddressOf ChangeFixedBit_Command)
                    Else
                        fixedInputTypeMenuItem = _
                            New MenuItem(MLString.ml_string(164, "Make Logic 1"), AddressOf ChangeFixedBit_Command)
                    End If
                    contextMenu.MenuItems.Add(fixedInputTypeMenuItem)
                End If
            End If

            LogicHelpers.SetupLockUnlockContextMenuItems(contextMenu, view)

            contextMenu.Show(view, evt.ViewPoint)
            Return True
        End Function

        ''' <summary>
        ''' Opens the selector dialog seeded with the current type, and applies the chosen type only
        ''' on OK. The method returns True whenever editing was allowed, including when the dialog
        ''' is cancelled. It returns False when the node is locked in a protected document or its
        ''' type is blocked.
        ''' </summary>
        Public Overrides Function OnDoubleClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean
            Dim retVal As Boolean = False
            If CanModify() AndAlso CanChangeFixedType() Then
                Using selector As New FixedLogicSelector
                    selector.StartState = _fixedType
                    If selector.ShowDialog(view) = DialogResult.OK Then
                        Dim newType As FixedInputType = selector.SelectedState
                        ChangeFixedLogicType(newType, _fixedType)
                    End If
                End Using
                retVal = True
            End If

            Return (retVal)

        End Function

        ''' <summary>
        ''' Reacts to changes in the object this node observes, after the base has handled them.
        ''' </summary>
        Protected Overrides Sub OnObservedChanged(ByVal observed As Northwoods.Go.GoObject, _
            ByVal subhint As Integer, ByVal oldI As Integer, ByVal oldVal As Object, _
            ByVal oldRect As System.Drawing.RectangleF, ByVal newI As Integer, ByVal newVal As Object, _
            ByVal newRect As System.Drawing.RectangleF)

            MyBase.OnObservedChanged(observed, subhint, oldI, oldVal, oldRect, newI, newVal, newRect)
            If subhint = 903 Then
                ' Remove this FixedInput if the observed object is removed from the document
                Me.Remove()
            ElseIf subhint = 1001 Then
                ' Moves this node by the same delta as the observed object's bounds. For example,
                ' if oldRect.X is 10 and newRect.X is 25, Position.X grows by 15, and Y works the
                ' same way, so the node keeps its relative offset.
                Dim offset As PointF = Me.Position
                Dim newPoint As PointF = New PointF(offset.X + (newRect.X - oldRect.X), _
                    Me.Position.Y + (newRect.Y - oldRect.Y))
                Me.Position = newPoint
            ElseIf subhint = 1014 Then
                ' Update the observed part ID.
                _observedPartID = CType(observed, GoNode).PartID
            End If
        End Sub

        ''' <summary>
        ''' Auto variants write their own Node element. It holds type, point name, part IDs, lock
        ''' state, BPI and top-left position, followed by one Port child per port with that port's
        ''' PartID. All other variants use the base writer. PointName here is the enum name that
        ''' SetupFixedBit stored, and the XML constructor looks that name up in the variable list on
        ''' reload.
        ''' </summary>
        Public Overrides Sub SaveObjectState(ByVal xmlWriter As Xml.XmlWriter, _
            Optional ByVal testMode As Boolean = False)

            If _fixedType = FixedInputType.AUTOLOGIC_0 OrElse _fixedType = FixedInputType.AUTOLOGIC_1 Then
                Dim def As GoPort
                xmlWriter.WriteStartElement("Node")
                Dim nodeMark As NodeMarker = CType(Me.UserObject, NodeMarker)
                ' Type comes from the marker's mnemonic, which is FixedOne or FixedZero, not from
                ' the four-valued FixedInputType.
                xmlWriter.WriteAttributeString("Type", CInt(nodeMark.LogicCompMnemonic).ToString)
                If testMode Then xmlWriter.WriteAttributeString("TypeName", Me.LogicCompMnemonicText)
                xmlWriter.WriteAttributeString("PointName", _pointName)
                xmlWriter.WriteAttributeString("PartID", Xml.XmlConvert.ToString(PartID))
                xmlWriter.WriteAttributeString("ObservedPartID", Xml.XmlConvert.ToString(ObservedPartID))
                xmlWriter.WriteAttributeString("Locked", Xml.XmlConvert.ToString(IsLocked))
                ' HasBPIFromDevice is True in this class, so BPI is always written here.
                If HasBPIFromDevice Then xmlWriter.WriteAttributeString("BPI", Xml.XmlConvert.ToString(Me.BinaryPointIndex))
                xmlWriter.WriteAttributeString("X", Xml.XmlConvert.ToString(Me.Left))
                xmlWriter.WriteAttributeString("Y", Xml.XmlConvert.ToString(Me.Top))
                ' With HasInputPort False here, this takes the OutputPort branch.
                If HasInputPort Then
                    def = CType(FindChild("InputPort"), GoPort)
                Else
                    def = CType(FindChild("OutputPort"), GoPort)
                End If
                xmlWriter.WriteStartElement("Port")
                xmlWriter.WriteAttributeString("PartID", Xml.XmlConvert.ToString(def.PartID))
                If testMode Then xmlWriter.WriteAttributeString("PortLinks", Xml.XmlConvert.ToString(def.LinksCount))
                xmlWriter.WriteEndElement()
                If HasInvisibleConnectingPort Then
                    xmlWriter.WriteStartElement("Port")
                    def = CType(FindChild("InvisiblePort"), GoPort)
                    xmlWriter.WriteAttributeString("PartID", Xml.XmlConvert.ToString(def.PartID))
                    If testMode Then xmlWriter.WriteAttributeString("PortLinks", Xml.XmlConvert.ToString(def.LinksCount))
                    xmlWriter.WriteEndElement()
                End If
                xmlWriter.WriteEndElement()
            Else
                MyBase.SaveObjectState(xmlWriter, testMode)
            End If
        End Sub

#End Region '------------------------------------------------------------------- Overridden Routines

#Region " Properties "

        ''' <summary>
        ''' Uses default values 0 to 3 in declaration order. ChangeFixedLogicType stores these
        ''' integers in the change record, and ChangeValue casts them back.
        ''' </summary>
        Public Enum FixedInputType
            LOGIC_0
            LOGIC_1
            AUTOLOGIC_0
            AUTOLOGIC_1
        End Enum

        Private _fixedType As FixedInputType
        Public ReadOnly Property FixedType() As FixedInputType
            Get
                Return _fixedType
            End Get
        End Property

        ''' <summary>
        ''' Stays -1 until an observed-change notification with subhint 1014 supplies the observed
        ''' node's PartID. SaveObjectState writes this value.
        ''' </summary>
        Private _observedPartID As Integer = -1
        Public ReadOnly Property ObservedPartID() As Integer
            Get
                Return (_observedPartID)
            End Get
        End Property

        Public Overrides ReadOnly Property UserPointName() As String
            Get
                Return String.Format("Fixed Input ({0})", Me.PointName)
            End Get
        End Property

#End Region '------------------------------------------------------------------------- Properties

#Region " Private Routines "

        ''' <summary>
        ''' Gathers every logic gate that the output port feeds, either directly or through
        ''' pass-through outputs, and then checks each gate's other inputs. When this node is Logic
        ''' 1, any gate already fed by a Logic 0 blocks the change. For the other three variants, a
        ''' gate fed by a Logic 1 blocks it. Only plain Logic 0 and Logic 1 inputs are searched for,
        ''' so auto inputs never block.
        ''' </summary>
        Private Function CanChangeFixedType() As Boolean
            ' Cannot change fixed type if this change causes a Logic 0 and Logic 1
            ' to have links to the same logic gate.
            Dim canChange As Boolean = True
            Dim linkedLogicGates As New List(Of GraphLinkTools.LogicGatenLinkStructure)
            ' Assumes the OutputPort child exists, since Initialize built it via SetupLogicInOut.
            Dim outPort As OutputPort = CType(FindChild("OutputPort"), OutputPort)
            For Each thisLink As GraphLink In outPort.Links
                If TypeOf (thisLink.ToNode) Is LogicGate Then
                    Dim thisGate As LogicGate = CType(thisLink.ToNode, LogicGate)
                    linkedLogicGates.Add(New GraphLinkTools.LogicGatenLinkStructure(thisGate, thisLink.PartID))
                ElseIf TypeOf (thisLink.ToNode) Is LogicPassThruOutput Then
                    CType(thisLink.ToNode, LogicPassThruOutput).GetConnectedLogicGates(linkedLogicGates)
                End If
            Next

            For Each thisLinkStruct As GraphLinkTools.LogicGatenLinkStructure In linkedLogicGates
                If _fixedType = FixedInputType.LOGIC_1 Then
                    ' Look for a Logic 0
                    If CheckForOtherFixedInput(thisLinkStruct.LogicGate, FixedInputType.LOGIC_0) Then
                        canChange = False
                        Exit For
                    End If
                Else
                    ' Look for a Logic 1
                    If CheckForOtherFixedInput(thisLinkStruct.LogicGate, FixedInputType.LOGIC_1) Then
                        canChange = False
                        Exit For
                    End If
                End If
            Next
            Return (canChange)
        End Function

        ''' <summary>
        ''' Editing is refused only when the node is locked and the document is protected at the
        ''' same time. A locked node in an unprotected document stays editable.
        ''' </summary>
        Private Function CanModify() As Boolean
            Dim allowed As Boolean
            If IsLocked AndAlso DirectCast(Me.Document, LogicGraphDocument).LogicDocumentProtected Then
                allowed = False
            Else
                allowed = True
            End If
            Return allowed
        End Function

        ''' <summary>
        ''' Context-menu handler that flips 0 and 1 within the same family: Logic 1 and Logic 0
        ''' swap, and Auto Logic 1 and Auto Logic 0 swap. It acts only when raised by a MenuItem.
        ''' </summary>
        Private Sub ChangeFixedBit_Command(ByVal sender As System.Object, ByVal e As System.EventArgs)
            If TypeOf (sender) Is MenuItem Then
                Dim newType As FixedInputType
                If _fixedType = FixedInputType.LOGIC_1 Then
                    newType = FixedInputType.LOGIC_0
                ElseIf _fixedType = FixedInputType.AUTOLOGIC_1 Then
                    newType = FixedInputType.AUTOLOGIC_0
                ElseIf _fixedType = FixedInputType.AUTOLOGIC_0 Then
                    newType = FixedInputType.AUTOLOGIC_1
                Else
                    newType = FixedInputType.LOGIC_1
                End If
                ChangeFixedLogicType(newType, _fixedType)
            End If
        End Sub

        ''' <summary>
        ''' Swaps in a new marker and inside text and records the change as one undoable step. The
        ''' FixedInputTypeChange record carries the old and new enum values as integers and as
        ''' names. ChangeValue uses those names for the node tracker and the point name on undo and
        ''' redo. For example, Logic 0 to Logic 1 records 0 and "LOGIC_0" against 1 and "LOGIC_1".
        ''' </summary>
        Private Sub ChangeFixedLogicType(ByVal newFixedType As FixedInputType, ByVal oldFixedType As FixedInputType)
            ' The transaction must be open before any Changed call so that the type change becomes
            ' a single undo entry.
            Me.Document.UndoManager.StartTransaction()
            _fixedType = newFixedType
            Dim fixedbitMarker As NodeMarker = SetupFixedBit(newFixedType)
            UserObject = fixedbitMarker
            RefreshInsideText(GetFixedInputTypeUserName(newFixedType))
            Me.Changed(BaslerSubHints.FixedInputTypeChange, CInt(oldFixedType), oldFixedType.ToString, New RectangleF(), _
                CInt(newFixedType), newFixedType.ToString, New RectangleF)

            ' The BPI update is raised with the undo manager bypassed, so it is not recorded, and
            ' the earlier setting is restored afterwards instead of being forced to False.
            Dim defaultHint As Integer = 0
            Dim previousSkipsUndoManager As Boolean = Me.Document.SkipsUndoManager
            Me.Document.SkipsUndoManager = True
            Me.Changed(BaslerSubHints.UpdateFixedInputBPI, defaultHint, Nothing, New RectangleF(), _
                defaultHint, Nothing, New RectangleF())
            ' Re-enable the graph document's use of the undo manager.
            Me.Document.SkipsUndoManager = previousSkipsUndoManager
            ' Names the undo step with the new type's display name, for example "Change Fixed
            ' Input to Fixed 1".
            Me.Document.UndoManager.FinishTransaction(String.Format(MLString.ml_string(165, "Change Fixed Input to {0}"), GetFixedInputTypeUserName(newFixedType)))
        End Sub

        ''' <summary>
        ''' Scans the gate's input ports, looking only at ports with exactly one link. A link from a
        ''' pass-through input is followed to the logic node it resolves to. If nothing resolves,
        ''' the pass-through node itself remains and is skipped because it is not a FixedInput. The
        ''' search stops at the first FixedInput of exactly the requested type.
        ''' </summary>
        Private Function CheckForOtherFixedInput(ByVal gate As LogicGate, _
            ByVal typeToFind As FixedInputType) As Boolean
            ' Check the inputs of the given logic gate for the given fixed type.
            ' A link to a LogicPassThroughInput cannot be connected to a fixed bit.

            Dim otherFixedInputFound As Boolean = False
            For inputPortIndex As Integer = 0 To gate.InputPorts.Count - 1
                Dim fromPort As IGoPort = TryCast(gate.FindChild(gate.InputPorts(inputPortIndex).InputChildName), IGoPort)
                If Not fromPort Is Nothing _
                AndAlso fromPort.LinksCount = 1 Then
                    For Each thisLink As IGoLink In fromPort.Links
                        Dim logicOrPassThru As IGoNode = thisLink.FromPort.Node
                        If TypeOf (logicOrPassThru) Is LogicPassThruInput Then
                            ' Passes a fresh empty list on each call, so no visited state carries
                            ' over between links.
                            Dim connectedLogicPort As IGoPort = DirectCast(logicOrPassThru, LogicPassThruInput).GetActualLogicNodeInputPort(New List(Of String))
                            If connectedLogicPort IsNot Nothing Then
                                logicOrPassThru = connectedLogicPort.Node
                            End If
                        End If
                        If logicOrPassThru IsNot Nothing _
                        AndAlso TypeOf (logicOrPassThru) Is FixedInput Then
                            If DirectCast(logicOrPassThru, FixedInput).FixedType = typeToFind Then
                                otherFixedInputFound = True
                                Exit For
                            End If
                        End If
                    Next
                End If
                ' Propagates the inner loop's early exit to the outer port loop.
                If otherFixedInputFound Then
                    Exit For
                End If
            Next
            Return (otherFixedInputFound)
        End Function

        ''' <summary>
        ''' Gives the text shown inside the box. The auto variants show a single digit to fit their
        ''' 20 by 14 minimum box, while the plain variants use longer localised labels.
        ''' </summary>
        Private Function GetFixedInputTypeUserName(ByVal inputType As FixedInputType) As String
            If inputType = FixedInputType.LOGIC_1 Then
                Return MLString.ml_string(166, "Fixed 1")
            ElseIf inputType = FixedInputType.AUTOLOGIC_1 Then
                Return ("1")
            ElseIf inputType = FixedInputType.AUTOLOGIC_0 Then
                Return ("0")
            Else
                Return MLString.ml_string(167, "Fixed 0")
            End If
        End Function

        ''' <summary>
        ''' Resets the point name to the enum name, for example "AUTOLOGIC_1". It sets the 0 or 1
        ''' tooltip and builds a NodeMarker whose name and mnemonic follow the value alone, not the
        ''' variant. The caller must assign the returned marker as UserObject, because
        ''' SaveObjectState reads the mnemonic from there.
        ''' </summary>
        Private Function SetupFixedBit(ByVal type As FixedInputType) As NodeMarker

            _pointName = type.ToString
            '  Figure out the tooltip for fixed bits
            If type = FixedInputType.LOGIC_1 Or type = FixedInputType.AUTOLOGIC_1 Then
                Me.ToolTipText = MLString.ml_string(168, "Logic One Fixed Bit")
            Else
                Me.ToolTipText = MLString.ml_string(169, "Logic Zero Fixed Bit")
            End If
            Dim fixedBitMarker As New NodeMarker
            If type = FixedInputType.LOGIC_1 Or type = FixedInputType.AUTOLOGIC_1 Then
                fixedBitMarker.Name = "Logic 1"
                fixedBitMarker.LogicCompMnemonic = LogicComponentMnemonics.FixedOne
            Else
                fixedBitMarker.Name = "Logic 0"
                fixedBitMarker.LogicCompMnemonic = LogicComponentMnemonics.FixedZero
            End If
            Return (fixedBitMarker)

        End Function

#End Region '-------------------------------------------------------------------- Private Routines

    End Class

End Namespace
