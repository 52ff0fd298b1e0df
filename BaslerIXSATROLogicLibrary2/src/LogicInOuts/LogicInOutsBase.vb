' Builds and runs a diagram node for a single logic point: a coloured box with inner text and
' title lines above it, one visible port, and optionally a hidden port on the opposite side.
' Derived classes supply the colour, the port direction, the mnemonic and the texts; Initialize
' copies the point data, then SetupLogicInOut draws every child and restores part IDs, lock state,
' BPI and position from an optional XML node. SaveObjectState writes the visible port first and
' the hidden port last, which is the order SetupLogicInOut reads them back through FirstChild and
' LastChild. In simulation mode the node holds a boolean state, repaints its box and ports in the
' document's logic colours, and pushes that state onto its destination links. Every part is
' reached through FindChild by a fixed child name ("LogicBlock", "InnerText", "InputPort",
' "OutputPort", "InvisiblePort", "TestInfo", "TitleLineN"), so drawing, state and save code all
' depend on those names staying in step.
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Microsoft.VisualBasic.CompilerServices
Imports Northwoods.Go
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Linq
Imports System.Xml
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData


Namespace LogicInOuts
  ''' <summary>
  ''' Abstract base for logic input and output points; HasInputPort decides the direction, so a node
  ''' has either a visible input port on the left or a visible output port on the right, never both.
  ''' </summary>
  <Serializable()> _
  Friend MustInherit Class LogicInOutsBase
    Inherits BaslerGoNode
    Implements IGoObjectRefresh
    Implements ISimulationObject
    Implements IXMLSaveState


    ''' <summary>
    ''' Normal fill of the box when the node is enabled and when simulation mode is left; disabled
    ''' nodes are filled DimGray instead.
    ''' </summary>
    Protected MustOverride ReadOnly Property BoxColor() As Color
    ''' <summary>
    ''' True builds a left-hand InputPort; False builds a right-hand OutputPort. This choice also
    ''' decides which port receives the BPI, which port is saved first and what InPortQuantity
    ''' reports.
    ''' </summary>
    Protected MustOverride ReadOnly Property HasInputPort() As Boolean
    ''' <summary>
    ''' When True, SetupLogicInOut adds a hidden diamond port on the side opposite the visible port,
    ''' and the visible port's marker is then not flagged as an entry or exit port.
    ''' </summary>
    Public MustOverride ReadOnly Property HasInvisibleConnectingPort() As Boolean
    ''' <summary>
    ''' Stored in the NodeMarker, saved as the integer "Type" attribute, and compared with
    ''' CtrlRelayInput to decide whether a portless node can act as a clickable simulation input.
    ''' </summary>
    Protected MustOverride ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
    Public MustOverride ReadOnly Property LogicCompMnemonicText() As String
    ''' <summary>
    ''' Called once from Initialize, and its result sizes the box width in SetupNode.
    ''' </summary>
    Protected MustOverride Function GetInsideText() As String
    ''' <summary>
    ''' Called once from Initialize before SetupLogicInOut, because SetupNode reads TitleLines to
    ''' widen the box and draw the titles.
    ''' </summary>
    Protected MustOverride Function GetTitleLines() As String()
    Protected MustOverride Function GetToolTipText() As String
    '**********************************************************************************************************
    Private _binaryPointIndex As Integer = -1

    ''' <summary>
    ''' The setter stores the value and copies it onto the visible port and its PortMarker. During
    ''' Initialize it runs before any port exists, so only the field is set; SetupLogicInOut later
    ''' copies the field into the new port markers. The hidden port is not updated here.
    ''' </summary>
    Public Property BinaryPointIndex() As Integer
      Get
        Return _binaryPointIndex
      End Get
      Set(ByVal value As Integer)
        _binaryPointIndex = value
        If HasInputPort Then
          Dim _ip As InputPort = DirectCast(FindChild("InputPort"), InputPort)
          If _ip IsNot Nothing Then
            _ip.BinaryPointIndex = value
            ' The visible ports built by DrawInput and DrawOutput always carry a PortMarker as
            ' UserObject, so this cast holds for them.
            DirectCast(_ip.UserObject, BaslerMarkers.PortMarker).BinaryPointIndex = value
          End If
        Else
          Dim _op As OutputPort = DirectCast(FindChild("OutputPort"), OutputPort)
          If _op IsNot Nothing Then
            _op.BinaryPointIndex = value
            DirectCast(_op.UserObject, BaslerMarkers.PortMarker).BinaryPointIndex = value
          End If
        End If
      End Set
    End Property

    ''' <summary>
    ''' Starts at 20 scaled units and changes only through the LogicBoxMinHeight setter;
    ''' MakeLogicBlock reads it when it creates the box.
    ''' </summary>
    Private _boxHeight As Single = DiagramScaler.GetScaledValue(20)
    Public ReadOnly Property BoxHeight() As Single
      Get
        Return _boxHeight
      End Get
    End Property

    ''' <summary>
    ''' Starts at 50 scaled units and is recomputed by SetupNode before the box is created.
    ''' </summary>
    Private _boxWidth As Single = DiagramScaler.GetScaledValue(50)
    Public ReadOnly Property BoxWidth() As Single
      Get
        Return _boxWidth
      End Get
    End Property

    '**********************************************************************************************************
    Protected _description As String
    ''' <summary>
    ''' Raw description of the point. When HasUserDescription is set it is the source of the
    ''' user-setting key and the template that RefreshUserStrings turns into the visible text.
    ''' </summary>
    Protected ReadOnly Property Description() As String
      Get
        Return _description
      End Get
    End Property

    Private _HasUserDescription As Boolean
    Protected Property HasUserDescription() As Boolean
      Get
        Return _HasUserDescription
      End Get
      Set(ByVal value As Boolean)
        _HasUserDescription = value
      End Set
    End Property

    '**********************************************************************************************************
    Public ReadOnly Property InputPortID() As Integer
      Get
        ' Returns -1 when the node has no input port, for example when it only has an output port.
        Dim _port As GoPort = DirectCast(FindChild("InputPort"), GoPort)
        If _port IsNot Nothing Then
          Return _port.PartID
        Else
          Return -1
        End If
      End Get
    End Property
    '**********************************************************************************************************
    Public ReadOnly Property InvisiblePortPartID() As Integer
      Get
        Dim _partID As Integer
        ' Returns -1 when the node is built without a hidden port.
        If HasInvisibleConnectingPort Then
          _partID = (DirectCast(FindChild("InvisiblePort"), GoPort)).PartID
        Else
          _partID = -1
        End If
        Return _partID
      End Get
    End Property
    '**********************************************************************************************************

    Private _logicBoxMinHeight As Single = DiagramScaler.GetScaledValue(20)
    ''' <summary>
    ''' Setting the minimum height also sets the current box height, so a later MakeLogicBlock draws
    ''' the box at this height.
    ''' </summary>
    Protected Property LogicBoxMinHeight() As Single
      Get
        Return _logicBoxMinHeight
      End Get
      Set(ByVal value As Single)
        _logicBoxMinHeight = value
        _boxHeight = value
      End Set
    End Property

    Private _LogicBoxMinWidth As Single = DiagramScaler.GetScaledValue(50)
    ''' <summary>
    ''' SetupNode raises this to the widest bold title line, and RefreshInsideText uses it as the
    ''' lower limit when the box is resized for new text.
    ''' </summary>
    Protected Property LogicBoxMinWidth() As Single
      Get
        Return _LogicBoxMinWidth
      End Get
      Set(ByVal value As Single)
        _LogicBoxMinWidth = value
      End Set
    End Property
    '**********************************************************************************************************
    Public ReadOnly Property OutputPortID() As Integer
      Get
        Dim _port As GoPort = DirectCast(FindChild("OutputPort"), GoPort)
        If _port IsNot Nothing Then
          Return _port.PartID
        Else
          Return -1
        End If
      End Get
    End Property
    '**********************************************************************************************************
    Protected _pointName As String
    Public ReadOnly Property PointName() As String
      Get
        Return _pointName
      End Get
    End Property
    '**********************************************************************************************************
    Private Const _PORTHEIGHT As Single = 9
    ''' <summary>
    ''' Ports are 9 by 9 units before scaling and are centred vertically on the box.
    ''' </summary>
    Public ReadOnly Property PortHeight() As Single
      Get
        Return DiagramScaler.GetScaledValue(_PORTHEIGHT)
      End Get
    End Property
    '**********************************************************************************************************
    Private Const _PORTWIDTH As Single = 9
    Public ReadOnly Property PortWidth() As Single
      Get
        Return DiagramScaler.GetScaledValue(_PORTWIDTH)
      End Get
    End Property
    '**********************************************************************************************************
    Private _TitleLines As String()
    Protected Property TitleLines() As String()
      Get
        Return _TitleLines
      End Get
      Set(ByVal value As String())
        _TitleLines = value
      End Set
    End Property

    '**********************************************************************************************************
    Public Overrides Function GetKeyData() As String
      ' The point name is the node's key.
      Return PointName
    End Function
    '**********************************************************************************************************
    Public Overrides Function GetToolTip(ByVal view As GoView) As String
      ' Each disabled reason has its own localised message (looked up through MLString with an
      ' English fallback) naming the point; only an enabled node shows the ToolTipText set in
      ' Initialize.
      If Me.EnabledStatus = LogicHelpers.EnabledStatusEnum.Disabled Then
        Return String.Format(MLString.ml_string(404, "The {0} logic point is no longer a valid object for use in logic diagrams."), PointName)
      ElseIf Me.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
        Return String.Format(MLString.ml_string(405, "The {0} logic point is disabled by the current device settings."), PointName)
      ElseIf Me.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
        Return String.Format(MLString.ml_string(406, "The {0} logic point is disabled by the current device style number."), PointName)
      ElseIf Me.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Then
        Return String.Format(MLString.ml_string(407, "The {0} logic point is disabled by the current embedded firmware selection."), PointName)
      End If
      Return ToolTipText
    End Function
    '**********************************************************************************************************
    Public Overrides ReadOnly Property InPortQuantity() As Integer
      Get
        ' Matches HasInputPort: 1 when the left-hand input port exists, otherwise 0.
        If HasInputPort Then
          Return 1
        Else
          Return 0
        End If
      End Get
    End Property
    '**********************************************************************************************************
    Public Overrides ReadOnly Property IsLockable() As Boolean
      Get
        Return True
      End Get
    End Property
    '**********************************************************************************************************
    Public Overrides ReadOnly Property OutPortQuantity() As Integer
      Get
        ' Always 0 here, so DrawOutput creates its OutputPort with the multiple-links flag False.
        Return 0
      End Get
    End Property
    '**********************************************************************************************************
    Public Overrides Function OnDoubleClick(ByVal evt As Northwoods.Go.GoInputEventArgs, view As GoView) As Boolean
      ' Acts only in simulation mode on a node that UpdateSimlationMode marked as a logic input.
      ' _logicState is not changed here; instead a LogicInputStateChanged notification is raised
      ' that carries the toggled value as 1 or 0, together with the point name. Returning True
      ' reports that the double click was handled.
      Dim _retVal As Boolean
      _retVal = False
      If SimulationMode AndAlso _isLogicInputNode Then
        _retVal = True
        Dim newLogicState As Boolean = Not _logicState
        Me.Changed(Basler.IXSATRO.LogicLibrary2.BaslerGoObjects.BaslerSubHints.LogicInputStateChanged, 0, 0, Nothing, If(newLogicState, 1, 0), PointName, Nothing)
      End If
      Return _retVal
    End Function
    '**********************************************************************************************************
    Protected Overrides Sub UpdateNodeEnabledStatus(ByVal onGoPalette As Boolean)
      ' The fill shows enabled (BoxColor) or not (DimGray), and the status marker gives the
      ' reason: yellow for device settings, red for every other disabled reason, and none when
      ' enabled.
      Dim _logicBox As GoRectangle = DirectCast(FindChild("LogicBlock"), GoRectangle)
      If EnabledStatus = LogicHelpers.EnabledStatusEnum.Enabled Then
        _logicBox.Brush = New SolidBrush(Me.BoxColor)
      Else
        _logicBox.Brush = New SolidBrush(Color.DimGray)
      End If
      If EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
        LogicHelpers.InsertStatusMarker(Me, _logicBox, Color.Yellow)
      ElseIf EnabledStatus = LogicHelpers.EnabledStatusEnum.Enabled Then
        LogicHelpers.RemoveStatusMarker(Me)
      Else
        LogicHelpers.InsertStatusMarker(Me, _logicBox, Color.Red)
      End If
    End Sub
    '**********************************************************************************************************
    Public Overridable Sub GetUserChangeableSettings(list As System.Collections.Generic.List(Of LogicLibraryUserSetting), logicUserSettings As Basler.IXSATRO.LogicLibrary2.DeviceData.LogicUserSettings) Implements IGoObjectRefresh.GetUserChangeableSettings
      ' Adds one entry only for points whose description is user editable; the key taken from the
      ' description selects which entry of logicUserSettings supplies the setting name and the
      ' combo-box flag.
      If HasUserDescription Then
        Dim this As LogicLibraryUserSetting
        this = New LogicLibraryUserSetting()
        Dim key = Description.GetLogicStringID()
        this.SettingName = logicUserSettings(key).UserSettingName
        this.IsComboBoxString = logicUserSettings(key).IsComboBoxString
        list.Add(this)
      End If
    End Sub
    '**********************************************************************************************************
    Public Overridable Sub RefreshTestInfo(Optional removeTestInfo As Boolean = False) Implements IGoObjectRefresh.RefreshTestInfo
    End Sub

    '**********************************************************************************************************
    Public Overridable Sub RefreshUserStrings(logicUserSettings As LogicUserSettings) Implements IGoObjectRefresh.RefreshUserStrings
      ' The text refresh is hidden from the undo manager so it does not show up as a user edit.
      ' The previous flag is restored in Finally even when the replacement throws, and in that
      ' case the box shows "Error - " followed by the point name.
      If HasUserDescription Then
        Dim _skipMgr As Boolean = MyBase.Document.SkipsUndoManager
        MyBase.Document.SkipsUndoManager = True
        Try
          RefreshInsideText(Description.ReplaceLogicStringID(logicUserSettings))
        Catch ex As System.Exception
          RefreshInsideText(String.Format("Error - {0}", _pointName))
        Finally
          MyBase.Document.SkipsUndoManager = _skipMgr
        End Try
      End If
    End Sub

#Region "Simulation Mode"

    ''' <summary>
    ''' True fills the whole box with the state colour; False colours only the box outline, leaving
    ''' the fill as it was.
    ''' </summary>
    Protected Overridable ReadOnly Property ShowLogicStateOnNode As Boolean
      Get
        Return True
      End Get
    End Property

    Protected Overridable ReadOnly Property UserChangeableLogicState As Boolean
      Get
        Return True
      End Get
    End Property

    'logic state for this node
    Private _logicState As Boolean
    Protected Overridable ReadOnly Property LogicState As Boolean
      Get
        Return _logicState
      End Get
    End Property


    'Simulation mode flag
    Private _simulationMode As Boolean
    ''' <summary>
    ''' Every set, even to the same value, reruns UpdateSimlationMode, which resets the per-session
    ''' flags and reloads the colours.
    ''' </summary>
    Public Overridable Property SimulationMode() As Boolean Implements ISimulationObject.SimulationMode
      Get
        Return _simulationMode
      End Get
      Set(ByVal value As Boolean)
        _simulationMode = value
        UpdateSimlationMode()
      End Set
    End Property

    ''' <summary>
    ''' False until the first input update of a simulation session; it forces that first update to
    ''' repaint even when the state is unchanged. UpdateSimlationMode clears it each time simulation
    ''' starts.
    ''' </summary>
    Private _inputPortInitialized As Boolean

    ''' <summary>
    ''' Ignored outside simulation mode. For example, just after simulation starts, _logicState is
    ''' False and a False update still repaints the node because _inputPortInitialized is False; a
    ''' second False update does nothing.
    ''' </summary>
    Public Overridable Sub InputPortLogicStateChanged(inputName As String, newLogicState As Boolean) Implements ISimulationObject.InputPortLogicStateChanged
      If SimulationMode Then
        If (LogicState <> newLogicState OrElse _inputPortInitialized = False) Then
          _inputPortInitialized = True
          _logicState = newLogicState
          UpdateObjectsLogicState()
        End If
      End If
    End Sub

    Private _outputPortsProcessed As Boolean
    ''' <summary>
    ''' Runs its body at most once per simulation session and only for nodes without an input port.
    ''' The shared dictionary is keyed by point name, so every node with the same name gets one
    ''' common starting state; the first node to find its name missing adds it as False. The
    ''' processed flag is set even for nodes with an input port.
    ''' </summary>
    Public Sub InitializeOutputPorts(inputStates As Dictionary(Of String, Boolean)) Implements ISimulationObject.InitializeOutputPorts
      If (_outputPortsProcessed = False AndAlso Me.HasInputPort = False) Then
        If (inputStates.ContainsKey(Me.PointName)) Then
          _logicState = inputStates.Item(Me.PointName)
        Else
          _logicState = False
          inputStates.Add(Me.PointName, _logicState)
        End If
        Me.LogicStateChange()
      End If
      _outputPortsProcessed = True
    End Sub


    Public Sub ProcessNode() Implements ISimulationObject.ProcessNode
    End Sub
    '**********************************************************************************************************
    Public Sub UpdateLogicState(ByVal newLogicState As Boolean)
      ' Ignored outside simulation mode; in simulation it stores the state and repaints and
      ' propagates it through LogicStateChange.
      If SimulationMode Then
        _logicState = newLogicState
        LogicStateChange()
      End If
    End Sub

    ''' <summary>
    ''' Repaints first, then copies the state onto every link in DestinationLinks; each of those
    ''' links is expected to be a GraphLink.
    ''' </summary>
    Protected Overridable Sub LogicStateChange()
      If SimulationMode Then
        UpdateObjectsLogicState()
        For Each _linkedTo As BaslerGoObjects.GraphLink In DestinationLinks
          _linkedTo.LogicState = LogicState
        Next
      End If
    End Sub

    ''' <summary>
    ''' Picks _logic1Color or _logic0Color (ARGB integers read from the document when simulation
    ''' started) and applies it to the box and to whichever visible port exists. The hidden port is
    ''' never recoloured. New brushes and pens are created on every call.
    ''' </summary>
    Private Sub UpdateObjectsLogicState()
      Dim _logicBox As GoRectangle = DirectCast(FindChild("LogicBlock"), GoRectangle)
      Dim _inputPort = TryCast(FindChild("InputPort"), InputPort)
      Dim _outputPort = TryCast(FindChild("OutputPort"), OutputPort)
      If LogicState Then
        If ShowLogicStateOnNode Then
          _logicBox.Brush = New SolidBrush(Color.FromArgb(_logic1Color))
        Else
          _logicBox.Pen = New Pen(Color.FromArgb(_logic1Color))
        End If
        If _inputPort IsNot Nothing Then
          _inputPort.Brush = New SolidBrush(Color.FromArgb(_logic1Color))
          _inputPort.Pen = New Pen(Color.FromArgb(_logic1Color))
        End If
        If _outputPort IsNot Nothing Then
          _outputPort.Brush = New SolidBrush(Color.FromArgb(_logic1Color))
          _outputPort.Pen = New Pen(Color.FromArgb(_logic1Color))
        End If
      Else
        If ShowLogicStateOnNode Then
          _logicBox.Brush = New SolidBrush(Color.FromArgb(_logic0Color))
        Else
          _logicBox.Pen = New Pen(Color.FromArgb(_logic0Color))
        End If
        If _inputPort IsNot Nothing Then
          _inputPort.Brush = New SolidBrush(Color.FromArgb(_logic0Color))
          _inputPort.Pen = New Pen(Color.FromArgb(_logic0Color))
        End If
        If _outputPort IsNot Nothing Then
          _outputPort.Brush = New SolidBrush(Color.FromArgb(_logic0Color))
          _outputPort.Pen = New Pen(Color.FromArgb(_logic0Color))
        End If
      End If
    End Sub


    ''' <summary>
    ''' Passes the mode down to the input port, or else to the hidden port if that one is a
    ''' BaseInputPort. A node with neither kind of port counts as a clickable logic input only when
    ''' it has at least one link and is not a CtrlRelayInput, and that flag is recalculated only on
    ''' this branch.
    ''' </summary>
    Private Sub UpdateSimlationMode()
      Dim _module As BaslerGoObjects.BaseInputPort = Nothing
      If HasInputPort Then
        _module = TryCast(FindChild("InputPort"), BaslerGoObjects.BaseInputPort)
        If _module IsNot Nothing Then _module.SimulationMode = SimulationMode
      ElseIf HasInvisibleConnectingPort Then
        _module = TryCast(FindChild("InvisiblePort"), BaslerGoObjects.BaseInputPort)
        If _module IsNot Nothing Then _module.SimulationMode = SimulationMode
      ElseIf HasInputPort = False AndAlso HasInvisibleConnectingPort = False AndAlso Me.LogicCompMnemonic <> BaslerMarkers.LogicComponentMnemonics.CtrlRelayInput Then
        _isLogicInputNode = Links.Count > 0
      End If

      Dim _textObject As GoText = DirectCast(FindChild("InnerText"), GoText)

      ' Starting simulation clears both per-session flags, so the next InputPortLogicStateChanged
      ' and InitializeOutputPorts calls act again, and caches the document's colours used by
      ' UpdateObjectsLogicState.
      If SimulationMode = True Then
        _inputPortInitialized = False
        _outputPortsProcessed = False
        Dim _doc As BaslerGoDocument = DirectCast(Me.Document, BaslerGoDocument)
        _logic0Color = _doc.Logic0Color
        _logic1Color = _doc.Logic1Color
        If ShowLogicStateOnNode Then _textObject.TextColor = Color.FromArgb(_doc.TextColor)
      Else
        ' Leaving simulation restores the drawing colours: black text, BoxColor fill, black
        ' outline, and a black output port if there is one. The input port's look is left to the
        ' SimulationMode value passed to it above.
        Dim _shape As GoShape = DirectCast(DirectCast(Me.FindChild("LogicBlock"), GoRectangle), GoShape)
        Dim _op As OutputPort = TryCast(FindChild("OutputPort"), OutputPort)
        _textObject.TextColor = System.Drawing.Color.Black
        _shape.Brush = New SolidBrush(Me.BoxColor)
        _shape.Pen = Pens.Black
        If _op IsNot Nothing Then
          _op.Brush = Brushes.Black
          _op.Pen = Pens.Black
        End If
      End If
    End Sub

    ''' <summary>
    ''' Set only in UpdateSimlationMode and read by OnDoubleClick to allow toggling.
    ''' </summary>
    Private _isLogicInputNode As Boolean
    ''' <summary>
    ''' ARGB values copied from the BaslerGoDocument each time simulation starts.
    ''' </summary>
    Private _logic0Color As Integer
    Private _logic1Color As Integer

#End Region

#Region "IXMLSaveState Interface Implementation"

    ''' <summary>
    ''' Writes a Node element holding the integer mnemonic from the NodeMarker user object, the
    ''' point name, part ID, lock flag, the BPI only when the device supplies one, and the position
    ''' converted back with GetSaveValue. The visible port is written first and the hidden port
    ''' last, matching the FirstChild and LastChild reads in SetupLogicInOut. testMode adds readable
    ''' type names and link counts.
    ''' </summary>
    Public Overridable Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional testMode As Boolean = False) Implements IXMLSaveState.SaveObjectState
      xmlWriter.WriteStartElement("Node")
      ' UserObject is the NodeMarker assigned in SetupLogicInOut.
      Dim _nodeMarker As NodeMarker = UserObject
      xmlWriter.WriteAttributeString("Type", CInt(_nodeMarker.LogicCompMnemonic).ToString())
      If testMode Then xmlWriter.WriteAttributeString("TypeName", Me.LogicCompMnemonicText)
      xmlWriter.WriteAttributeString("PointName", _pointName)
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
      xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))
      If Me.HasBPIFromDevice Then
        xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(BinaryPointIndex))
      End If
      xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Left)))
      xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(DiagramScaler.GetSaveValue(Top)))
      Dim _port As GoPort
      If HasInputPort Then
        _port = DirectCast(Me.FindChild("InputPort"), GoPort)
      Else
        _port = DirectCast(Me.FindChild("OutputPort"), GoPort)
      End If
      xmlWriter.WriteStartElement("Port")
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(_port.PartID))
      If testMode Then xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(_port.LinksCount))
      xmlWriter.WriteEndElement()

      If Me.HasInvisibleConnectingPort Then
        xmlWriter.WriteStartElement("Port")
        _port = DirectCast(Me.FindChild("InvisiblePort"), GoPort)
        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(_port.PartID))
        If testMode Then xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(_port.LinksCount))
        xmlWriter.WriteEndElement()
      End If
      'end of Node
      xmlWriter.WriteEndElement()
    End Sub

#End Region

    ''' <summary>
    ''' Creates a hidden, non-selectable 8-point label 15 units tall just below the node. With an
    ''' input port on the left it is shifted right by one port width so it lines up with the box. It
    ''' is registered as "TestInfo" so RemoveTestInfoLabel can find it.
    ''' </summary>
    Protected Sub AddTestInfoLabel()
      Dim _textToolTip As New BaslerGoText
      With _textToolTip
        If HasInputPort Then
          .Bounds = New RectangleF(Me.Left + Me.PortWidth, (Me.Top + Me.Height), Me.Width, 15)
        Else
          .Bounds = New RectangleF(Me.Left, (Me.Top + Me.Height), Me.Width, 15)
        End If
        .Alignment = GoObject.BottomLeft
        .FontSize = 8
        .Visible = False
        .Selectable = False
      End With
      Me.Add(_textToolTip)
      Me.AddChildName("TestInfo", _textToolTip)
    End Sub

    ''' <summary>
    ''' The "LogicBlock" child must already exist because the port is placed from its bounds. A part
    ''' ID of -1 is used for a new port that was not loaded from XML.
    ''' </summary>
    Protected Sub DrawInput(ByVal inputPortMarker As PortMarker, Optional ByVal portPartID As Integer = -1)
      Dim _logicBoxRectangle As System.Drawing.RectangleF = DirectCast(Me.FindChild("LogicBlock"), GoRectangle).Bounds
      Dim _inputPort As New BaslerGoObjects.InputPort(True, False)
      With _inputPort
        .PartID = portPartID
        .BinaryPointIndex = Me.BinaryPointIndex
        .UserObject = inputPortMarker
      End With

      'place input port
      Dim _inputPortPosition As Drawing.RectangleF = GetInputPortPosition(_logicBoxRectangle)
      _inputPort.Bounds = _inputPortPosition
      Me.Add(_inputPort)
      Me.AddChildName("InputPort", _inputPort)

    End Sub

    ''' <summary>
    ''' Builds a hidden diamond port at the input position. It is registered as "InvisiblePort", the
    ''' same name DrawInvisibleOutput uses, and SetupLogicInOut creates only one of the two per
    ''' node.
    ''' </summary>
    Protected Sub DrawInvisibleInput(ByVal inputPortMarker As PortMarker, Optional ByVal portPartID As Integer = -1)
      Dim _logicBoxRectangle As RectangleF = DirectCast(Me.FindChild("LogicBlock"), GoRectangle).Bounds
      Dim _inputPort As New BaslerGoObjects.InvisibleInputPort(False)
      With _inputPort
        .PartID = portPartID
        .UserObject = inputPortMarker
        .Style = GoPortStyle.Diamond
        .Brush = Brushes.Azure
        .Visible = False
      End With

      'place input port
      Dim _inputPortPosition As Drawing.RectangleF = GetInputPortPosition(_logicBoxRectangle)
      _inputPort.Bounds = _inputPortPosition
      Me.Add(_inputPort)
      Me.AddChildName("InvisiblePort", _inputPort)

    End Sub

    ''' <summary>
    ''' Builds the hidden diamond port at the output position, on the right edge of the box, for
    ''' nodes whose visible port is an input.
    ''' </summary>
    Protected Sub DrawInvisibleOutput(ByVal outputPortMarker As PortMarker, Optional ByVal portPartID As Integer = -1)
      Dim _logicBoxRectangle As RectangleF = DirectCast(Me.FindChild("LogicBlock"), GoRectangle).Bounds
      Dim _outputPort As New BaslerGoObjects.InvisibleOutputPort(False)
      With _outputPort
        .PartID = portPartID
        .UserObject = outputPortMarker
        .Style = GoPortStyle.Diamond
        .Brush = Brushes.Azure
        .Visible = False
      End With

      'place output port
      Dim _outputPortPosition As Drawing.RectangleF = GetOutputPortPosition(_logicBoxRectangle)
      _outputPort.Bounds = _outputPortPosition
      Me.Add(_outputPort)
      Me.AddChildName("InvisiblePort", _outputPort)

    End Sub

    ''' <summary>
    ''' The multiple flag follows OutPortQuantity, which is 0 in this class, so unless a derived
    ''' class overrides it the output port is built with False.
    ''' </summary>
    Protected Sub DrawOutput(ByVal outputPortMarker As PortMarker, Optional ByVal portPartID As Integer = -1)
      Dim _multiple As Boolean
      If (OutPortQuantity > 0) Then
        _multiple = True
      Else
        _multiple = False
      End If

      Dim _logicBoxRectangle As RectangleF = DirectCast(Me.FindChild("LogicBlock"), GoRectangle).Bounds

      Dim _outputPort As New BaslerGoObjects.OutputPort(_multiple)
      With _outputPort
        .PartID = portPartID
        .BinaryPointIndex = Me.BinaryPointIndex
        .UserObject = outputPortMarker
      End With

      'place output port
      Dim _outputPortPosition As Drawing.RectangleF = GetOutputPortPosition(_logicBoxRectangle)
      _outputPort.Bounds = _outputPortPosition
      Me.Add(_outputPort)
      Me.AddChildName("OutputPort", _outputPort)
    End Sub

    ''' <summary>
    ''' The order matters: TitleLines and the BPI must be set before SetupLogicInOut, because
    ''' SetupNode draws the titles and the port markers copy the BPI. Initialize passes no marker,
    ''' so a new NodeMarker is always created. InitializeComplete runs after every child exists.
    ''' </summary>
    Protected Overridable Sub Initialize(ByVal logicVariable As DeviceData.DeviceLogicVariables.DeviceLogicVariable, Optional ByVal node As XmlNode = Nothing)
      _pointName = logicVariable.PointName
      _description = logicVariable.Description
      Me.BinaryPointIndex = logicVariable.BinaryPointIndex
      Me.HasUserDescription = logicVariable.HasUserDescription
      Me.ToolTipText = GetToolTipText()
      Me.TitleLines = GetTitleLines()
      Me.SetupLogicInOut(GetInsideText(), logicVariable.EnabledStatus, node, Nothing)
      InitializeComplete()
    End Sub

    ''' <summary>
    ''' Hook that runs after the node is fully built; empty here.
    ''' </summary>
    Protected Overridable Sub InitializeComplete()
    End Sub

    ''' <summary>
    ''' Does nothing when there is no inner text or the text is unchanged. Otherwise the box width
    ''' becomes the larger of LogicBoxMinWidth and the measured text width plus 10 scaled units, the
    ''' right-hand output port follows the new right edge, and the text keeps a 5-unit margin on
    ''' each side. The box height and the hidden port are not changed.
    ''' </summary>
    Protected Sub RefreshInsideText(newText As String)
      Dim _text As GoText = DirectCast(Me.FindChild("InnerText"), GoText)
      If _text Is Nothing Then
      Else
        If newText = _text.Text Then
        Else

          Dim _newWidth As Single = LogicBoxMinWidth
          Dim _textTest As New GoText
          With _textTest
            .FontSize = 8
            .Text = newText
          End With
          ' Example at scale 1: a minimum width of 50 and text measuring 70 give a box 80 wide and
          ' text 70 wide; text measuring 30 leaves the box at 50.
          If _textTest.Width + DiagramScaler.GetScaledValue(10) > _newWidth Then
            _newWidth = _textTest.Width + DiagramScaler.GetScaledValue(10)
          End If

          Dim _logicBox As GoRectangle = DirectCast(Me.FindChild("LogicBlock"), GoRectangle)
          _logicBox.Width = _newWidth

          Dim _outputPort As OutputPort
          If Me.HasInputPort Then
          Else
            _outputPort = DirectCast(Me.FindChild("OutputPort"), OutputPort)
            If _outputPort IsNot Nothing Then
              _outputPort.Left = _logicBox.Left + _newWidth
            End If
          End If
          _text.Text = newText
          _text.Width = _newWidth - DiagramScaler.GetScaledValue(10)
        End If
      End If
    End Sub

    ''' <summary>
    ''' Does nothing if no test label was added.
    ''' </summary>
    Protected Sub RemoveTestInfoLabel()
      Dim _testInfoLabel As GoObject = Me.FindChild("TestInfo")
      If _testInfoLabel Is Nothing Then Exit Sub
      Me.Remove(_testInfoLabel)
      Me.RemoveChildName("TestInfo")
    End Sub

    ''' <summary>
    ''' With an XML node, the part ID and lock state are restored, and the BPI is applied only when
    ''' the attribute is present. The node marker is created from the mnemonic and point name unless
    ''' the caller supplies one. The box, text and titles are drawn next, then the visible port and
    ''' the optional hidden port, and only after that are the position, enabled status and lock
    ''' image applied.
    ''' </summary>
    Protected Sub SetupLogicInOut(ByVal insideText As String, ByVal status As LogicHelpers.EnabledStatusEnum, Optional ByVal node As XmlNode = Nothing, Optional marker As NodeMarker = Nothing)
      If node IsNot Nothing Then
        PartID = GetAttribute_Integer(node, "PartID", -1)
        SetIsLocked(GetAttribute_Boolean(node, "Locked", False))
        Dim _bpi As Integer = GetAttribute_Integer(node, "BPI", -1)
        If _bpi <> -1 Then
          BinaryPointIndex = _bpi
        End If
      End If
      ' add node marker
      If marker Is Nothing Then
        marker = New NodeMarker
        With marker
          .LogicCompMnemonic = Me.LogicCompMnemonic
          .Name = _pointName
        End With
        UserObject = marker
      Else
        UserObject = marker
      End If
      SetupNode(TitleLines, insideText, BoxColor)

      If HasInputPort Then
        Dim _portPartID As Integer = -1
        Dim _inputPortMarker As New PortMarker
        With _inputPortMarker
          .Name = "Input"
          ' The visible input is flagged as an exit port only on nodes without a hidden port.
          If HasInvisibleConnectingPort = False Then
            .ExitPort = True
          End If
        End With
        ' add input port

        If node IsNot Nothing Then
          ' The first Port child written by SaveObjectState belongs to the visible port; -1 is
          ' used when the attribute is missing.
          _portPartID = GetAttribute_Integer(node.FirstChild, "PartID", -1)
        End If
        _inputPortMarker.BinaryPointIndex = BinaryPointIndex
        DrawInput(_inputPortMarker, _portPartID)
      Else
        Dim _portPartID As Integer = -1
        Dim _outputPortMarker As New PortMarker
        With _outputPortMarker
          .Name = "Output"
          ' The visible output is flagged as an entry port only on nodes without a hidden port.
          If HasInvisibleConnectingPort = False Then
            .EntryPort = True
          End If
        End With
        ' add output port
        If node IsNot Nothing Then
          _portPartID = GetAttribute_Integer(node.FirstChild, "PartID", -1)
        End If
        _outputPortMarker.BinaryPointIndex = BinaryPointIndex
        DrawOutput(_outputPortMarker, _portPartID)
      End If

      If HasInvisibleConnectingPort Then
        If HasInputPort Then
          Dim _portPartID As Integer = -1
          Dim _outputPortMarker As New PortMarker
          With _outputPortMarker
            .Name = "InvisibleOutput"
          End With
          ' add output port
          If node IsNot Nothing Then
            ' The hidden port was saved last, so its part ID is read from the last child element.
            _portPartID = GetAttribute_Integer(node.LastChild, "PartID", -1)
          End If
          _outputPortMarker.BinaryPointIndex = BinaryPointIndex
          DrawInvisibleOutput(_outputPortMarker, _portPartID)
        Else
          Dim _portPartID As Integer = -1
          Dim _inputPortMarker As New PortMarker
          With _inputPortMarker
            .Name = "InvisibleInput"
          End With
          ' add input port
          If node IsNot Nothing Then
            _portPartID = GetAttribute_Integer(node.LastChild, "PartID", -1)
          End If
          _inputPortMarker.BinaryPointIndex = BinaryPointIndex
          DrawInvisibleInput(_inputPortMarker, _portPartID)
        End If
      End If

      If node IsNot Nothing Then
        ' Saved coordinates are unscaled, so they are scaled here, the reverse of GetSaveValue in
        ' SaveObjectState; a missing attribute places the node at 0.
        Me.Left = DiagramScaler.GetScaledValue(GetAttribute_Single(node, "X", 0))
        Me.Top = DiagramScaler.GetScaledValue(GetAttribute_Single(node, "Y", 0))
      End If
      SetEnabledStatus(status, False)
      InsertLockImage()
    End Sub

    ''' <summary>
    ''' The text is fixed-size and narrower than the box by 10 scaled units, starting 5 in. It is
    ''' centred vertically, with 2 added for the box's top offset; for a 20-high box and a 12-high
    ''' text, Y = 2 + 10 - 6 = 6.
    ''' </summary>
    Private Sub DrawInsideText(ByVal insideText As String)
      Dim _logicBoxRectangle As RectangleF = DirectCast(Me.FindChild("LogicBlock"), GoRectangle).Bounds
      'add inside text object
      Dim _text As New GoText
      With _text
        .FontSize = 8
        .Text = insideText
        .Selectable = False
        .AutoRescales = False
        .AutoResizes = False
        .Width = _logicBoxRectangle.Width - DiagramScaler.GetScaledValue(10)
        .Alignment = GoObject.Middle
      End With

      Dim _textPosition As New PointF()
      _textPosition.X = DiagramScaler.GetScaledValue(5)
      _textPosition.Y = DiagramScaler.GetScaledValue(2) + ((_logicBoxRectangle.Height / 2) - (_text.Height / 2))

      _text.Position = _textPosition
      Me.Add(_text)
      Me.AddChildName("InnerText", _text)
    End Sub

    Private Sub DrawTitleLine(ByVal whichLine As Integer, ByVal titleLine As String)
      'draw title
      Dim _logicBoxPosition As PointF = DirectCast(Me.FindChild("LogicBlock"), GoRectangle).Position

      Dim _title As New GoText
      With _title
        .FontSize = 8
        .Bold = True
        .Text = titleLine
      End With

      Dim _titlePosition As New PointF()
      _titlePosition.X = _logicBoxPosition.X
      _titlePosition.Y = -((_title.Height * whichLine))

      _title.Position = _titlePosition
      _title.Selectable = False
      Me.Add(_title)
      Me.AddChildName(String.Format("TitleLine{0}", whichLine), _title)
    End Sub

    ''' <summary>
    ''' Numbers the lines in reverse, so the first array entry goes highest. For three lines,
    ''' lines(0) becomes TitleLine3 at the top and lines(2) becomes TitleLine1 just above the box.
    ''' </summary>
    Private Sub DrawTitleLines(ByVal lines As String())
      Dim _linesCount As Integer = lines.GetLength(0)
      For _lineNumber As Integer = 0 To _linesCount - 1
        DrawTitleLine((_linesCount - _lineNumber), lines(_lineNumber))
      Next
    End Sub

    ''' <summary>
    ''' Places the port just left of the box and centred vertically; at scale 1, a box at Y 2 that
    ''' is 20 high gives a port at X -9, Y 2 + 10 - 4.5 = 7.5.
    ''' </summary>
    Private Function GetInputPortPosition(ByVal logicBoxRectangle As RectangleF) As RectangleF
      Dim _inputPortPosition As New System.Drawing.RectangleF
      With _inputPortPosition
        .X = logicBoxRectangle.X - PortWidth
        .Y = logicBoxRectangle.Y + (logicBoxRectangle.Height / 2) - (PortHeight / 2)
        .Height = PortHeight
        .Width = PortWidth
      End With

      Return _inputPortPosition
    End Function

    ''' <summary>
    ''' Same vertical centring as the input port, with the port starting at the box's right edge.
    ''' </summary>
    Private Function GetOutputPortPosition(ByVal boxRectangle As RectangleF) As RectangleF
      Dim _outputPortPosition As New RectangleF
      With _outputPortPosition
        .X = boxRectangle.X + boxRectangle.Width
        .Y = boxRectangle.Y + (boxRectangle.Height / 2) - (PortHeight / 2)
        .Height = PortHeight
        .Width = PortWidth
      End With

      Return _outputPortPosition
    End Function

    ''' <summary>
    ''' Does nothing on nodes built without a hidden port.
    ''' </summary>
    Private Sub HideInvisiblePort()
      If HasInvisibleConnectingPort = False Then Exit Sub
      Dim _port As GoPort = DirectCast(Me.FindChild("InvisiblePort"), GoPort)
      If _port IsNot Nothing Then _port.Visible = False
    End Sub

    ''' <summary>
    ''' The box uses _boxWidth and _boxHeight, so SetupNode must set the width before calling this.
    ''' It sits at Left 0, Top 2, which the text and title positions allow for, and it is not
    ''' selectable.
    ''' </summary>
    Private Sub MakeLogicBlock(ByVal blockColor As Color)
      Dim _logicBox As New GoRectangle()
      With _logicBox
        .Left = 0
        .Top = 2
        .Width = _boxWidth
        .Height = _boxHeight
        .Brush = New SolidBrush(blockColor)
        .Selectable = False
      End With
      Me.Add(_logicBox)
      Me.AddChildName("LogicBlock", _logicBox)
    End Sub

    ''' <summary>
    ''' Widens LogicBoxMinWidth to the widest bold title, then sizes the box to the larger of that
    ''' minimum and the inside text plus 10. For example, titles measuring 62 and 40 with a minimum
    ''' of 50 raise the minimum to 62, and inside text measuring 30 (40 with padding) leaves the box
    ''' at 62. The Nothing check reads TitleLines while the loop reads title; SetupLogicInOut passes
    ''' TitleLines as title.
    ''' </summary>
    Private Sub SetupNode(ByVal title As String(), ByVal insideText As String, ByVal blockColor As Color)
      Dim _textTest As New GoText
      With _textTest
        .FontSize = 8
        .Bold = True
      End With

      If TitleLines IsNot Nothing Then
        For _lineNumber As Integer = 0 To title.GetLength(0) - 1
          _textTest.Text = title(_lineNumber)
          If _textTest.Width > LogicBoxMinWidth Then
            LogicBoxMinWidth = _textTest.Width
          End If
        Next
      End If

      _textTest.Bold = False
      _textTest.Text = insideText
      If _textTest.Width + DiagramScaler.GetScaledValue(10) > LogicBoxMinWidth Then
        _boxWidth = _textTest.Width + DiagramScaler.GetScaledValue(10)
      Else
        _boxWidth = LogicBoxMinWidth
      End If

      ' The box must be created before the text and titles, because both read its bounds by name.
      MakeLogicBlock(blockColor)
      DrawInsideText(insideText)
      If TitleLines IsNot Nothing Then DrawTitleLines(title)

    End Sub

  End Class
End Namespace
