' Implements a logic-gate node for a Northwoods Go diagram, covering AND, OR, XOR, NAND, NOR, XNOR
' and a hardware OR variant, all driven by the single _gateType value. SetupLogicGate, DrawShape
' and AdjustOutputPort turn that value into the node marker, tooltip, body shapes and output-port
' placement, and GetComponentName turns it into the key used for document lookups and menu tags.
' Type changes run through ChangeLogicGateType inside an undo transaction and raise a
' LogicGateTypeChange hint. ChangeValue replays that hint, and the input-port add/remove hints, on
' undo and redo so the InputPorts list stays matched to the named child ports. A gate is built
' either fresh or from an XML Node element in the layout that SaveObjectState writes.
Option Explicit On
Option Strict On

Imports System.Drawing
Imports System.Windows.Forms

Imports Northwoods.Go

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.GoTools

Namespace LogicComponents
''' <summary>
''' Most members walk the inherited InputPorts/_inputPorts list and look each entry up by child name
''' with FindChild, so every list entry must have a matching named child port.
''' </summary>
<Serializable()> _
Public MustInherit Class LogicGate
    Inherits MultiPortGate
    Implements IGoObjectRefresh
    Implements ILogicComponent
    Implements IXMLSaveState

    ''' <summary>
    ''' HardwareOrGate shares the OR display name and component name but has its own mnemonic. It is
    ''' never offered as a target in the context menu or the double-click selector.
    ''' </summary>
    Public Enum LogicGateType
        ANDGate
        ORGate
        XORGate
        HardwareOrGate
        NANDGate
        NORGate
        XNORGate
    End Enum
    ''' <summary>
    ''' Changed only by the constructors, by ChangeLogicGateType and by undo/redo in ChangeValue.
    ''' Marker, shape, port style and lock rules are all derived from it.
    ''' </summary>
    Private _gateType As LogicGateType

    ''' <summary>
    ''' Returns -1 when no child is registered as "AutoLinkingPort". RefreshTestInfo prints this
    ''' value after "A:".
    ''' </summary>
    Public ReadOnly Property AutoLinkingPortPartID() As Integer
        Get
            Dim port As GoPort = CType(Me.FindChild("AutoLinkingPort"), GoPort)
            If Not port Is Nothing Then Return port.PartID
            Return -1
        End Get
    End Property

    Public ReadOnly Property GateType() As LogicGateType
        Get
            Return _gateType
        End Get
    End Property

    Public ReadOnly Property OutputPortPartID() As Integer
        Get
            Dim port As GoPort = CType(Me.FindChild("OutputPort"), GoPort)
            If Not port Is Nothing Then Return port.PartID
            Return -1
        End Get
    End Property

    ''' <summary>
    ''' With the default texts, an AND gate whose PartID is 12 reads "AND Gate (12)"; a hardware OR
    ''' gate shows as "OR Gate (...)".
    ''' </summary>
    Public Overrides ReadOnly Property UserPointName() As String
        Get
            Return String.Format("{0} ({1})", GetGateTypeUserName(_gateType), PartID.ToString)
        End Get
    End Property

    '###########################################################################################
    '#######################################  METHODS  #########################################
    Public Sub New(ByVal gateType As LogicGateType)
        ' The type must be stored before Initialize runs, because SetupLogicGate and DrawShape
        ' read it.
        _gateType = gateType
        Call Initialize()
    End Sub

    Public Sub New(ByVal gateType As LogicGateType, ByVal node As System.Xml.XmlNode)
        ' The port collection is prepared before Initialize reads the node and restores the saved
        ' ports into it.
        _gateType = gateType
        SetupPortCollection()
        Call Initialize(node)
    End Sub

    Public Sub New(ByVal gateType As LogicGateType, ByVal testing As Boolean)
        ' Builds a fresh gate the same way as the one-argument constructor, except that the port
        ' collection is set up first.
        _gateType = gateType
        Call SetupPortCollection()
        Call Initialize()
    End Sub

    ''' <summary>
    ''' Walks the list from the end so that removing an entry never shifts the index of an entry not
    ''' yet visited. With three ports where only index 1 is unlinked, the loop visits 2, 1, 0 and
    ''' index 0 is unaffected by the removal. Each removal repositions the remaining ports and
    ''' records a LogicGateInputRemoved hint whose old index and port let ChangeValue restore the
    ''' list entry on undo.
    ''' </summary>
    Public Sub RemoveUnLinkedInputPorts()
        For portIndex As Integer = InputPorts.Count - 1 To 0 Step -1
            Dim port As GoPort = CType(Me.FindChild(InputPorts(portIndex).InputChildName), GoPort)
            If port.LinksCount = 0 Then
                Me.Remove(port)
                Me.RemoveChildName(InputPorts.Item(portIndex).InputChildName)
                InputPorts.Remove(portIndex)
                Me.RepositionPorts(Me.ShapeHeight)
                ' Going through the Changed override also recolours the auto-linking port for the
                ' new input count.
                Me.Changed(BaslerSubHints.LogicGateInputRemoved, portIndex, port, New RectangleF, 0, Nothing, New RectangleF)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The base call records the change first. The auto-linking port is then recoloured whenever an
    ''' input is added or removed, because its colour tracks whether fewer than two inputs remain.
    ''' </summary>
    Public Overrides Sub Changed(ByVal subhint As Int32, ByVal oldI As Int32, ByVal oldVal As Object, ByVal oldRect As System.Drawing.RectangleF, ByVal newI As Int32, ByVal newVal As System.Object, ByVal newRect As System.Drawing.RectangleF)
        MyBase.Changed(subhint, oldI, oldVal, oldRect, newI, newVal, newRect)

        Select Case subhint
            Case BaslerSubHints.LogicGateInputAdded
                Me.AdjustAutoLinkingPortColor()
            Case BaslerSubHints.LogicGateInputRemoved
                Me.AdjustAutoLinkingPortColor()
        End Select
    End Sub

    ''' <summary>
    ''' Replays the hints that this class raises during undo and redo. Only the InputPorts list and
    ''' the node tracker are touched here; all other hints fall through to the base class.
    ''' </summary>
    Public Overrides Sub ChangeValue(ByVal e As Northwoods.Go.GoChangedEventArgs, ByVal undo As Boolean)
        Dim port As InputPort
        Dim doc As LogicGraphDocument
        Dim previousSkipsStatus As Boolean
        Select Case e.SubHint
            ' The add hint carries the list index in NewInt and the InputPort in NewValue. Undo
            ' removes the entry by index and redo adds the port's child name back.
            Case BaslerSubHints.LogicGateInputAdded
                If undo Then
                    Me.InputPorts.Remove(e.NewInt)
                Else
                    Me.InputPorts.Add(CType(e.NewValue, InputPort).InputChildName)
                End If

            ' The remove hint carries the index in OldInt and the removed port in OldValue, as
            ' RemoveUnLinkedInputPorts records them.
            Case BaslerSubHints.LogicGateInputRemoved
                If undo Then
                    port = CType(e.OldValue, InputPort)
                    Me.InputPorts.Add(port.InputChildName)
                Else
                    Me.InputPorts.Remove(e.OldInt)
                End If

            ' OldValue and NewValue hold component names and OldInt and NewInt hold enum values,
            ' as ChangeLogicGateType passes them. The node tracker swaps one name for the other,
            ' so its counts follow the gate's current type.
            Case BaslerSubHints.LogicGateTypeChange
                doc = CType(Me.Document, LogicGraphDocument)
                If undo Then
                    doc.BeanCounter.NodeTracker.RemoveNode(e.NewValue.ToString)
                    doc.BeanCounter.NodeTracker.AddNode(e.OldValue.ToString)
                    _gateType = CType(e.OldInt, LogicGateType)
                Else
                    doc.BeanCounter.NodeTracker.RemoveNode(e.OldValue.ToString)
                    doc.BeanCounter.NodeTracker.AddNode(e.NewValue.ToString)
                    _gateType = CType(e.NewInt, LogicGateType)
                End If

                'need to update logic status rect
                previousSkipsStatus = doc.SkipsUndoManager
                ' The logic-status refresh is raised with undo recording turned off, so it is not
                ' captured as its own undoable edit while an undo or redo is running. The previous
                ' flag is restored afterwards.
                doc.SkipsUndoManager = True
                Changed(BaslerSubHints.UpdateLogicStatus, 0, Nothing, New RectangleF, 0, Nothing, New RectangleF)
                doc.SkipsUndoManager = previousSkipsStatus
            Case Else
                Call MyBase.ChangeValue(e, undo)
        End Select
    End Sub

    ''' <summary>
    ''' Gives the copy its own clone of this gate's input-port list instead of sharing the list
    ''' object. If the base copy comes back without a list, a fresh collection is set up.
    ''' </summary>
    Public Overrides Function CopyObject(ByVal env As Northwoods.Go.GoCopyDictionary) As Northwoods.Go.GoObject
        Dim newGate As LogicGate = CType(MyBase.CopyObject(env), LogicGate)
        If newGate.InputPorts Is Nothing Then
            newGate.SetupPortCollection()
        Else
            newGate._inputPorts = InputPorts.Clone
        End If
        Return newGate
    End Function

    ''' <summary>
    ''' The key is the fixed component name, for example "XOR Gate", so the same key is returned for
    ''' an ORGate and a HardwareOrGate.
    ''' </summary>
    Public Overrides Function GetKeyData() As String
        Return Me.ComponentName
    End Function

    Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Hardware OR gates never show the lock image, matching IsLockable.
    ''' </summary>
    Protected Overrides ReadOnly Property HasLockImage() As Boolean
        Get
            Dim result As Boolean = True
            If _gateType = LogicGateType.HardwareOrGate Then result = False
            Return result
        End Get
    End Property

    Public Overrides ReadOnly Property InPortQuantity() As Integer
        Get
            Return 2
        End Get
    End Property

    ''' <summary>
    ''' A gate is lockable only when it is not a hardware OR and has at least two inputs. For
    ''' example, a gate reduced to one input is not lockable, which is why
    ''' RemoveUnLinkedInputPorts_Command unlocks it.
    ''' </summary>
    Public Overrides ReadOnly Property IsLockable() As Boolean
        Get
            Dim result As Boolean = True
            If _gateType = LogicGateType.HardwareOrGate Then result = False
            If _inputPorts.Count < 2 Then result = False
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Returns False on a palette or for a hardware OR gate, so the view does its default handling.
    ''' Otherwise it always shows a menu and returns True. The type-change and port-removal items
    ''' appear only for a single selection that CanModify allows; other cases get just cut/copy and
    ''' lock/unlock.
    ''' </summary>
    Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
        If TypeOf view Is GoPalette Then Return False
        If _gateType = LogicGateType.HardwareOrGate Then Return False

        Dim cm As New GoContextMenu(view)
        Call LogicHelpers.SetupCutCopyContextMenuItems(cm, view)

        If view.Selection.Count = 1 AndAlso Me.CanModify Then
            ' The separator is added only when cut/copy items exist, so the menu never starts with
            ' a separator.
            If cm.MenuItems.Count > 0 Then cm.MenuItems.Add(New MenuItem("-"))   'add separator after cut copy menu items

            ' Offers every type other than the current one and the hardware OR whose status is
            ' exactly Enabled. Types that are disabled for any reason are left out here, unlike in
            ' the double-click selector.
            For Each candidateType As LogicGateType In [Enum].GetValues(GetType(LogicGateType))
                If candidateType <> Me._gateType AndAlso candidateType <> LogicGateType.HardwareOrGate AndAlso _
                        Me.GetGateEnabledStatus(candidateType) = LogicHelpers.LogicElementEnabledStatusEnum.Enabled Then

                    Dim itemTitle As String = String.Format(MLString.ml_string(488, "Make {0}"), Me.GetGateTypeUserName(candidateType))
                    ' ChangeLogicGate_Command later maps the item's Tag back to a type by
                    ' comparing it with GetComponentName results.
                    cm.MenuItems.Add(New Utilities.BaslerMenuItem(itemTitle, Me.GetComponentName(candidateType), AddressOf ChangeLogicGate_Command))
                End If
            Next

            If Me.CheckForUnLinkedInputPorts Then cm.MenuItems.Add(New MenuItem(MLString.ml_string(265, "Remove UnLinked Input Ports"), AddressOf RemoveUnLinkedInputPorts_Command))

            'add lock/unlock
            If _inputPorts.Count >= 2 Then
                Call LogicHelpers.SetupLockUnlockContextMenuItems(cm, view)
            End If
        Else
            'add lock/unlock
            Call LogicHelpers.SetupLockUnlockContextMenuItems(cm, view)
        End If

        cm.Show(view, evt.ViewPoint)
        Return True
    End Function

    ''' <summary>
    ''' Returns True whenever CanModify allows editing, even if the dialog is cancelled. A palette
    ''' or hardware OR gate returns False without opening the dialog.
    ''' </summary>
    Public Overrides Function OnDoubleClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
        If TypeOf view Is GoPalette Then Return False
        If _gateType = LogicGateType.HardwareOrGate Then Return False

        Dim handled As Boolean = False

        If Me.CanModify Then
            'Bring up Logic Gate selector control
            Dim gateSelector As New LogicGateSelector(Me._gateType)
            For Each candidateType As LogicGateType In [Enum].GetValues(GetType(LogicGateType))
                If candidateType <> LogicGateType.HardwareOrGate Then
                    Dim status As LogicHelpers.LogicElementEnabledStatusEnum = Me.GetGateEnabledStatus(candidateType)
                    ' A type with status Disabled is omitted, including one that has no entry in
                    ' the document list (see GetGateEnabledStatus). A type with another
                    ' non-Enabled status, such as DisabledByDeviceSettings, is listed but passed
                    ' as not enabled.
                    If status <> LogicHelpers.LogicElementEnabledStatusEnum.Disabled Then
                        Dim enabled As Boolean = True
                        If status <> LogicHelpers.LogicElementEnabledStatusEnum.Enabled Then enabled = False
                        gateSelector.AddGateType(candidateType, GetGateTypeUserName(candidateType), enabled)
                    End If
                End If
            Next

            If gateSelector.ShowDialog(view) = DialogResult.OK Then
                Dim newGateState As LogicGateType = gateSelector.selectedState
                ' The change runs even if the chosen type equals the current one, which still
                ' opens and finishes an undo transaction.
                ChangeLogicGateType(newGateState, _gateType)
            End If
            ' The dialog is disposed whether or not OK was pressed.
            gateSelector.Dispose()
            gateSelector = Nothing
            handled = True
        End If

        Return handled
    End Function

    Public Overrides ReadOnly Property OutPortQuantity() As Integer
        Get
            Return 1
        End Get
    End Property

    ''' <summary>
    ''' Pushes the layer identifier and this gate's PartID down to every input port. DirectCast
    ''' throws if a listed child name is missing or is not a BaseInputPort.
    ''' </summary>
    Public Overrides Sub SetLayerIdentifier(ByVal layerIdentifier As String)
        MyBase.SetLayerIdentifier(layerIdentifier)

        For inputIndex As Integer = 0 To _inputPorts.Count - 1
            Dim gatePort As BaseInputPort = DirectCast(Me.FindChild(Me._inputPorts(inputIndex).InputChildName), BaseInputPort)
            gatePort.LayerIdentifier = layerIdentifier
            gatePort.MultiPortGatePartID = PartID
        Next
    End Sub

    ''' <summary>
    ''' The marker bounds are taken once at the start. PLC or style-number disabling gives a dim
    ''' gray body, a red marker and an unselectable palette entry. Device-settings disabling gives
    ''' dim gray, a yellow marker and a selectable entry. Any other status gives silver and removes
    ''' the marker.
    ''' </summary>
    Protected Overrides Sub UpdateNodeEnabledStatus(ByVal onGoPalette As Boolean)
        Dim rect As New GoRectangle
        rect.Bounds = ComputeBounds()

        If EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or _
                    EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
            UpdateShapeColor(Color.DimGray)
            If onGoPalette Then Me.Selectable = False
        ElseIf EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then
            UpdateShapeColor(Color.DimGray)
            If onGoPalette Then Me.Selectable = True
        Else
            UpdateShapeColor(Color.Silver)
            If onGoPalette Then Me.Selectable = True
        End If

        If EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or _
                    EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
            'insert red marker
            LogicHelpers.InsertStatusMarker(Me, rect, Color.Red)
        ElseIf EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then
            'insert yellow marker
            LogicHelpers.InsertStatusMarker(Me, rect, Color.Yellow)
        Else
            Call LogicHelpers.RemoveStatusMarker(Me)
        End If
    End Sub

    Public Sub GetUserChangeableSettings(ByVal list As List(Of LogicLibraryUserSetting), ByVal logicDescriptions As LogicDescriptionList) Implements IGoObjectRefresh.GetUserChangeableSettings

    End Sub

    ''' <summary>
    ''' Turns undo recording off so label edits are never undoable, and restores the previous flag
    ''' in Finally even when an exception is swallowed. The label is created on first use and then
    ''' filled with the part IDs of the gate and its ports.
    ''' </summary>
    Public Sub RefreshTestInfo(Optional ByVal removeTestInfo As Boolean = False) Implements IGoObjectRefresh.RefreshTestInfo
        Dim previousSkipsStatus As Boolean = Me.Document.SkipsUndoManager
        Me.Document.SkipsUndoManager = True

        Try
            Me.SuspendsUpdates = True

            If removeTestInfo Then
                Me.RemoveTestInfoLabel()
            Else
                Dim port As GoPort
                Dim inputIndex As Integer
                Dim text As GoText = CType(Me.FindChild("TestInfo"), GoText)
                If text Is Nothing Then
                    Call Me.AddTestInfoLabel()
                    text = CType(Me.FindChild("TestInfo"), GoText)
                End If

                Dim buffer As New System.Text.StringBuilder
                buffer.Append(Me.PartID)
                buffer.Append(", A:")
                buffer.Append(Me.AutoLinkingPortPartID)
                buffer.Append(", I:")
                ' With PartID 12, auto port 13, inputs 14 and 15 and output 16, the text becomes
                ' "12, A:13, I:14,15 O:16".
                For inputIndex = 0 To Me.InputPorts.Count - 1
                    port = DirectCast(Me.FindChild(InputPorts(inputIndex).InputChildName), GoPort)
                    buffer.Append(port.PartID.ToString)
                    buffer.Append(",")
                Next

                ' Strips only the comma left after the last input ID. With no inputs the last
                ' character is ":" and the text reads "12, A:13, I: O:16".
                If buffer.Chars(buffer.Length - 1) = ","c Then buffer.Remove(buffer.Length - 1, 1)
                buffer.Append(" O:")
                buffer.Append(Me.OutputPortPartID)

                text.Text = buffer.ToString
                text.Visible = True
            End If

            Me.SuspendsUpdates = False
        Catch ex As Exception
            'let it go
        Finally
            Me.Document.SkipsUndoManager = previousSkipsStatus
        End Try
    End Sub

    Public Sub RefreshUserStrings(ByVal logicDesciptions As LogicDescriptionList) Implements IGoObjectRefresh.RefreshUserStrings

    End Sub

    '####################################################################################
    '############################  PROPERTIES  ##########################################
    Public ReadOnly Property ComponentName() As String Implements ILogicComponent.ComponentName
        Get
            ' Uses the same fixed names as GetComponentName, so a hardware OR reports "OR Gate".
            Return Me.GetComponentName(Me._gateType)
        End Get
    End Property

    ''' <summary>
    ''' Writes one Node element. Type is the integer mnemonic from the NodeMarker, TypeName is
    ''' written only in test mode, and PartID, Locked, AutoPartID, X and Y are the attributes that
    ''' Initialize reads back. An AutoLinkingPort child and a NodeMarker user object are required.
    ''' </summary>
    Public Overridable Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False) Implements IXMLSaveState.SaveObjectState
        xmlWriter.WriteStartElement("Node")

        Dim node As NodeMarker = CType(Me.UserObject, NodeMarker)
        xmlWriter.WriteAttributeString("Type", CInt(node.LogicCompMnemonic).ToString())
        If testMode Then xmlWriter.WriteAttributeString("TypeName", node.Name)
        xmlWriter.WriteAttributeString("PartID", Xml.XmlConvert.ToString(Me.PartID))
        xmlWriter.WriteAttributeString("Locked", Xml.XmlConvert.ToString(Me.IsLocked))
        Dim autoPort As GoPort = CType(FindChild("AutoLinkingPort"), GoPort)
        xmlWriter.WriteAttributeString("AutoPartID", Xml.XmlConvert.ToString(autoPort.PartID))
        ' When inputs exist, X is written as Left plus 9; a gate at Left 100 saves X as 109. With
        ' no inputs, Left is written unchanged.
        If Me.InputPorts.Count > 0 Then
            xmlWriter.WriteAttributeString("X", Xml.XmlConvert.ToString(CSng(Me.Left + 9)))
        Else
            xmlWriter.WriteAttributeString("X", Xml.XmlConvert.ToString(Me.Left))
        End If
        xmlWriter.WriteAttributeString("Y", Xml.XmlConvert.ToString(Me.Top))

        StoreAllPorts(xmlWriter, testMode)

        xmlWriter.WriteEndElement()
    End Sub

    '############################################################################################
    '#########################  PROTECTED METHODS ###############################################
    Protected Sub ChangeLogicGate_Command(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only BaslerMenuItem senders are handled. The Tag is compared in order with each
        ' component name, so "OR Gate" resolves to ORGate before the hardware OR is considered.
        If TypeOf sender Is Utilities.BaslerMenuItem Then
            Dim baslerItem As Utilities.BaslerMenuItem = CType(sender, Utilities.BaslerMenuItem)
            Dim newGateState As LogicGateType

            If baslerItem.Tag.ToString = GetComponentName(LogicGateType.ANDGate) Then
                newGateState = LogicGateType.ANDGate
            ElseIf baslerItem.Tag.ToString = GetComponentName(LogicGateType.ORGate) Then
                newGateState = LogicGateType.ORGate
            ElseIf baslerItem.Tag.ToString = GetComponentName(LogicGateType.XORGate) Then
                newGateState = LogicGateType.XORGate
            ElseIf baslerItem.Tag.ToString = GetComponentName(LogicGateType.NANDGate) Then
                newGateState = LogicGateType.NANDGate
            ElseIf baslerItem.Tag.ToString = GetComponentName(LogicGateType.NORGate) Then
                newGateState = LogicGateType.NORGate
            ElseIf baslerItem.Tag.ToString = GetComponentName(LogicGateType.XNORGate) Then
                newGateState = LogicGateType.XNORGate
            End If

            Call Me.ChangeLogicGateType(newGateState, Me._gateType)
        End If
    End Sub

    ''' <summary>
    ''' Wraps all removals and any unlock in one undo transaction, so a single undo restores
    ''' everything. The gate is unlocked once fewer than two inputs remain, because IsLockable then
    ''' no longer allows a lock.
    ''' </summary>
    Protected Sub RemoveUnLinkedInputPorts_Command(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is MenuItem Then
            Me.Document.UndoManager.StartTransaction()
            Me.RemoveUnLinkedInputPorts()
            If Me.IsLocked = True And Me._inputPorts.Count < 2 Then
                Me.UnLockObject()
            End If
            Me.Document.UndoManager.FinishTransaction(MLString.ml_string(267, "Remove UnLinked Input Port(s)"))
        End If
    End Sub

    ''' <summary>
    ''' The label sits directly under the gate, spans its width and is 15 units high. It is
    ''' registered as "TestInfo" so that FindChild and RemoveTestInfoLabel can find it.
    ''' </summary>
    Private Sub AddTestInfoLabel()
        Dim text As New GoText
        With text
            .Bounds = New RectangleF(x:=Me.Left, y:=Me.Top + Me.Height, width:=Me.Width, height:=15)
            .Alignment = 16
            .FontSize = 8
            .Visible = False    'we hide for now cause it messes up subgraph bounding box
            .Selectable = False 'we don't want to select label think it can be in the way so this allows selection of gate without clicking on label
        End With

        Me.Add(text)
        Me.AddChildName("TestInfo", text)
    End Sub

    ''' <summary>
    ''' Red marks a gate with fewer than two inputs and black marks one with two or more. The brush
    ''' is assigned only when it differs, so an unchanged count raises no property change. An
    ''' AutoLinkingPort child is required.
    ''' </summary>
    Private Sub AdjustAutoLinkingPortColor()
        Dim autoLinkingPort As GoPort = CType(Me.FindChild("AutoLinkingPort"), GoPort)
        If Me.InputPorts.Count < 2 Then
            If Not autoLinkingPort.Brush Is Brushes.Red Then autoLinkingPort.Brush = Brushes.Red
        Else
            If Not autoLinkingPort.Brush Is Brushes.Black Then autoLinkingPort.Brush = Brushes.Black
        End If
    End Sub

    ''' <summary>
    ''' XOR and XNOR place the output 4 units further right, matching the 4-unit shift of their main
    ''' shape in DrawShape. For example, an AND gate at Left 100 with inputs and a 9-wide port puts
    ''' the port at x 149, y Top + 20.5.
    ''' </summary>
    Private Sub AdjustOutputPort()
        Dim port As OutputPort = CType(Me.FindChild("OutputPort"), OutputPort)
        If port Is Nothing = False Then
            Dim offset As Single = 0
            If Me._inputPorts.Count > 0 Then offset = port.Width
            If Me._gateType = LogicGateType.XORGate Or Me._gateType = LogicGateType.XNORGate Then
                port.Position = New PointF(x:=Me.Left + 44 + offset, y:=Me.Top + 25 - 4.5F)
            Else
                port.Position = New PointF(x:=Me.Left + 40 + offset, y:=Me.Top + 25 - 4.5F)
            End If
        End If

        ' Only AND, OR and XOR use a triangle; NAND, NOR, XNOR and the hardware OR get an ellipse.
        If Me._gateType = LogicGateType.ANDGate Or Me._gateType = LogicGateType.ORGate Or Me._gateType = LogicGateType.XORGate Then
            port.Style = GoPortStyle.Triangle
        Else
            port.Style = GoPortStyle.Ellipse
        End If
    End Sub

    ''' <summary>
    ''' Editing is blocked only when the gate is locked and the document is protected at the same
    ''' time; either condition alone still allows changes.
    ''' </summary>
    Private Function CanModify() As Boolean
        If Me.IsLocked AndAlso CType(Me.Document, LogicGraphDocument).LogicDocumentProtected = True Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The type is stored first because SetupLogicGate, DrawShape and AdjustOutputPort all read it.
    ''' The hint then records both names and enum values, which ChangeValue needs in order to undo
    ''' or redo the change.
    ''' </summary>
    Private Sub ChangeLogicGateType(ByVal newGateType As LogicGateType, ByVal oldGateType As LogicGateType)
        Me.Document.UndoManager.StartTransaction()

        Me._gateType = newGateType
        Dim marker As NodeMarker = SetupLogicGate()
        Me.UserObject = marker
        Me.DrawShape()
        Me.AdjustOutputPort()

        Changed(BaslerSubHints.LogicGateTypeChange, CInt(oldGateType), Me.GetComponentName(oldGateType), New RectangleF, CInt(newGateType), Me.GetComponentName(newGateType), New RectangleF)

        Me.Document.UndoManager.FinishTransaction(String.Format(MLString.ml_string(260, "Change Logic Gate to {0}"), Me.GetGateTypeUserName(newGateType)))

    End Sub

    ''' <summary>
    ''' Looks up the document's component list by the fixed component name. A missing entry makes
    ''' the list throw; that exception is caught and reported as Disabled, which is also the
    ''' starting value.
    ''' </summary>
    Private Function GetGateEnabledStatus(ByVal logicType As LogicGateType) As LogicHelpers.LogicElementEnabledStatusEnum
        Dim result As LogicHelpers.LogicElementEnabledStatusEnum = LogicHelpers.LogicElementEnabledStatusEnum.Disabled

        Dim doc As LogicGraphDocument = CType(Me.Document, LogicGraphDocument)
        Dim gateName As String = Me.GetComponentName(logicType)
        Try
            result = doc.LogicComponents.Item(gateName).EnabledStatus
        Catch ex As Exception
            'this sucks but if the logic gate has no entry in the logic component list then the
            'list throws and error saying it doesn't have this item in the collection
            result = LogicHelpers.LogicElementEnabledStatusEnum.Disabled
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns localized display text only. Lookups must use GetComponentName, because this text
    ''' can differ from the fixed key.
    ''' </summary>
    Private Function GetGateTypeUserName(ByVal logicType As LogicGateType) As String
        If logicType = LogicGateType.ANDGate Then
            Return MLString.ml_string(70, "AND Gate")
        ElseIf logicType = LogicGateType.ORGate Or logicType = LogicGateType.HardwareOrGate Then
            Return MLString.ml_string(69, "OR Gate")
        ElseIf logicType = LogicGateType.XORGate Then
            Return MLString.ml_string(68, "XOR Gate")
        ElseIf logicType = LogicGateType.NANDGate Then
            Return MLString.ml_string(485, "NAND Gate")
        ElseIf logicType = LogicGateType.NORGate Then
            Return MLString.ml_string(486, "NOR Gate")
        ElseIf logicType = LogicGateType.XNORGate Then
            Return MLString.ml_string(487, "XNOR Gate")
        Else
            Return "*ERROR*"
        End If
    End Function
    ''' <summary>
    ''' Removes any existing body shapes and redraws at the left edge they had. If both shapes
    ''' exist, ShapeSec's left wins because it is read last; on a first draw, x is 0. New shapes are
    ''' inserted at the front of the child list, so they sit behind the ports.
    ''' </summary>
    Private Sub DrawShape()
        Dim y As Single = Me.Top
        Dim x As Single
        Dim shapeMain As GoShape = CType(Me.FindChild("ShapeMain"), GoShape)
        Dim shapeSec As GoShape = CType(Me.FindChild("ShapeSec"), GoShape)
        If shapeMain Is Nothing = False Then
            x = shapeMain.Left
            Me.Remove(shapeMain)
            Me.RemoveChildName("ShapeMain")
            shapeMain = Nothing
        End If
        If shapeSec Is Nothing = False Then
            x = shapeSec.Left
            Me.Remove(shapeSec)
            Me.RemoveChildName("ShapeSec")
            shapeSec = Nothing
        End If

        If _gateType = LogicGateType.ORGate Or _gateType = LogicGateType.HardwareOrGate Or _gateType = LogicGateType.NORGate Then
            shapeMain = New LogicShapes.OrShape()
            shapeMain.Bounds = New RectangleF(x:=x, y:=y, width:=40, height:=50)
            shapeMain.Brush = New SolidBrush(Color.Silver)
            Me.Insert(0, shapeMain)
            Me.AddChildName("ShapeMain", shapeMain)
            Me.ShapeHeight = 50
        ElseIf _gateType = LogicGateType.XORGate Or GateType = LogicGateType.XNORGate Then
            shapeMain = New LogicShapes.OrShape()
            shapeMain.Bounds = New RectangleF(x:=x + 4, y:=y, width:=40, height:=50)
            shapeMain.Brush = New SolidBrush(Color.Silver)
            Me.Insert(0, shapeMain)
            Me.AddChildName("ShapeMain", shapeMain)

            shapeSec = New LogicShapes.XOrShape()
            shapeSec.Bounds = New RectangleF(x:=x, y:=y, width:=10, height:=50)
            shapeSec.Brush = New SolidBrush(Color.Silver)
            Me.Insert(1, shapeSec)
            Me.AddChildName("ShapeSec", shapeSec)
            Me.ShapeHeight = 50
        ElseIf _gateType = LogicGateType.ANDGate Or GateType = LogicGateType.NANDGate Then
            shapeMain = New LogicShapes.AndShape()
            shapeMain.Bounds = New RectangleF(x:=x, y:=y, width:=40, height:=50)
            shapeMain.Brush = New SolidBrush(Color.Silver)
            Me.Insert(0, shapeMain)
            Me.AddChildName("ShapeMain", shapeMain)
            Me.ShapeHeight = 50
        End If
    End Sub

    ''' <summary>
    ''' These fixed strings are keys shared with the document's component list, the node tracker and
    ''' the menu-item Tag matching, so they must stay in step with those stores. The hardware OR
    ''' maps to the same key as OR.
    ''' </summary>
    Private Function GetComponentName(ByVal logicType As LogicGateType) As String
        If logicType = LogicGateType.ANDGate Then
            Return "AND Gate"
        ElseIf logicType = LogicGateType.ORGate Or logicType = LogicGateType.HardwareOrGate Then
            Return "OR Gate"
        ElseIf logicType = LogicGateType.XORGate Then
            Return "XOR Gate"
        ElseIf logicType = LogicGateType.NANDGate Then
            Return "NAND Gate"
        ElseIf logicType = LogicGateType.NORGate Then
            Return "NOR Gate"
        ElseIf logicType = LogicGateType.XNORGate Then
            Return "XNOR Gate"
        Else
            Return "*ERROR*"
        End If
    End Function

    ''' <summary>
    ''' Without a node, it creates a new auto-linking port and output port with id -1, positioned 4
    ''' units further right for XOR/XNOR. From XML, it reads PartID (default -1), Locked, AutoPartID
    ''' and X/Y (default 0), then restores the ports. NAND, NOR and XNOR pass True to get the
    ''' notched output port on both paths. The lock image is inserted last, after all children
    ''' exist.
    ''' </summary>
    Private Sub Initialize(Optional ByVal node As System.Xml.XmlNode = Nothing)
        If Not node Is Nothing Then
            Me.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
            Me.SetIsLocked(XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False))
        End If

        Dim marker As NodeMarker = SetupLogicGate()
        Me.UserObject = marker
        Me.DrawShape()

        If node Is Nothing Then
            Me.MakeAutoLinkingPort(-1)

            Dim portMarker As New OutputPortMarker
            Dim portPosition As PointF
            If Me._gateType = LogicGateType.XORGate Or Me.GateType = LogicGateType.XNORGate Then
                portPosition = New PointF(44, 20.5F)
            Else
                portPosition = New PointF(40, 20.5F)
            End If
            If Me._gateType = LogicGateType.NANDGate Or Me.GateType = LogicGateType.NORGate Or Me.GateType = LogicGateType.XNORGate Then
                'notch port for not logic gates
                Me.MakeOutputPort(portPosition, portMarker, True, -1)
            Else
                Me.MakeOutputPort(portPosition, portMarker, False, -1)
            End If
        Else
            Dim savedPartID As Integer = XMLLogicFileRoutines.GetAttribute_Integer(node, "AutoPartID", -1)
            MakeAutoLinkingPort(savedPartID)

            Me.Left = XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0)
            Me.Top = XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0)

            If Me.GateType = LogicGateType.NANDGate Or Me.GateType = LogicGateType.NORGate Or Me.GateType = LogicGateType.XNORGate Then
                Me.RestoreAllPorts(node, True)
            Else
                Me.RestoreAllPorts(node, False)
            End If
        End If
        Call Me.InsertLockImage()
    End Sub

    ''' <summary>
    ''' Does nothing when no label exists, so it is harmless to call repeatedly.
    ''' </summary>
    Private Sub RemoveTestInfoLabel()
        Dim label As GoObject = Me.FindChild("TestInfo")
        If Not label Is Nothing Then
            Me.Remove(label)
            Me.RemoveChildName("TestInfo")
        End If
    End Sub

    ''' <summary>
    ''' Also sets the tooltip as a side effect. The marker name is the enum member name, for example
    ''' "NANDGate", which SaveObjectState writes as TypeName in test mode. Any type not matched
    ''' explicitly falls through to the AND mnemonic.
    ''' </summary>
    Private Function SetupLogicGate() As NodeMarker
        'node settings
        Dim marker As New NodeMarker
        marker.Name = Me._gateType.ToString
        Me.ToolTipText = Me.GetGateTypeUserName(Me._gateType)
        If Me._gateType = LogicGateType.ORGate Then
            marker.LogicCompMnemonic = LogicComponentMnemonics.OrGate
        ElseIf Me._gateType = LogicGateType.HardwareOrGate Then
            marker.LogicCompMnemonic = LogicComponentMnemonics.HardwareOrGate
        ElseIf Me._gateType = LogicGateType.XORGate Then
            marker.LogicCompMnemonic = LogicComponentMnemonics.XOrGate
        ElseIf Me._gateType = LogicGateType.NANDGate Then
            marker.LogicCompMnemonic = LogicComponentMnemonics.NAndGate
        ElseIf Me._gateType = LogicGateType.NORGate Then
            marker.LogicCompMnemonic = LogicComponentMnemonics.NOrGate
        ElseIf Me._gateType = LogicGateType.XNORGate Then
            marker.LogicCompMnemonic = LogicComponentMnemonics.XNOrGate
        Else
            marker.LogicCompMnemonic = LogicComponentMnemonics.AndGate
        End If
        Return marker
    End Function

    ''' <summary>
    ''' Creates a new brush for each shape. Only XOR and XNOR gates have a ShapeSec, so for other
    ''' types only the main shape is recoloured.
    ''' </summary>
    Private Sub UpdateShapeColor(ByVal color As Color)
        Dim shapeMain As GoShape = CType(Me.FindChild("ShapeMain"), GoShape)
        Dim shapeSec As GoShape = CType(Me.FindChild("ShapeSec"), GoShape)

        If Not shapeMain Is Nothing Then shapeMain.Brush = New SolidBrush(color)
        If Not shapeSec Is Nothing Then shapeSec.Brush = New SolidBrush(color)
    End Sub

End Class
End Namespace
