' Customizes the diagram library's link tools, comment text and link object for a logic-diagram
' editor. The two tools add the shared GraphLinkTools validity check to the base check. They also
' highlight the port that an in-progress link end snaps to, and clear that highlight on Stop.
' GraphLink carries a link type, fixed at construction, that decides its visibility, copy, delete
' and select rules and which port classes it may join. It keeps a lock flag that is recorded
' through Changed with custom subhints and replayed by ChangeValue for undo, shows that flag as a
' middle image label, recolors itself in simulation mode while pushing its state to its input
' port, and writes itself out as a Link XML element.
Imports System.Xml
Imports Northwoods.Go
Imports Northwoods.Go.Layout

Namespace BaslerGoObjects

#Region "Tools"
    ''' <summary>
    ''' Interactive tool for drawing new links; it rejects links the shared validity rule refuses
    ''' and highlights the target port while the user drags.
    ''' </summary>
    Public Class BaslerToolLinkingNew
        Inherits GoToolLinkingNew

        ''' <summary>
        ''' Port last given the highlight style; it is the port restored to no style when no port is
        ''' near or when the tool stops.
        ''' </summary>
        Private _lastNearestPort As GoPort = Nothing

        Public Sub New(ByVal view As GoView)
            MyBase.New(view)
        End Sub

        ''' <summary>
        ''' A link must pass both the base tool's check and GraphLinkTools.IsValidLink; the base
        ''' check runs first, so the shared rule only sees pairs the library already accepts.
        ''' </summary>
        Public Overrides Function IsValidLink(ByVal fromPort As IGoPort, ByVal toPort As IGoPort) As Boolean
            If Not MyBase.IsValidLink(fromPort, toPort) Then
                Return False
            End If

            Return GraphLinkTools.IsValidLink(fromPort, toPort, -1)
        End Function

        ''' <summary>
        ''' Highlights the port that EndPort currently sits on, using the pen and brush the view
        ''' supplies, but only when the base pick found a port near dc; when no port is near, the
        ''' previous highlight is removed. The view must be the library's own view type or the casts
        ''' fail.
        ''' </summary>
        Public Overrides Function PickNearestPort(ByVal dc As PointF) As IGoPort
            Dim nearest As IGoPort = MyBase.PickNearestPort(dc)
            If EndPort IsNot Nothing AndAlso TypeOf (CType(EndPort, IGoGraphPart).GoObject) Is GoPort Then
                If nearest IsNot Nothing Then
                    _lastNearestPort = CType(CType(EndPort, IGoGraphPart).GoObject, GoPort)
                    _lastNearestPort.Style = GoPortStyle.Rectangle
                    CType(_lastNearestPort, GoShape).Pen = CType(View, BaslerGoView).PortHighlightPen
                    CType(_lastNearestPort, GoShape).Brush = CType(View, BaslerGoView).PortHighlightBrush
                ElseIf _lastNearestPort IsNot Nothing Then
                    _lastNearestPort.Style = GoPortStyle.None
                    _lastNearestPort = Nothing
                End If
            End If

            Return nearest
        End Function


        ''' <summary>
        ''' The base Stop runs first, then any highlight left by PickNearestPort is removed, so the
        ''' port is not left drawn as a rectangle after linking ends or is cancelled.
        ''' </summary>
        Public Overrides Sub [Stop]()
            MyBase.Stop()
            If _lastNearestPort IsNot Nothing Then
                _lastNearestPort.Style = GoPortStyle.None
                _lastNearestPort = Nothing
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Tool for dragging an existing link's end to another port; it adds lock-aware start and
    ''' relink rules plus the same validation and port highlighting as the new-link tool.
    ''' </summary>
    Public Class BaslerToolRelinking
        Inherits GoToolRelinking

        Private _lastNearestPort As GoPort = Nothing

        Public Sub New(ByVal view As GoView)
            MyBase.New(view)
        End Sub

        ''' <summary>
        ''' Relinking is refused only when the link is locked and its document is also protected; in
        ''' every other case the base tool's answer stands. The document must implement
        ''' ILogicDocument and the link must be a GraphLink.
        ''' </summary>
        Public Overrides Function CanStart() As Boolean
            Dim b As Boolean = MyBase.CanStart

            If Link IsNot Nothing AndAlso CurrentObject.Document IsNot Nothing Then
                Dim linkIsLocked As Boolean = CType(Link, GraphLink).IsLocked
                Dim logicisLocked As Boolean = CType(CurrentObject.Document, ILogicDocument).LogicDocumentProtected

                If linkIsLocked Then
                    If logicisLocked Then
                        b = False
                    End If
                End If
            End If

            Return b
        End Function

        ''' <summary>
        ''' After the base relink, a locked link stays locked only if both of its new end nodes are
        ''' locked; otherwise it is unlocked. This matches GraphLink.CanLock, which allows locking
        ''' only between two locked nodes. Both end nodes must implement ILogicLockObject.
        ''' </summary>
        Public Overrides Sub DoRelink(ByVal oldlink As IGoLink, ByVal fromPort As IGoPort, ByVal toPort As IGoPort)
            MyBase.DoRelink(oldlink, fromPort, toPort)

            Dim thislink As ILogicLockObject = CType(oldlink, ILogicLockObject)

            If thislink.IsLocked Then
                Dim lockedFromNode As Boolean = CType(fromPort.Node, ILogicLockObject).IsLocked
                Dim lockedToNode As Boolean = CType(toPort.Node, ILogicLockObject).IsLocked
                If Not lockedFromNode OrElse Not lockedToNode Then
                    thislink.UnLockObject()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Same two-stage check as the new-link tool, applied to the end being moved.
        ''' </summary>
        Public Overrides Function IsValidLink(ByVal fromPort As IGoPort, ByVal toPort As IGoPort) As Boolean
            If Not MyBase.IsValidLink(fromPort, toPort) Then
                Return False
            End If

            Return GraphLinkTools.IsValidLink(fromPort, toPort, -1)
        End Function

        ''' <summary>
        ''' Same highlighting logic as the new-link tool, with this tool's own last-highlighted
        ''' port.
        ''' </summary>
        Public Overrides Function PickNearestPort(ByVal dc As PointF) As IGoPort
            Dim nearest As IGoPort = MyBase.PickNearestPort(dc)
            If EndPort IsNot Nothing AndAlso TypeOf (CType(EndPort, IGoGraphPart).GoObject) Is GoPort Then
                If nearest IsNot Nothing Then
                    _lastNearestPort = CType(CType(EndPort, IGoGraphPart).GoObject, GoPort)
                    _lastNearestPort.Style = GoPortStyle.Rectangle
                    CType(_lastNearestPort, GoShape).Pen = CType(View, BaslerGoView).PortHighlightPen
                    CType(_lastNearestPort, GoShape).Brush = CType(View, BaslerGoView).PortHighlightBrush
                ElseIf _lastNearestPort IsNot Nothing Then
                    _lastNearestPort.Style = GoPortStyle.None
                    _lastNearestPort = Nothing
                End If
            End If

            Return nearest
        End Function

        Public Overrides Sub [Stop]()
            MyBase.Stop()
            If _lastNearestPort IsNot Nothing Then
                _lastNearestPort.Style = GoPortStyle.None
                _lastNearestPort = Nothing
            End If
        End Sub
    End Class

#End Region

#Region "Comment Block Items"
    ''' <summary>
    ''' Text label used inside a comment block; it cannot be selected on its own, and its
    ''' editability and change notices depend on the parent block and document.
    ''' </summary>
    <Serializable()> _
    Public Class CommentBlockGoText
        Inherits GoText

        Public Sub New()
            MyBase.New()
            Selectable = False
        End Sub

        ''' <summary>
        ''' Editing is allowed only when the parent is a CommentBlock in the library's document
        ''' type. Even then it is refused in simulation mode, and while a lockable block is locked
        ''' in a protected document. Any other parent or document gives False.
        ''' </summary>
        Public Overrides Function CanEdit() As Boolean

            Dim _canedit As Boolean = False

            If TypeOf (Me.Parent) Is LogicLibrary2.LogicComponents.CommentBlock AndAlso TypeOf (Me.Parent.Document) Is BaslerGoObjects.BaslerGoDocument Then

                Dim ParentDoc As BaslerGoDocument = CType(Me.Parent.Document, BaslerGoObjects.BaslerGoDocument)
                Dim CB As LogicLibrary2.LogicComponents.CommentBlock = CType(Me.Parent, LogicLibrary2.LogicComponents.CommentBlock)

                If CB.IsLockable AndAlso ParentDoc.LogicDocumentProtected AndAlso CB.IsLocked Then
                    _canedit = False

                ElseIf ParentDoc.SimulationMode Then
                    _canedit = False

                Else
                    _canedit = True
                End If
            End If

            Return _canedit

        End Function

        ''' <summary>
        ''' After the base change handling, a text change is forwarded to the parent CommentBlock as
        ''' the BaslerCommentTextChanged subhint, so the block is notified when its comment is
        ''' edited; other subhints are not forwarded.
        ''' </summary>
        Public Overrides Sub Changed(ByVal subhint As Integer, ByVal oldI As Integer, ByVal oldVal As Object, ByVal oldRect As System.Drawing.RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As System.Drawing.RectangleF)
            MyBase.Changed(subhint, oldI, oldVal, oldRect, newI, newVal, newRect)

            If subhint = GoText.ChangedText AndAlso TypeOf (Me.Document) Is BaslerGoDocument AndAlso TypeOf (Me.Parent) Is LogicLibrary2.LogicComponents.CommentBlock Then
                Me.Parent.Changed(BaslerSubHints.BaslerCommentTextChanged, 0, 0, Nothing, 0, 0, Nothing)
            End If
        End Sub

    End Class
#End Region

#Region "Graph Link"
    ''' <summary>
    ''' Diagram link between logic ports. Its GraphLinkType is set once by the constructor and
    ''' decides the visibility, copy, delete, select and lock rules, plus which port classes
    ''' SetupLink accepts.
    ''' </summary>
    <Serializable()> _
    Public Class GraphLink
        Inherits GoLabeledLink
        Implements IGoObjectRefresh
        Implements ILogicLockObject
        Implements ISimulationObject
        Implements IXMLSaveState

        ''' <summary>
        ''' Only Standard links can be locked, get the full context menu and pass through
        ''' GraphLinkTools validation in SetupLink. Connector links cannot be selected, copied or
        ''' deleted. Invisible links are hidden and join only invisible ports. AutoLogic links are
        ''' unselectable and not orthogonal.
        ''' </summary>
        Public Enum GraphLinkType
            Standard
            Connector
            Invisible
            AutoLogic
        End Enum

#Region "Properties"

        ''' <summary>
        ''' True while the lock image is installed as MidLabel; HideLockStatus removes MidLabel only
        ''' when this is set.
        ''' </summary>
        Private _isLockStatusVisible As Boolean
        Private _LayerIdentifier As String  'Owner Layer of this GraphObject if Any
        ''' <summary>
        ''' Read-only from outside; only InitializeLink assigns it.
        ''' </summary>
        Private _linkType As GraphLink.GraphLinkType = GraphLinkType.Standard

        Public Property LayerIdentifier() As String
            Get
                Return _LayerIdentifier
            End Get
            Set(ByVal Value As String)
                _LayerIdentifier = Value
            End Set
        End Property

        Public ReadOnly Property LinkType() As GraphLink.GraphLinkType
            Get
                Return _linkType
            End Get
        End Property

        Public Property IsSingleConnectorLink() As Boolean
            Get
                Return _IsSingleConnectorLink
            End Get
            Set(ByVal value As Boolean)
                _IsSingleConnectorLink = value
            End Set
        End Property
        Private _IsSingleConnectorLink As Boolean

        Public Property OutputPointName() As String
            Get
                Return _OutputPointName
            End Get
            Set(ByVal value As String)
                _OutputPointName = value
            End Set
        End Property
        Private _OutputPointName As String


#End Region

#Region "Constructors"

        ''' <summary>
        ''' The default link is an unlocked Standard link.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            InitializeLink(GraphLinkType.Standard, False)
        End Sub

        ''' <summary>
        ''' locked only presets the flag: CanLock is not checked, and no lock marker appears until
        ''' ShowLockStatus or UpdateLockMarkerState runs.
        ''' </summary>
        Public Sub New(ByVal linkType As GraphLink.GraphLinkType, Optional ByVal locked As Boolean = False)
            MyBase.New()
            InitializeLink(linkType, locked)
        End Sub

#End Region

#Region "Link Hookup"
        ''' <summary>
        ''' Connects this link between two ports found by part ID in graphDoc; these are the same
        ''' PartID values that SaveObjectState writes as From and To. It returns False, leaving the
        ''' ports unset, when the document is missing, when either ID is not a GoPort, when a
        ''' Standard link fails GraphLinkTools.IsValidLink, or when the port classes do not fit the
        ''' link type. For example, an Invisible link given an ordinary output port fails
        ''' CheckOutputPortType.
        ''' </summary>
        Public Function SetupLink(ByVal graphDoc As GoDocument, ByVal fromPartId As Integer, ByVal toPartId As Integer) As Boolean

            If graphDoc Is Nothing Then
                Return False
            End If

            Dim fromPortGoIdentifiablePart As IGoIdentifiablePart = graphDoc.FindPart(fromPartId)
            If fromPortGoIdentifiablePart Is Nothing OrElse Not (TypeOf fromPortGoIdentifiablePart Is GoPort) Then
                Return False
            End If
            Dim linkFromPort As GoPort = DirectCast(fromPortGoIdentifiablePart, GoPort)

            Dim toPortPortGoIdentifiablePart As IGoIdentifiablePart = graphDoc.FindPart(toPartId)
            If toPortPortGoIdentifiablePart Is Nothing OrElse Not (TypeOf toPortPortGoIdentifiablePart Is GoPort) Then
                Return False
            End If
            Dim linkToPort As GoPort = DirectCast(toPortPortGoIdentifiablePart, GoPort)

            If linkFromPort IsNot Nothing AndAlso linkToPort IsNot Nothing Then
                'Check Disabled Link
                If _linkType = GraphLinkType.Standard AndAlso Not GraphLinkTools.IsValidLink(linkFromPort, linkToPort, -1) Then
                    Return False
                End If

                ' Ports are assigned only after both type checks pass, so a failed call never
                ' half-connects the link.
                If CheckOutputPortType(linkFromPort) AndAlso CheckInputPortType(linkToPort) Then
                    Me.FromPort = linkFromPort
                    Me.ToPort = linkToPort
                Else
                    Return False
                End If
            Else
                Return False
            End If
            Return True
        End Function

#End Region

#Region "Overrides"
        ''' <summary>
        ''' Deletion is refused when a lockable link is locked inside a protected document;
        ''' otherwise the base answer stands. A link not yet in a document takes its document from
        ''' the from-node, or else from the to-node, so the lock rule also applies there.
        ''' </summary>
        Public Overrides Function CanDelete() As Boolean
            Dim deleteAllowed As Boolean = MyBase.CanDelete()

            If Me.IsLockable Then
                Dim ParentDoc As ILogicDocument = Nothing
                If Me.Document Is Nothing Then
                    If Me.FromNode.GoObject.Document IsNot Nothing Then
                        ParentDoc = CType(Me.FromNode.GoObject.Document, ILogicDocument)
                    ElseIf Me.ToNode.GoObject.Document IsNot Nothing Then
                        ParentDoc = CType(Me.ToNode.GoObject.Document, ILogicDocument)
                    End If
                Else
                    ParentDoc = CType(Document, ILogicDocument)
                End If

                If ParentDoc IsNot Nothing AndAlso ParentDoc.LogicDocumentProtected And _isLocked Then
                    Return False ' The containing document is Protected and This object is locked therefore we can't delete.
                End If
            End If

            Return deleteAllowed
        End Function

        ''' <summary>
        ''' Connector links can never be selected; other types defer to the base.
        ''' </summary>
        Public Overrides Function CanSelect() As Boolean
            If _linkType = GraphLinkType.Connector Then
                Return False
            End If

            Return MyBase.CanSelect()
        End Function

        ''' <summary>
        ''' Replays the two lock subhints for undo and redo. Undoing a lock clears the flag and
        ''' redoing it sets the flag; unlock works the reverse way. The marker is refreshed with
        ''' SkipsUndoManager set, so the label change is not recorded as a new edit during replay,
        ''' and the old setting is restored afterwards.
        ''' </summary>
        Public Overrides Sub ChangeValue(ByVal e As Northwoods.Go.GoChangedEventArgs, ByVal undo As Boolean)
            Select Case e.SubHint
                Case BaslerSubHints.LogicDiagramObjectLocked
                    If undo Then
                        _isLocked = False
                    Else
                        _isLocked = True
                    End If
                    'assumes that Changed always calls ChangeValue, so ShowLockStatus only needs to be done here
                    Dim oldSkipsUndoManager As Boolean = Document.SkipsUndoManager
                    Document.SkipsUndoManager = True
                    ShowLockStatus()
                    Document.SkipsUndoManager = oldSkipsUndoManager
                    Return

                Case BaslerSubHints.LogicDiagramObjectUnLocked
                    If undo Then
                        _isLocked = True
                    Else
                        _isLocked = False
                    End If
                    'assumes that Changed always calls ChangeValue, so ShowLockStatus only needs to be done here
                    Dim oldSkipsUndoManager2 As Boolean = Document.SkipsUndoManager
                    Document.SkipsUndoManager = True
                    ShowLockStatus()
                    Document.SkipsUndoManager = oldSkipsUndoManager2
                    Return

                Case Else
                    MyBase.ChangeValue(e, undo)

            End Select
        End Sub

        ''' <summary>
        ''' The copy starts as the base clone, then is forced unlocked and has its lock image
        ''' removed, so pasted links start editable whatever the original's state.
        ''' </summary>
        Public Overrides Function CopyObject(ByVal env As GoCopyDictionary) As GoObject
            Dim n As GraphLink = CType(MyBase.CopyObject(env), GraphLink)

            ' Duplicate items inherit lock attribute of original object, then Lock marker is removed
            n._isLocked = False
            n.HideLockStatus()
            Return n
        End Function

        ''' <summary>
        ''' Builds the right-click menu, but only for Standard links outside simulation mode;
        ''' otherwise it returns False and leaves the click to default handling. With several
        ''' objects selected, only cut/copy and lock/unlock items appear. For a single link, a
        ''' separator is added before Insert Point or Remove Segment only when exactly one item
        ''' precedes it. With Delete and Insert Point both shown, the menu reads Delete, separator,
        ''' Insert Point, and Remove Segment then follows with no second separator.
        ''' </summary>
        Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
            If SimulationMode Then
                Return False
            End If

            If _linkType <> GraphLinkType.Standard Then
                Return False
            End If

            Dim menu As New GoContextMenu(view)
            If view.Selection.Count > 1 Then
                LogicHelpers.SetupCutCopyContextMenuItems(menu, view)
                LogicHelpers.SetupLockUnlockContextMenuItems(menu, view)
            Else

                If CanDelete() Then
                    menu.MenuItems.Add(New MenuItem(MLString.ml_string(299, "Delete"), New EventHandler(AddressOf LogicHelpers.Delete_Command)))
                End If

                ' With checkOnly True this only tests whether the last click lies on a usable
                ' segment; nothing is changed.
                If InsertPoint(view, True) Then
                    If menu.MenuItems.Count = 1 Then
                        menu.MenuItems.Add(New MenuItem("-"))
                    End If
                    menu.MenuItems.Add(New MenuItem(MLString.ml_string(300, "Insert Point"), New EventHandler(AddressOf InsertPoint_Command)))
                End If

                If CanRemoveSegment() Then
                    If menu.MenuItems.Count = 1 Then
                        menu.MenuItems.Add(New MenuItem("-"))
                    End If
                    menu.MenuItems.Add(New MenuItem(MLString.ml_string(301, "Remove Segment"), New EventHandler(AddressOf RemoveSegment_Command)))
                End If

                If CanLock() Then
                    LogicHelpers.SetupLockUnlockContextMenuItems(menu, view)
                End If

            End If

            menu.Show(view, evt.ViewPoint)
            Return True
        End Function

#End Region

#Region "IGoObjectRefresh Implementations"
        ''' <summary>
        ''' Links expose no user settings, test information or user strings, so these members do
        ''' nothing.
        ''' </summary>
        Public Sub GetUserChangeableSettings(ByVal list As System.Collections.Generic.List(Of LogicLibraryUserSetting), ByVal logicUserSettings As LogicLibrary2.DeviceData.LogicUserSettings) Implements IGoObjectRefresh.GetUserChangeableSettings
        End Sub

        Public Sub RefreshTestInfo(Optional ByVal removeTestInfo As Boolean = False) Implements IGoObjectRefresh.RefreshTestInfo
        End Sub

        Public Sub RefreshUserStrings(ByVal logicUserSettings As LogicLibrary2.DeviceData.LogicUserSettings) Implements IGoObjectRefresh.RefreshUserStrings
        End Sub
#End Region

#Region "IXMLSaveState implementation"
        ''' <summary>
        ''' Writes one Link element with these attributes: Type as the enum's integer, PartID,
        ''' Locked, From and To port part IDs when those ports exist, and Points as the stroke's
        ''' point count. Then it writes X and Y attributes for each point, scaled by
        ''' DiagramScaler.GetSaveValue. For example, a three-point link gets Points=3 and X0, Y0,
        ''' X1, Y1, X2, Y2.
        ''' </summary>
        Public Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False) Implements IXMLSaveState.SaveObjectState

            xmlWriter.WriteStartElement("Link")

            xmlWriter.WriteAttributeString("Type", XmlConvert.ToString(CInt(Me.LinkType)))
            xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(Me.PartID))
            xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(_isLocked))

            If Me.FromPort IsNot Nothing Then
                Dim fport As GoPort = CType(FromPort, GoPort)
                xmlWriter.WriteAttributeString("From", XmlConvert.ToString(fport.PartID))
            End If

            If Me.ToPort IsNot Nothing Then
                Dim tport As GoPort = CType(ToPort, GoPort)
                xmlWriter.WriteAttributeString("To", XmlConvert.ToString(tport.PartID))
            End If

            ' The points come from RealLink, the underlying stroke, not from the labeled link
            ' wrapper.
            Dim link As GoStroke = Me.RealLink
            xmlWriter.WriteAttributeString("Points", link.PointsCount.ToString)

            If link.PointsCount > 0 Then
                For i As Integer = 0 To link.PointsCount - 1
                    Dim pt As PointF = link.GetPoint(i)
                    xmlWriter.WriteAttributeString(String.Format("X{0}", i), XmlConvert.ToString(DiagramScaler.GetSaveValue(pt.X)))
                    xmlWriter.WriteAttributeString(String.Format("Y{0}", i), XmlConvert.ToString(DiagramScaler.GetSaveValue(pt.Y)))
                Next
            End If

            xmlWriter.WriteEndElement()

        End Sub
#End Region

#Region "ISimulationObject implementation"

        Private _logicState As Boolean
        ''' <summary>
        ''' In simulation mode, setting the state recolors the link and passes the state to the
        ''' input port; outside simulation only the field changes.
        ''' </summary>
        Public Property LogicState() As Boolean
            Get
                Return _logicState
            End Get
            Set(ByVal value As Boolean)
                _logicState = value
                GraphLinkStateChange()
            End Set
        End Property

        Private _simulationMode As Boolean
        Private _logic0Color As Integer
        Private _logic1Color As Integer
        ''' <summary>
        ''' Entering simulation mode disables selection and copies the document's logic 0 and 1
        ''' colors, which requires the document to be the library's document type. Leaving it
        ''' restores a black pen, or the red dashed pen for Invisible links. AutoLogic links stay
        ''' unselectable in both modes.
        ''' </summary>
        Public Property SimulationMode() As Boolean Implements ISimulationObject.SimulationMode
            Get
                Return _simulationMode
            End Get
            Set(ByVal value As Boolean)
                _simulationMode = value
                Selectable = Not value AndAlso _linkType <> GraphLinkType.AutoLogic  'Disable ability to select this link.

                If SimulationMode Then
                    'Setup Simulation mode.
                    Dim objDoc As BaslerGoDocument = CType(Document, BaslerGoDocument)
                    _logic0Color = objDoc.Logic0Color
                    _logic1Color = objDoc.Logic1Color
                Else
                    If _linkType = GraphLinkType.Invisible Then
                        'Reset Visible Pen for Invisible link.
                        Pen = New Pen(Color.Red) With {.DashStyle = Drawing2D.DashStyle.Dash}
                    Else
                        'Reset back to normal link (non simulation state).
                        Pen = New Pen(Color.Black)
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' The pen takes the logic-1 or logic-0 color captured by SimulationMode, then LogicState
        ''' is pushed to ToPort, which must be a BaseInputPort. This is how a signal moves from an
        ''' output to the next node's input during simulation.
        ''' </summary>
        Private Sub GraphLinkStateChange()
            If SimulationMode Then
                If LogicState Then
                    Me.Pen = New Pen(Color.FromArgb(_logic1Color))
                Else
                    Me.Pen = New Pen(Color.FromArgb(_logic0Color))
                End If

                'Push State to the input port of the node we are connected to.
                CType(Me.ToPort, BaseInputPort).LogicState = Me.LogicState
            End If
        End Sub

        ''' <summary>
        ''' A link holds no inputs or outputs of its own, so the node-processing members of
        ''' ISimulationObject do nothing here.
        ''' </summary>
        Public Sub InputPortLogicStateChanged(ByVal inputName As String, ByVal newLogicState As Boolean) Implements ISimulationObject.InputPortLogicStateChanged
            'Empty by design.
        End Sub

        Public Sub InitializeOutputPorts(ByVal inputStates As System.Collections.Generic.Dictionary(Of String, Boolean)) Implements ISimulationObject.InitializeOutputPorts
            'Empty by design.
        End Sub

        Public Sub ProcessNode() Implements ISimulationObject.ProcessNode
            'Empty by design.
        End Sub

#End Region

#Region "ILogicLockObject implementation"

        ''' <summary>
        ''' Only Standard links take part in locking.
        ''' </summary>
        Public ReadOnly Property IsLockable As Boolean Implements ILogicLockObject.IsLockable
            Get
                If _linkType = GraphLinkType.Standard Then
                    Return True
                End If
                Return False
            End Get
        End Property

        Public ReadOnly Property IsLocked As Boolean Implements ILogicLockObject.IsLocked
            Get
                Return _isLocked
            End Get
        End Property
        Private _isLocked As Boolean

        ''' <summary>
        ''' Locks only a lockable, currently unlocked link whose two end nodes are both locked
        ''' (CanLock). The marker is updated without undo recording. Then Changed with
        ''' LogicDiagramObjectLocked lets the undo manager record the lock, so ChangeValue can
        ''' reverse it. The link must be in a document.
        ''' </summary>
        Public Sub LockObject() Implements ILogicLockObject.LockObject
            If Me.IsLockable AndAlso Not _isLocked AndAlso CanLock() Then
                _isLocked = True
                Dim oldSkipsUndoManager As Boolean = Document.SkipsUndoManager
                Document.SkipsUndoManager = True
                ShowLockStatus()
                Document.SkipsUndoManager = oldSkipsUndoManager
                Me.Changed(BaslerSubHints.LogicDiagramObjectLocked, 0, Nothing, Nothing, 0, Nothing, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' Unlocking needs no lockable or node check, so DoRelink can always release a link;
        ''' otherwise it mirrors LockObject, using the LogicDiagramObjectUnLocked subhint.
        ''' </summary>
        Public Sub UnLockObject() Implements ILogicLockObject.UnLockObject
            If _isLocked Then
                _isLocked = False
                Dim oldSkipsUndoManager As Boolean = Document.SkipsUndoManager
                Document.SkipsUndoManager = True
                ShowLockStatus()
                Document.SkipsUndoManager = oldSkipsUndoManager
                Me.Changed(BaslerSubHints.LogicDiagramObjectUnLocked, 0, Nothing, Nothing, 0, Nothing, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' Shows or hides the lock image to follow the document's LogicDocumentShowLockStatus flag,
        ''' outside undo recording; links that are not in a document or not lockable are skipped.
        ''' </summary>
        Public Sub UpdateLockMarkerState() Implements ILogicLockObject.UpdateLockMarkerState
            If Document IsNot Nothing AndAlso Me.IsLockable Then

                Dim parentDoc As GoDocument = Document
                Dim oldSkipsUndoManager As Boolean = parentDoc.SkipsUndoManager
                parentDoc.SkipsUndoManager = True

                If CType(parentDoc, ILogicDocument).LogicDocumentShowLockStatus Then
                    ShowLockStatus()
                Else
                    HideLockStatus()
                End If
                parentDoc.SkipsUndoManager = oldSkipsUndoManager
            End If
        End Sub

#End Region

#Region "Support Functions"
        ''' <summary>
        ''' MidLabel is cleared only if the lock image was placed there, so MidLabel is used solely
        ''' for the lock marker.
        ''' </summary>
        Private Sub HideLockStatus()
            If _isLockStatusVisible Then
                MidLabel = Nothing
                _isLockStatusVisible = False
            End If
        End Sub

        ''' <summary>
        ''' Every type gets orthogonal rounded strokes with jump-overs, end-only adjusting and
        ''' curviness 5; the type branches below then override these defaults.
        ''' </summary>
        Private Sub InitializeLink(ByVal newLinkType As GraphLink.GraphLinkType, ByVal locked As Boolean)

            _linkType = newLinkType
            _isLocked = locked

            _isLockStatusVisible = False
            Orthogonal = True
            AdjustingStyle = GoLinkAdjustingStyle.[End]
            Style = GoStrokeStyle.RoundedLineWithJumpOvers
            Curviness = 5

            If _linkType = GraphLinkType.Invisible Then
                Visible = False
                Printable = False
                Copyable = False
                Deletable = False
                ' Hidden links still get a red dashed pen, the same pen SimulationMode restores
                ' when leaving simulation.
                Pen = New Pen(Color.Red) With {.DashStyle = Drawing2D.DashStyle.Dash}

            ElseIf _linkType = GraphLinkType.Connector Then
                Copyable = False
                Deletable = False

            ElseIf _linkType = GraphLinkType.AutoLogic Then
                Selectable = False
                Orthogonal = False

            End If
        End Sub

        Private Function InsertPoint(ByVal view As GoView, Optional ByVal checkOnly As Boolean = False) As Boolean
            Dim docpt As PointF = view.LastInput.DocPoint

            Dim link As GoStroke = Me.RealLink
            Dim seg As Integer = link.GetSegmentNearPoint(docpt)
            'avoid using the arrowhead segment
            If link.PointsCount > 3 Then
                If seg < 1 Then
                    seg = 1
                ElseIf seg >= link.PointsCount - 2 Then
                    seg = link.PointsCount - 3
                End If
            End If

            Dim p As PointF
            ' The new point is the projection of the click onto the chosen segment. An orthogonal
            ' link gets the same point twice, which adds a zero-length step that keeps segments
            ' horizontal or vertical once the user drags it. The edit runs in a view transaction,
            ' so it undoes as one step.
            If GoStroke.NearestPointOnLine(link.GetPoint(seg), link.GetPoint(seg + 1), docpt, p) Then
                If checkOnly Then Return True
                view.StartTransaction()
                link.InsertPoint(seg + 1, p) ' insert new point
                If Orthogonal Then link.InsertPoint(seg + 1, p) ' insert two points
                link.AddSelectionHandles(view.Selection, Me)
                view.FinishTransaction(MLString.ml_string(302, "Insert point into graph link"))
                Return True
            End If

            Return False
        End Function

        Private Sub InsertPoint_Command(ByVal sender As Object, ByVal e As EventArgs)
            If TypeOf (sender) Is MenuItem Then
                Dim item As MenuItem = CType(sender, MenuItem)
                Dim view As GoView = GoContextMenu.FindView(item)
                InsertPoint(view)
            End If
        End Sub

        ''' <summary>
        ''' Removes the segment nearest the last click, inside one view transaction.
        ''' </summary>
        Private Sub RemoveSegment_Command(ByVal sender As Object, ByVal e As EventArgs)
            If TypeOf (sender) Is MenuItem Then
                Dim item As MenuItem = CType(sender, MenuItem)
                Dim view As GoView = GoContextMenu.FindView(item)
                Dim docpt As PointF = view.LastInput.DocPoint

                Dim link As GoStroke = Me.RealLink
                Dim seg As Integer = link.GetSegmentNearPoint(docpt)
                view.StartTransaction()
                ' Orthogonal links lose two points at once, and seg is kept between 2 and
                ' PointsCount-5. With seven points, the minimum CanRemoveSegment allows, seg is
                ' always 2. After removal, the point that followed is moved onto the removed
                ' segment's line: if p0 and p1 share X it takes p0's Y, otherwise p0's X.
                ' Identical p0 and p1 need no adjustment.
                If Orthogonal Then
                    seg = Math.Max(seg, 2)
                    seg = Math.Min(seg, Me.RealLink.PointsCount - 5)
                    Dim p0 As PointF = link.GetPoint(seg)
                    Dim p1 As PointF = link.GetPoint(seg + 1)
                    link.RemovePoint(seg)
                    link.RemovePoint(seg)
                    Dim pt As PointF = link.GetPoint(seg)
                    If p0.X <> p1.X Or p0.Y <> p1.Y Then
                        If p0.X = p1.X Then
                            pt.Y = p0.Y
                        Else
                            pt.X = p0.X
                        End If
                        link.SetPoint(seg, pt)
                    End If
                Else
                    ' Non-orthogonal links drop a single interior point; seg is kept between 1 and
                    ' PointsCount-2, so the end points stay.
                    seg = Math.Max(seg, 1)
                    seg = Math.Min(seg, Me.RealLink.PointsCount - 2)
                    link.RemovePoint(seg)
                End If
                link.AddSelectionHandles(view.Selection, Me)
                view.FinishTransaction(MLString.ml_string(303, "Remove segment from graph link"))
            End If
        End Sub

        Private Sub RemoveTestInfoLabel()
            ToLabel = Nothing
        End Sub
#End Region

#Region "Locking Code"

        ''' <summary>
        ''' A link can be locked only if it is Standard and both end nodes implement
        ''' ILogicLockObject and are locked; LockObject checks this before setting the flag.
        ''' </summary>
        Private Function CanLock() As Boolean

            If _linkType <> GraphLinkType.Standard Then
                Return False
            End If

            If NodeLocked(Me.FromNode) AndAlso NodeLocked(Me.ToNode) Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Nodes that don't implement ILogicLockObject count as unlocked.
        ''' </summary>
        Private Function NodeLocked(ByVal node As IGoNode) As Boolean
            If TypeOf node Is ILogicLockObject AndAlso CType(node, ILogicLockObject).IsLocked Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Runs only when the document shows lock status. It reuses the MidLabel image if there is
        ''' one, otherwise creates one, and sets the locked or unlocked embedded image according to
        ''' IsLocked. It then makes the label unselectable and redraws. The document must implement
        ''' ILogicDocument, and callers wrap this with SkipsUndoManager so the label change is not
        ''' undoable.
        ''' </summary>
        Private Sub ShowLockStatus()
            If CType(Document, ILogicDocument).LogicDocumentShowLockStatus Then

                Dim LockLabel As GoImage
                If MidLabel IsNot Nothing Then
                    LockLabel = CType(MidLabel, GoImage)
                Else
                    LockLabel = New GoImage
                End If

                If IsLocked Then
                    LockLabel.Image = Basler.Utilities.ResourceUtilities.GetEmbeddedImage("Locked.gif")
                Else
                    LockLabel.Image = Basler.Utilities.ResourceUtilities.GetEmbeddedImage("UnLocked.gif")
                End If

                LockLabel.Selectable = False
                MidLabel = LockLabel
                Me.InvalidateViews()
                _isLockStatusVisible = True
            End If
        End Sub

#End Region

#Region "Setup Link for Connect/Disconnect items"

        ''' <summary>
        ''' An orthogonal link needs more than six points, because removal takes two and keeps two
        ''' at each end; a plain link needs more than two, so that an interior point exists.
        ''' </summary>
        Private Function CanRemoveSegment() As Boolean
            If Orthogonal Then
                Return Me.RealLink.PointsCount > 6
            End If

            Return Me.RealLink.PointsCount > 2
        End Function

        ''' <summary>
        ''' Non-invisible links, including Connector and AutoLogic, accept any BaseInputPort except
        ''' an InvisibleInputPort, and also accept an AutoLinkingPort; Invisible links accept only
        ''' an InvisibleInputPort.
        ''' </summary>
        Private Function CheckInputPortType(ByVal port As GoPort) As Boolean
            If _linkType <> GraphLinkType.Invisible Then
                'Check for Standard Link Input Port
                If (TypeOf port Is BaseInputPort AndAlso Not TypeOf port Is InvisibleInputPort) OrElse TypeOf port Is AutoLinkingPort Then
                    Return True
                End If
            Else
                'Check for Invisible Link Input Port
                If TypeOf port Is InvisibleInputPort Then
                    Return True
                End If
            End If

            Return False
        End Function

        ''' <summary>
        ''' Output counterpart of CheckInputPortType, without the AutoLinkingPort exception.
        ''' </summary>
        Private Function CheckOutputPortType(ByVal port As GoPort) As Boolean
            If _linkType <> GraphLinkType.Invisible Then
                'Check for Standard Link OutputPort
                If TypeOf port Is BaseOutputPort AndAlso Not TypeOf port Is InvisibleOutputPort Then
                    Return True
                End If
            Else
                'Check for Invisible Link OutputPort
                If TypeOf port Is InvisibleOutputPort Then
                    Return True
                End If
            End If

            Return False
        End Function

#End Region

    End Class

#End Region

End Namespace
