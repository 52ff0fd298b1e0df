' Draws a fixed logic 0 or 1 source on the logic diagram that feeds gate inputs through its single
' output port. It has four kinds: the user-placed LOGIC_0 and LOGIC_1, and the AUTOLOGIC_0 and
' AUTOLOGIC_1 kinds, which are drawn smaller, cannot be moved or copied, are positioned by events
' from an observed node and are saved by their own XML writer. A type change starts from the
' context menu or a double-click and goes through ChangeFixedLogicType. That method updates the
' fields and the NodeMarker user object and raises a FixedInputTypeChange record inside one undo
' transaction. ChangeValue replays that record on undo and redo, and also moves the logic-node
' counts between the old and new type names. CanChangeFixedType refuses a change when a gate fed
' by this input already has a fixed input of the value this one would switch to.
Option Strict On

Imports System.Collections.Generic
Imports System.Xml
Imports Northwoods.Go
Imports System.Drawing
Imports System.Linq
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Namespace LogicInOuts
    ''' <summary>
    ''' Class contains the code for the fixed logic that is put on the diagram and goes
    ''' to LogicLink one or LogicLink zero.
    ''' </summary>
    <Serializable()> _
    Class FixedInput
        Inherits LogicInOutsBase

        ''' <summary>
        ''' The member names matter: ToString of a value becomes the point name, and Initialize
        ''' matches point names against "LOGIC_1", "AUTOLOGIC_1" and "AUTOLOGIC_0". The integer
        ''' values also matter, because ChangeValue casts the stored OldInt and NewInt back to this
        ''' enum.
        ''' </summary>
        Public Enum FixedInputType
            LOGIC_0
            LOGIC_1
            AUTOLOGIC_0
            AUTOLOGIC_1
        End Enum

        '-------------------------------------------------------------
        '   Properties
        '-------------------------------------------------------------
        Private _fixedType As FixedInputType

        ''' <summary>
        ''' Get the request fixed input type
        ''' </summary>
        Public ReadOnly Property FixedType() As FixedInputType
            Get
                Return _fixedType
            End Get
        End Property

        ''' <summary>
        ''' Stays -1 until an observed node sends subhint 1014. It is written as the ObservedPartID
        ''' attribute only for the AUTOLOGIC kinds.
        ''' </summary>
        Private _observedPartID As Integer = -1
        Public ReadOnly Property ObservedPartID() As Integer
            Get
                Return _observedPartID
            End Get
        End Property

        '-------------------------------------------------------------
        '   Methods
        '-------------------------------------------------------------
        ''' <summary>
        ''' Constructor that uses the logic variable
        ''' </summary>
        ''' <param name="logicVariable">Logic variable</param>
        Public Sub New(ByVal logicVariable As DeviceLogicVariables.DeviceLogicVariable)
            MyBase.new()
            ' The default width is set before Initialize runs, because Initialize shrinks the
            ' AUTOLOGIC kinds to 20 by 14 scaled units.
            LogicBoxMinWidth = DiagramScaler.GetScaledValue(55)
            Initialize(logicVariable)
        End Sub

        Public Sub New(ByVal node As XmlNode, ByVal logicVariables As DeviceLogicVariables)
            MyBase.New()
            LogicBoxMinWidth = DiagramScaler.GetScaledValue(55)
            ' The point name selects the device logic variable. "*ERROR*" is used when the XML
            ' node has no PointName attribute.
            Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
            Dim logicVariable As DeviceLogicVariables.DeviceLogicVariable = logicVariables.Item(pointName)
            ' Passing the XML node lets SetupLogicInOut restore the saved state, which the
            ' variable-only constructor leaves at Nothing.
            Initialize(logicVariable, node)
        End Sub

#Region "GoIn out base overrides"
        ''' <summary>
        ''' The getter derives the text only from the current type and the setter ignores its value.
        ''' Assigning ToolTipText therefore never changes what is shown.
        ''' </summary>
        Public Overrides Property ToolTipText() As String
            Get
                If _fixedType = FixedInputType.LOGIC_1 Or _fixedType = FixedInputType.AUTOLOGIC_1 Then
                    Return MLString.ml_string(297, "Logic One Fixed Bit")
                Else
                    Return MLString.ml_string(298, "Logic Zero Fixed Bit")
                End If
            End Get
            Set(ByVal value As String)

            End Set
        End Property

        Protected Overrides ReadOnly Property BoxColor() As Color
            Get
                Return Color.LightSteelBlue
            End Get
        End Property

        ''' <summary>
        ''' can copy the fixed input
        ''' </summary>
        Public Overrides Function CanCopy() As Boolean
            ' The AUTOLOGIC kinds are never copyable. The manual kinds defer to the base class
            ' rule.
            If _fixedType = FixedInputType.AUTOLOGIC_0 OrElse _fixedType = FixedInputType.AUTOLOGIC_1 Then Return False
            Return MyBase.CanCopy()
        End Function

        ''' <summary>
        ''' Replays the FixedInputTypeChange record made by ChangeFixedLogicType. OldValue and
        ''' NewValue hold the enum names, which serve both as point names and as logic-node keys.
        ''' OldInt and NewInt hold the enum values.
        ''' </summary>
        Public Overrides Sub ChangeValue(ByVal e As Northwoods.Go.GoChangedEventArgs, ByVal undo As Boolean)
            If e.SubHint = BaslerSubHints.FixedInputTypeChange Then
                '----------------------------------------------------------------------------------------
                '   The event is just for changing the color, its not the type reversal event
                Dim bdoc As BaslerGoDocument = DirectCast(Document, BaslerGoDocument)
                ' On undo the count moves from the new name back to the old one. On redo it moves
                ' the other way. For example, undoing LOGIC_1 to LOGIC_0 removes "LOGIC_0" and
                ' adds "LOGIC_1".
                If undo = True Then
                    bdoc.BeanCounter.LogicNodes.RemoveNode(e.NewValue.ToString)
                    bdoc.BeanCounter.LogicNodes.AddNode(e.OldValue.ToString)
                    _fixedType = CType(e.OldInt, FixedInputType)
                    _pointName = e.OldValue.ToString
                Else
                    bdoc.BeanCounter.LogicNodes.RemoveNode(e.OldValue.ToString)
                    bdoc.BeanCounter.LogicNodes.AddNode(e.NewValue.ToString)
                    _fixedType = CType(e.NewInt, FixedInputType)
                    _pointName = e.NewValue.ToString
                End If

                ' The current flag is saved and undo recording is switched off, so the marker
                ' edits and the follow-up Changed calls made during undo or redo do not become new
                ' undo entries. The flag is restored afterwards.
                Dim storeTypeChange As Boolean = bdoc.SkipsUndoManager
                bdoc.SkipsUndoManager = True
                Dim node As NodeMarker = DirectCast(UserObject, NodeMarker)
                ' Resynchronises the NodeMarker with the restored type, because the replayed
                ' record holds only the type and name.
                If _fixedType = FixedInputType.LOGIC_1 Or _fixedType = FixedInputType.AUTOLOGIC_1 Then
                    node.Name = "Logic 1"
                    node.LogicCompMnemonic = LogicComponentMnemonics.FixedOne
                Else
                    node.Name = "Logic 0"
                    node.LogicCompMnemonic = LogicComponentMnemonics.FixedZero
                End If

                '------------------------------------------------------------------------------------------
                '   update the mouse over rect since the LogicLink name can change
                Changed(BaslerSubHints.UpdateFixedInputBPI, 0, Nothing, New RectangleF, 0, Nothing, New RectangleF)
                ' A second notification follows so that listeners refresh the displayed logic
                ' status for the new value.
                Changed(BaslerSubHints.UpdateLogicStatus, 0, Nothing, New RectangleF, 0, Nothing, New RectangleF)

                bdoc.SkipsUndoManager = storeTypeChange

            Else
                ' Every subhint other than the type change is handled by the base class.
                MyBase.ChangeValue(e, undo)

            End If

        End Sub

        ''' <summary>
        ''' Manual kinds show a localised "Fixed 1" or "Fixed 0". The compact AUTOLOGIC boxes show
        ''' only "1" or "0".
        ''' </summary>
        Protected Overrides Function GetInsideText() As String
            Return GetFixedInputTypeUserName(_fixedType)
        End Function
        ''' <summary>
        ''' AUTOLOGIC boxes put the lock icon just outside their left edge, top-aligned. For
        ''' example, Left 100 with an icon 12 wide gives the point (88, Top).
        ''' </summary>
        Protected Overrides Function GetLockImagePosition(ByVal lockStatusImage As GoImage) As PointF
            If _fixedType = FixedInputType.AUTOLOGIC_0 OrElse _fixedType = FixedInputType.AUTOLOGIC_1 Then
                Return New PointF(Left - lockStatusImage.Width, Top)
            Else
                Return MyBase.GetLockImagePosition(lockStatusImage)
            End If
        End Function

        ''' <summary>
        ''' Returning Nothing means no title lines are drawn above the box.
        ''' </summary>
        Protected Overrides Function GetTitleLines() As String()
            Return Nothing
        End Function

        ''' <summary>
        ''' The tooltip source is the logic variable's description copied in Initialize.
        ''' </summary>
        Protected Overrides Function GetToolTipText() As String
            Return Description
        End Function


        ''' <summary>
        ''' Is a Fixed input from the Device
        ''' </summary>
        Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
            Get
                ' Returning True makes SaveObjectState write the BPI attribute for the AUTOLOGIC
                ' kinds.
                Return True
            End Get
        End Property

        ''' <summary>
        ''' A fixed input only drives other gates and has no input port. SaveObjectState therefore
        ''' always looks up "OutputPort".
        ''' </summary>
        Protected Overrides ReadOnly Property HasInputPort() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Returning False means SaveObjectState writes no InvisiblePort element.
        ''' </summary>
        Public Overrides ReadOnly Property HasInvisibleConnectingPort() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Copies the identity of the logic variable, then picks the type by a case-insensitive
        ''' match on its point name. Any name other than the three listed, including one that is
        ''' empty, becomes LOGIC_0.
        ''' </summary>
        Protected Overrides Sub Initialize(ByVal logicVariable As DeviceLogicVariables.DeviceLogicVariable, _
                                           Optional ByVal node As XmlNode = Nothing)
            _pointName = logicVariable.PointName
            _description = logicVariable.Description
            BinaryPointIndex = logicVariable.BinaryPointIndex
            HasUserDescription = logicVariable.HasUserDescription
            ' For example, "autologic_1" upper-cases to "AUTOLOGIC_1". That gives a 20 by 14
            ' immovable box.
            If logicVariable.PointName.ToUpper = "LOGIC_1" Then
                _fixedType = FixedInputType.LOGIC_1
            ElseIf logicVariable.PointName.ToUpper = "AUTOLOGIC_1" Then
                _fixedType = FixedInputType.AUTOLOGIC_1
                LogicBoxMinWidth = DiagramScaler.GetScaledValue(20)
                LogicBoxMinHeight = DiagramScaler.GetScaledValue(14)
                Movable = False
            ElseIf logicVariable.PointName.ToUpper = "AUTOLOGIC_0" Then
                _fixedType = FixedInputType.AUTOLOGIC_0
                LogicBoxMinWidth = DiagramScaler.GetScaledValue(20)
                LogicBoxMinHeight = DiagramScaler.GetScaledValue(14)
                Movable = False
            Else
                _fixedType = FixedInputType.LOGIC_0
            End If
            ' Has no effect, because the ToolTipText setter is empty.
            ToolTipText = GetToolTipText()
            ' SetupFixedBit also replaces _pointName with the enum name, so the point name ends up
            ' canonical: "autologic_1" becomes "AUTOLOGIC_1".
            Dim node2 As NodeMarker = SetupFixedBit(_fixedType)
            ' The new marker and any saved XML node go to the shared setup with the variable's
            ' enabled status. The inside text is computed from the type chosen above.
            SetupLogicInOut(GetInsideText, logicVariable.EnabledStatus, node, node2)
        End Sub

        ''' <summary>
        ''' Collapses the four kinds to two mnemonics. The AUTOLOGIC and manual kinds share FixedOne
        ''' or FixedZero.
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
        ''' Unlike the mnemonic, this text tells all four kinds apart. SaveObjectState uses it as
        ''' the TypeName in test mode.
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

        Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
            ' In simulation mode no menu is shown, and False leaves the click unhandled.
            If SimulationMode Then Return False

            Dim contextMenu1 As New GoContextMenu(view)
            LogicHelpers.SetupCutCopyContextMenuItems(contextMenu1, view)

            ' The toggle item is offered only for a single selection that is modifiable and that
            ' passes the gate conflict check.
            If view.Selection.Count = 1 AndAlso Me.CanModify AndAlso CanChangeFixedType() Then
                ' A separator is added only when the cut/copy helper added items above the toggle.
                If contextMenu1.MenuItems.Count > 0 Then contextMenu1.MenuItems.Add(New System.Windows.Forms.MenuItem("-"))
                ' The label names the opposite value. ChangeFixedBit_Command then picks the exact
                ' target while keeping the manual or AUTOLOGIC kind.
                If _fixedType = FixedInputType.LOGIC_1 OrElse _fixedType = FixedInputType.AUTOLOGIC_1 Then
                    contextMenu1.MenuItems.Add(New System.Windows.Forms.MenuItem( _
                                               MLString.ml_string(291, "Make Logic 0"), _
                                               New System.EventHandler(AddressOf ChangeFixedBit_Command)))
                Else
                    contextMenu1.MenuItems.Add(New System.Windows.Forms.MenuItem( _
                                               MLString.ml_string(292, "Make Logic 1"), _
                                               New System.EventHandler(AddressOf ChangeFixedBit_Command)))
                End If
            End If

            LogicHelpers.SetupLockUnlockContextMenuItems(contextMenu1, view)
            contextMenu1.Show(view, evt.ViewPoint)

            ' True marks the click as handled once the menu is shown.
            Return True
        End Function

        Public Overrides Function OnDoubleClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
            If SimulationMode Then Return False

            Dim modified As Boolean = False
            ' The selector dialog opens only when the input is modifiable and the gate conflict
            ' check passes.
            If Me.CanModify AndAlso CanChangeFixedType() Then
                Using logicSelector As New FixedLogicSelector
                    logicSelector.StartState = _fixedType
                    If logicSelector.ShowDialog(view) = System.Windows.Forms.DialogResult.OK Then
                        Dim selectedState As FixedInputType = logicSelector.SelectedState
                        ' The selected state is applied even when it equals the current one. In
                        ' that case a transaction is still recorded.
                        ChangeFixedLogicType(selectedState, _fixedType)
                    End If
                End Using
                ' Set whenever the dialog was allowed to open, including when the user cancels it.
                modified = True
            End If
            Return modified
        End Function

        Protected Overrides Sub OnObservedChanged(ByVal observed As Northwoods.Go.GoObject, ByVal subhint As Integer, ByVal oldI As Integer, ByVal oldVal As Object, _
                ByVal oldRect As System.Drawing.RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As System.Drawing.RectangleF)
            ' The base class sees every notification first. The subhints below are then handled on
            ' top of it.
            MyBase.OnObservedChanged(observed, subhint, oldI, oldVal, oldRect, newI, newVal, newRect)

            If subhint = 903 Then
                '----------------------------------------------------------------------------------------------------------
                '   A LogicLink has been removed to the output port of the fixed input so get rid of the fixed input
                Remove()

            ElseIf subhint = 1001 Then
                '-----------------------------------------------------------------------------
                '   The observed node was passed the whole event argument and subhint is checked
                Dim port As GoPort = CType(DestinationLinks.First.ToPort, GoPort)
                ' Places this box 4 units left of the observed node and centres it vertically on
                ' the port at the far end of the first destination link. For example, observed
                ' Left 200, Width 30, port Top 50, port Height 10 and Height 14 give (166, 48).
                Dim newPosition As New PointF(observed.Left - Me.Width - 4.0F, port.Top + port.Height / 2.0F - Me.Height / 2.0F)
                Position = newPosition

            ElseIf subhint = 1014 Then
                ' Records the observed node's PartID so that SaveObjectState can write it as
                ' ObservedPartID.
                _observedPartID = CType(observed, GoNode).PartID

            End If
        End Sub

        ''' <summary>
        ''' Save the object state to the Xml file for the LogicLink diagram
        ''' </summary>
        ''' <param name="xmlWriter"></param>
        Public Overrides Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False)
            ' Only the AUTOLOGIC kinds use this custom writer. The manual kinds use the base
            ' serialisation.
            If _fixedType = FixedInputType.AUTOLOGIC_0 OrElse _fixedType = FixedInputType.AUTOLOGIC_1 Then
                xmlWriter.WriteStartElement("Node")

                Dim node As NodeMarker = DirectCast(UserObject, NodeMarker)
                ' The numeric mnemonic is written rather than a text name.
                xmlWriter.WriteAttributeString("Type", CInt(node.LogicCompMnemonic).ToString)  'have to write the Mnemonics since no english
                ' Test mode adds the readable type name.
                If testMode = True Then xmlWriter.WriteAttributeString("TypeName", LogicCompMnemonicText)
                xmlWriter.WriteAttributeString("PointName", _pointName)
                ' Part IDs let a reload reconnect this node and its observed node.
                xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
                xmlWriter.WriteAttributeString("ObservedPartID", XmlConvert.ToString(ObservedPartID))

                xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))
                If HasBPIFromDevice Then
                    xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(BinaryPointIndex))
                End If
                ' Coordinates are converted back through DiagramScaler so that saved values do not
                ' depend on the current scale.
                xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Left)))
                xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(DiagramScaler.GetSaveValue(Top)))

                Dim port As GoPort
                ' HasInputPort is False here, so the OutputPort branch is the one taken.
                If HasInputPort Then
                    port = CType(FindChild("InputPort"), GoPort)
                Else
                    port = CType(FindChild("OutputPort"), GoPort)
                End If
                xmlWriter.WriteStartElement("Port")
                xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
                If testMode Then xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
                xmlWriter.WriteEndElement() 'port

                ' Skipped for this class because HasInvisibleConnectingPort is False.
                If HasInvisibleConnectingPort Then
                    xmlWriter.WriteStartElement("Port")
                    port = CType(FindChild("InvisiblePort"), GoPort)
                    xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
                    If testMode Then xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
                    xmlWriter.WriteEndElement() 'port
                End If

                ' Closes the Node element. Each Port element was already closed.
                xmlWriter.WriteEndElement() 'node
            Else
                MyBase.SaveObjectState(xmlWriter, testMode)
            End If
        End Sub

        Protected Overrides ReadOnly Property LogicState() As Boolean
            Get
                ' The logic value is True for both one kinds and False for both zero kinds.
                If _fixedType = FixedInputType.LOGIC_1 OrElse _fixedType = FixedInputType.AUTOLOGIC_1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        Public Overrides ReadOnly Property UserPointName() As String
            Get
                ' For example, the point name "LOGIC_1" yields "Fixed Input (LOGIC_1)" with the
                ' default text.
                Return String.Format(MLString.ml_string(293, "Fixed Input ({0})"), PointName)
            End Get
        End Property

        Protected Overrides ReadOnly Property UserChangeableLogicState() As Boolean
            Get
                ' Reports that the logic state of a fixed input cannot be changed by the user.
                Return False
            End Get
        End Property

#End Region

#Region "Default Class Methods"
        ''' <summary>
        ''' Just makes sure the fixed logic input can be changed
        ''' </summary>
        ''' <returns>true if logic can be changed</returns>
        Private Function CanChangeFixedType() As Boolean
            ' Stays True unless a conflicting fixed input is found on some connected gate.
            Dim canChange As Boolean = True
            '----------------------------------------------------------------------------------------------
            '   first get the gate its connected to, if any
            Dim logicGates As New List(Of BaslerGoObjects.GraphLinkTools.LogicGatenLinkStructure)
            ' Gates are collected both directly from the output links and through pass-through
            ' outputs, which add the gates they reach to the same list.
            Dim outputPort As OutputPort = CType(FindChild("OutputPort"), OutputPort)
            For Each link As GraphLink In outputPort.Links
                If TypeOf link.ToNode Is LogicGate Then
                    Dim logicGate As LogicGate = CType(link.ToNode, LogicGate)
                    logicGates.Add(New BaslerGoObjects.GraphLinkTools.LogicGatenLinkStructure(logicGate, link.PartID))

                ElseIf TypeOf link.ToNode Is LogicPassThruOutput Then
                    CType(link.ToNode, LogicPassThruOutput).GetConnectedLogicGates(logicGates)
                End If
            Next

            For Each logicGate As BaslerGoObjects.GraphLinkTools.LogicGatenLinkStructure In logicGates
                ' Searches for the value this input would switch to. A LOGIC_1 looks for a LOGIC_0
                ' on the same gate, and every other kind looks for a LOGIC_1. This input never
                ' matches its own search, because it always searches for a different type than its
                ' own.
                If _fixedType = FixedInputType.LOGIC_1 Then
                    '----------------------------------------------------------------------------------------
                    '   is on is selected make sure its not connected to any fixed zero logic
                    If CheckForOtherFixedInput(logicGate.LogicGate, FixedInputType.LOGIC_0) Then
                        canChange = False
                        Exit For
                    End If
                Else
                    '------------------------------------------------------------------------------------------------
                    '   User wants to change it to a zero so make sure its not connected to a fixed logic one
                    If CheckForOtherFixedInput(logicGate.LogicGate, FixedInputType.LOGIC_1) Then
                        canChange = False
                        Exit For
                    End If
                End If
            Next

            Return canChange
        End Function

        ''' <summary>
        ''' Can modify the fixed bit
        ''' </summary>
        Private Function CanModify() As Boolean
            ' Modification is refused only when the input is locked and the document is protected.
            If IsLocked AndAlso CType(Document, BaslerGoDocument).LogicDocumentProtected Then Return False
            Return True
        End Function

        ''' <summary>
        ''' User Gui command to change fixed bit
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        Private Sub ChangeFixedBit_Command(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Toggles the value while keeping the kind: LOGIC_1 and LOGIC_0 swap with each other,
            ' and AUTOLOGIC_1 and AUTOLOGIC_0 swap with each other.
            If TypeOf sender Is System.Windows.Forms.MenuItem Then
                Dim selectedState As FixedInputType
                If _fixedType = FixedInputType.LOGIC_1 Then
                    selectedState = FixedInputType.LOGIC_0
                ElseIf _fixedType = FixedInputType.AUTOLOGIC_1 Then
                    selectedState = FixedInputType.AUTOLOGIC_0
                ElseIf _fixedType = FixedInputType.AUTOLOGIC_0 Then
                    selectedState = FixedInputType.AUTOLOGIC_1
                Else
                    selectedState = FixedInputType.LOGIC_1
                End If
                ChangeFixedLogicType(selectedState, _fixedType)
            End If
        End Sub

        ''' <summary>
        ''' Change the Fixed bit value and all associated graphics
        ''' </summary>
        ''' <param name="newFixedType"></param>
        Private Sub ChangeFixedLogicType(ByVal newFixedType As FixedInputType, _
                                         ByVal oldFixedType As FixedInputType)
            ' Wraps every edit in one transaction, so a single undo reverts the type, the name,
            ' the marker and the text together.
            Document.UndoManager.StartTransaction()

            _fixedType = newFixedType
            ' The enum name becomes the point name. These same strings go into the change record
            ' that ChangeValue uses as point names and logic-node keys.
            _pointName = newFixedType.ToString
            Dim node As NodeMarker = DirectCast(UserObject, NodeMarker)
            If _fixedType = FixedInputType.LOGIC_1 Or _fixedType = FixedInputType.AUTOLOGIC_1 Then
                node.Name = "Logic 1"
                node.LogicCompMnemonic = LogicComponentMnemonics.FixedOne
            Else
                node.Name = "Logic 0"
                node.LogicCompMnemonic = LogicComponentMnemonics.FixedZero
            End If

            ' Redraws the inside label at once, because GetInsideText is read only during setup.
            RefreshInsideText(GetFixedInputTypeUserName(newFixedType))

            ' This record carries the old and new values and names that ChangeValue reads back on
            ' undo and redo.
            Changed(BaslerSubHints.FixedInputTypeChange, _
                    CInt(oldFixedType), oldFixedType.ToString, Nothing, _
                    CInt(newFixedType), newFixedType.ToString, Nothing)

            ' The mouse-over rectangle update is kept out of the undo history. The flag's previous
            ' value is restored right after.
            Dim store As Boolean = Document.SkipsUndoManager
            Document.SkipsUndoManager = True
            '------------------------------------------------------------------------------------------
            '   update the mouse over rect since the LogicLink name can changed
            Changed(BaslerSubHints.UpdateFixedInputBPI, 0, Nothing, New RectangleF, 0, Nothing, New RectangleF)
            Document.SkipsUndoManager = store

            ' The transaction is named after the new type's user name, for example "Change Fixed
            ' Input to Fixed 1".
            Document.UndoManager.FinishTransaction(String.Format(MLString.ml_string(294, "Change Fixed Input to {0}"), GetFixedInputTypeUserName(newFixedType)))
        End Sub

        ''' <summary>
        ''' Look for the other fixed input type, only one can point to any logic gate at any one time
        ''' </summary>
        ''' <param name="logicGate"></param>
        ''' <param name="fixedType"></param>
        Private Function CheckForOtherFixedInput(ByVal logicGate As LogicGate, _
                                                 ByVal fixedType As FixedInputType) As Boolean
            Dim results As Boolean = False
            ' Returns True as soon as any input port of the gate is fed by a fixed input of
            ' exactly the requested type.
            For inputInd As Integer = 0 To logicGate.InputPorts.Count - 1
                Dim port As IGoPort = TryCast(logicGate.FindChild( _
                                              logicGate.InputPorts(inputInd).InputChildName), _
                                              IGoPort)
                ' Ports that cannot be found, or that have no link or more than one link, are
                ' skipped.
                If port Is Nothing OrElse port.LinksCount <> 1 Then Continue For

                For Each link As IGoLink In port.Links
                    Dim node As IGoNode = link.FromPort.Node
                    ' A pass-through input is followed to the node actually feeding it, starting
                    ' from an empty list. If nothing comes back, the node stays the pass-through,
                    ' which cannot match.
                    If TypeOf node Is LogicPassThruInput Then
                        Dim lpti As LogicPassThruInput = CType(node, LogicPassThruInput)
                        Dim logicNodePort As IGoPort = lpti.GetActualLogicNodeInputPort(New List(Of String))
                        If logicNodePort IsNot Nothing Then node = logicNodePort.Node
                    End If
                    If node IsNot Nothing Then
                        If TypeOf node Is FixedInput Then
                            ' The comparison uses the exact type, so an AUTOLOGIC input never
                            ' satisfies a search for LOGIC_0 or LOGIC_1.
                            If CType(node, FixedInput).FixedType = fixedType Then
                                results = True
                                Exit For
                            End If
                        End If
                    End If
                Next
                ' Stops the outer loop once the inner loop has found a match.
                If results = True Then Exit For
            Next
            Return results
        End Function

        ''' <summary>
        ''' Get the user name for the fixed input type
        ''' </summary>
        ''' <param name="fixedInputType"></param>
        Private Function GetFixedInputTypeUserName(ByVal fixedInputType As FixedInputType) As String
            ' Localised text is used for the manual kinds. The AUTOLOGIC kinds return bare digits
            ' that fit their small box.
            If fixedInputType = FixedInputType.LOGIC_1 Then
                Return MLString.ml_string(295, "Fixed 1")
            ElseIf fixedInputType = FixedInputType.AUTOLOGIC_1 Then
                Return "1"
            ElseIf fixedInputType = FixedInputType.AUTOLOGIC_0 Then
                Return "0"
            Else
                Return MLString.ml_string(296, "Fixed 0")
            End If
        End Function

        ''' <summary>
        ''' Make the Fixed Bit inside text
        ''' </summary>
        ''' <param name="type">one or zero</param>
        ''' <returns>Node marker</returns>
        Private Function SetupFixedBit(ByVal type As FixedInputType) As NodeMarker
            ' Sets the point name to the enum name and builds a fresh marker whose name and
            ' mnemonic match the type. Initialize hands that marker to SetupLogicInOut.
            _pointName = type.ToString
            Dim node As New NodeMarker
            If type = FixedInputType.LOGIC_1 Or type = FixedInputType.AUTOLOGIC_1 Then

                node.Name = "Logic 1"
                node.LogicCompMnemonic = LogicComponentMnemonics.FixedOne
            Else
                node.Name = "Logic 0"
                node.LogicCompMnemonic = LogicComponentMnemonics.FixedZero
            End If
            Return node
        End Function
#End Region


    End Class
End Namespace
