' Base class for diagram nodes that each stand for one logic point, shown as a coloured box with
' one visible port: an input port on the left when HasInputPort, otherwise an output port on the
' right. Initialize copies the point's data, asks the subclass for its tooltip, title lines and
' inside text, then hands off to SetupLogicInOut. SetupLogicInOut sizes and draws the box, text
' and ports, and restores saved IDs, lock state, BPI and position when given an XML node. Later
' methods find the parts again by the names given to AddChildName, so drawing must come first.
' SaveObjectState writes the same attributes and Port order that SetupLogicInOut reads back.
Imports System.Drawing
Imports System.Xml
Imports System.Xml.XPath
Imports Northwoods.Go

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Namespace LogicInOuts
    <Serializable()> _
    Public MustInherit Class LogicInOutsBase
        Inherits BaslerGoNode
        Implements IGoObjectRefresh, IXMLSaveState

#Region "Member Variables"
        ''' <summary>
        ''' -1 means no index has been set. SetupLogicInOut also treats a BPI attribute of -1 as
        ''' absent, so a saved -1 never overwrites the value set by Initialize.
        ''' </summary>
        Private _binaryPointIndex As Int32 = -1
        Private _boxHeight As Single = 20.0F
        ''' <summary>
        ''' Default width only; SetupNode recomputes _boxWidth from the title and inside text before
        ''' the box is drawn.
        ''' </summary>
        Private _boxWidth As Single = 50.0F
        Protected _description As String
        ''' <summary>
        ''' Gates both GetUserChangeableSettings and RefreshUserStrings; when False, neither one
        ''' touches the user description list.
        ''' </summary>
        Private _hasUserDescription As Boolean
        Private _logicBoxMinHeight As Single = 20.0F
        ''' <summary>
        ''' SetupNode may raise this to the width of the widest bold title line. From then on it
        ''' acts as the floor for every later box width.
        ''' </summary>
        Private _logicBoxMinWidth As Single = 50.0F
        Protected _pointName As String
        Private _portHeight As Single = 9.0F
        ''' <summary>
        ''' Port size places the ports half outside the box. It also shifts the test label right on
        ''' input nodes.
        ''' </summary>
        Private _portWidth As Single = 9.0F
        ''' <summary>
        ''' Title lines are drawn above the box. Nothing stays in this array: the box keeps its full
        ''' width but draws no title lines.
        ''' </summary>
        Private _titleLines() As String
#End Region ' Member Variables

#Region "Properties"
        Protected MustOverride ReadOnly Property BoxColor() As Color
        Protected MustOverride ReadOnly Property HasInputPort() As Boolean
        Public MustOverride ReadOnly Property HasInvisibleConnectingPort() As Boolean
        Protected MustOverride ReadOnly Property LogicCompMnemonic() As LogicComponentMnemonics
        Public MustOverride ReadOnly Property LogicCompMnemonicText() As String
        ''' <summary>
        ''' The setter pushes the value to whichever visible port exists. Initialize sets it before
        ''' any port is drawn; DrawInput and DrawOutput then copy the stored value onto the new
        ''' port.
        ''' </summary>
        Public Overloads Property BinaryPointIndex() As Int32
            Get
                Return _binaryPointIndex
            End Get
            Set(ByVal Value As Int32)
                _binaryPointIndex = Value
                If HasInputPort Then
                    Dim inPort As InputPort = CType(FindChild("InputPort"), InputPort)
                    If inPort IsNot Nothing Then
                        inPort.BinaryPointIndex = Value
                    End If
                Else
                    Dim outPort As OutputPort = CType(FindChild("OutputPort"), OutputPort)
                    If outPort IsNot Nothing Then
                        outPort.BinaryPointIndex = Value
                    End If
                End If
            End Set
        End Property
        Public ReadOnly Property BoxHeight() As Single
            Get
                Return _boxHeight
            End Get
        End Property
        Public ReadOnly Property BoxWidth() As Single
            Get
                Return _boxWidth
            End Get
        End Property
        ''' <summary>
        ''' Copied from the logic variable item in Initialize and not changed anywhere in this
        ''' class.
        ''' </summary>
        Protected ReadOnly Property Description() As String
            Get
                Return _description
            End Get
        End Property
        Protected Property HasUserDescriptions() As Boolean
            Get
                Return _hasUserDescription
            End Get
            Set(ByVal Value As Boolean)
                _hasUserDescription = Value
            End Set
        End Property
        Public ReadOnly Property InputPortID() As Int32
            Get
                Dim port As GoPort = CType(FindChild("InputPort"), GoPort)
                If (port IsNot Nothing) Then
                    Return port.PartID
                Else
                    Return -1
                End If
            End Get
        End Property
        ''' <summary>
        ''' Returns -1 when the node has no invisible port. Otherwise it returns the PartID of the
        ''' child registered as "InvisiblePort" by DrawInvisibleInput or DrawInvisibleOutput.
        ''' </summary>
        Public ReadOnly Property InvisiblePortPartID() As Int32
            Get
                If HasInvisibleConnectingPort Then
                    Dim invisiblePort As GoPort = CType(FindChild("InvisiblePort"), GoPort)
                    Return invisiblePort.PartID
                Else
                    Return -1
                End If
            End Get
        End Property
        ''' <summary>
        ''' Setting the minimum height also sets the current box height, so it only affects the
        ''' drawn box if it is set before MakeLogicBlock runs.
        ''' </summary>
        Protected Property LogicBoxMinHeight() As Single
            Get
                Return _logicBoxMinHeight
            End Get
            Set(ByVal Value As Single)
                _logicBoxMinHeight = Value
                _boxHeight = Value
            End Set
        End Property
        ''' <summary>
        ''' Unlike the height setter, this does not change _boxWidth. SetupNode and
        ''' RefreshInsideText derive the width from this minimum when they run.
        ''' </summary>
        Protected Property LogicBoxMinWidth() As Single
            Get
                Return _logicBoxMinWidth
            End Get
            Set(ByVal Value As Single)
                _logicBoxMinWidth = Value
            End Set
        End Property
        Public ReadOnly Property OutputPortID() As Int32
            Get
                Dim port As GoPort = CType(FindChild("OutputPort"), GoPort)
                If (port IsNot Nothing) Then
                    Return port.PartID
                Else
                    Return -1
                End If
            End Get
        End Property
        Public ReadOnly Property PointName() As String
            Get
                Return _pointName
            End Get
        End Property
        Public ReadOnly Property PortHeight() As Single
            Get
                Return _portHeight
            End Get
        End Property
        Public ReadOnly Property PortWidth() As Single
            Get
                Return _portWidth
            End Get
        End Property
        Protected Property TitleLines() As String()
            Get
                Return _titleLines
            End Get
            Set(ByVal Value() As String)
                _titleLines = Value
            End Set
        End Property
        ''' <summary>
        ''' The point name serves as the node's key.
        ''' </summary>
        Public Overrides Function GetKeyData() As String
            Return PointName
        End Function
        ''' <summary>
        ''' Each of the four disabled states gives a message naming the point, built from
        ''' MLString.ml_string text. Enabled, or any other status, falls back to the base tooltip
        ''' that Initialize set from GetToolTipText.
        ''' </summary>
        Public Overrides Function GetToolTip(ByVal view As Northwoods.Go.GoView) As String
            If (EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled) Then
                Return String.Format(MLString.ml_string(541, "The {0} logic point is no longer a valid object for use in logic diagrams."), PointName)
            ElseIf (EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings) Then
                Return String.Format(MLString.ml_string(470, "The {0} logic point is disabled by the current device settings."), PointName)
            ElseIf (EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber) Then
                Return String.Format(MLString.ml_string(479, "The {0} logic point is disabled by the current device style number."), PointName)
            ElseIf (EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue) Then
                Return String.Format(MLString.ml_string(471, "The {0} logic point is disabled by the current embedded firmware selection."), PointName)
            Else
                Return MyBase.ToolTipText
            End If
        End Function
        ''' <summary>
        ''' Counts the single input port only for input-side nodes. Output-side nodes report 0 here.
        ''' </summary>
        Public Overrides ReadOnly Property InPortQuantity() As Int32
            Get
                If HasInputPort Then
                    Return 1
                Else
                    Return 0
                End If
            End Get
        End Property
        Public Overrides ReadOnly Property IsLockable() As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Reports zero. DrawOutput reads this to pick the OutputPort constructor argument, so a
        ''' subclass that overrides it changes how its output port is built.
        ''' </summary>
        Public Overrides ReadOnly Property OutPortQuantity() As Int32
            Get
                Return 0
            End Get
        End Property
        ''' <summary>
        ''' Two independent choices. The fill is DimGray for any non-enabled state and BoxColor when
        ''' enabled. The marker is yellow only for DisabledByDeviceSettings, removed when Enabled,
        ''' and red for every other status.
        ''' </summary>
        Protected Overrides Sub UpdateNodeEnabledStatus(ByVal onGoPalette As Boolean)
            Dim logicBox As GoRectangle = CType(Me.FindChild("LogicBlock"), GoRectangle)

            If (EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.Enabled) Then
                logicBox.Brush = New System.Drawing.SolidBrush(Color.DimGray)
            Else
                logicBox.Brush = New System.Drawing.SolidBrush(Me.BoxColor)
            End If

            If EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then
                LogicHelpers.InsertStatusMarker(Me, logicBox, Color.Yellow)
            ElseIf EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.Enabled Then
                LogicHelpers.RemoveStatusMarker(Me)
            Else
                LogicHelpers.InsertStatusMarker(Me, logicBox, Color.Red)
            End If
        End Sub

#End Region ' Properties

#Region "Public Methods/Functions"
        ''' <summary>
        ''' Adds at most one setting, and only for points with user-changeable descriptions. Name
        ''' and combo-box flag come from the description entry keyed by _pointName.
        ''' </summary>
        Public Overridable Sub GetUserChangeableSettings(ByVal list As List(Of LogicLibraryUserSetting), _
                                                         ByVal logicDescriptions As LogicDescriptionList) _
        Implements IGoObjectRefresh.GetUserChangeableSettings
            If (_hasUserDescription) Then
                Dim logicSetting As LogicLibraryUserSetting = New LogicLibraryUserSetting
                logicSetting.SettingName = logicDescriptions.Item(_pointName).SettingName
                logicSetting.IsComboBoxString = logicDescriptions.Item(_pointName).IsComboBoxString
                list.Add(logicSetting)
            End If
        End Sub
        ''' <summary>
        ''' Builds a label of part IDs and a tooltip of the BPI. Example: node 12, visible port 13,
        ''' invisible port 14 and BPI 5 give label "12, 13, 14" and tooltip "BPI:5". With
        ''' removeTestInfo the label is deleted and the invisible port hidden again.
        ''' </summary>
        Public Sub RefreshTestInfo(Optional ByVal removeTestInfo As Boolean = False) Implements IGoObjectRefresh.RefreshTestInfo
            ' Holds the document's previous SkipsUndoManager value. The Finally block restores it,
            ' so these display-only changes are never recorded as undoable edits.
            Dim IsUndoStackEnabled As Boolean = Me.Document.SkipsUndoManager
            Me.Document.SkipsUndoManager = True
            Try

                ' Updates stay suspended while children are added or changed. The flag is set back
                ' to False at the end of the Try block.
                Me.SuspendsUpdates = True
                If removeTestInfo Then
                    RemoveTestInfoLabel()
                    HideInvisiblePort()
                Else
                    Dim testLabel As BaslerGoText = CType(FindChild("TestInfo"), BaslerGoText)
                    ' AddTestInfoLabel creates the label hidden; it is looked up again so the rest
                    ' of the method works on the instance just added.
                    If testLabel Is Nothing Then
                        AddTestInfoLabel()
                        testLabel = CType(FindChild("TestInfo"), BaslerGoText)
                    End If
                    Dim labelText As New System.Text.StringBuilder
                    Dim tip As New System.Text.StringBuilder
                    labelText.Append(Me.PartID.ToString)
                    tip.Append("BPI:")
                    If HasInputPort Then
                        Dim inPort As InputPort = CType(FindChild("InputPort"), InputPort)
                        If inPort IsNot Nothing Then
                            labelText.Append(", ")
                            labelText.Append(inPort.PartID.ToString)
                            ' Only one port index is ever appended, so the tooltip still ends in
                            ' ":" here and no separator is added.
                            If tip.Chars(tip.Length - 1) <> ":" Then
                                tip.Append(", ")
                            End If
                            tip.Append(inPort.BinaryPointIndex.ToString)
                        End If
                    Else
                        Dim outPort As OutputPort = CType(FindChild("OutputPort"), OutputPort)
                        If outPort IsNot Nothing Then
                            labelText.Append(", ")
                            labelText.Append(outPort.PartID.ToString)
                            If tip.Chars(tip.Length - 1) <> ":" Then
                                tip.Append(", ")
                            End If
                            tip.Append(outPort.BinaryPointIndex.ToString)
                        End If
                    End If
                    If HasInvisibleConnectingPort Then
                        Dim invPort As GoPort = CType(FindChild("InvisiblePort"), GoPort)
                        If invPort IsNot Nothing Then
                            ' The hidden connecting port is shown only while test info is on.
                            ' HideInvisiblePort hides it again when the info is removed.
                            invPort.Visible = True
                            labelText.Append(", ")
                            labelText.Append(invPort.PartID.ToString)
                        End If
                    End If
                    testLabel.Text = labelText.ToString
                    testLabel.ToolTipText = tip.ToString
                    testLabel.Visible = True
                End If
                Me.SuspendsUpdates = False
            Catch ex As Exception

            Finally
                Me.Document.SkipsUndoManager = IsUndoStackEnabled
            End Try
        End Sub
        ''' <summary>
        ''' Only for points with user descriptions. The inside text becomes the entry for
        ''' _pointName. If the lookup or the redraw throws, the text becomes "Error - " plus the
        ''' point name. Undo recording is skipped and then restored, as in RefreshTestInfo.
        ''' </summary>
        Public Overridable Sub RefreshUserStrings(ByVal logicDesciptions As LogicDescriptionList) _
        Implements IGoObjectRefresh.RefreshUserStrings
            If (_hasUserDescription) Then
                Dim IsUndoStackEnabled As Boolean = Me.Document.SkipsUndoManager
                Me.Document.SkipsUndoManager = True
                Try

                    RefreshInsideText(logicDesciptions.Item(_pointName).Description)
                Catch ex As Exception
                    RefreshInsideText(String.Format("Error - {0}", _pointName))
                Finally
                    Me.Document.SkipsUndoManager = IsUndoStackEnabled
                End Try
            End If
        End Sub
        ''' <summary>
        ''' Writes one Node element, then a Port for the visible port, then a second Port for the
        ''' invisible port if one exists. SetupLogicInOut reads the visible port from FirstChild and
        ''' the invisible one from LastChild, so this order must hold. testMode adds TypeName and
        ''' PortLinks.
        ''' </summary>
        Public Overridable Sub SaveObjectState(ByVal xmlWriter As XmlWriter, _
                                                ByVal Optional testMode As Boolean = False) Implements IXMLSaveState.SaveObjectState
            xmlWriter.WriteStartElement("Node")
            Dim marker As NodeMarker = CType(Me.UserObject, NodeMarker)
            ' Type is taken from the NodeMarker stored in UserObject by SetupLogicInOut, not from
            ' the LogicCompMnemonic property. It is written as the enum's integer value.
            xmlWriter.WriteAttributeString("Type", CInt(marker.LogicCompMnemonic).ToString)
            If testMode Then
                xmlWriter.WriteAttributeString("TypeName", Me.LogicCompMnemonicText)
            End If
            xmlWriter.WriteAttributeString("PointName", _pointName)
            xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(Me.PartID))
            xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(Me.IsLocked))
            ' When BPI is left out, reloading keeps the index supplied by the logic variable item,
            ' because the -1 default is ignored.
            If HasBPIFromDevice Then
                xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(Me.BinaryPointIndex))
            End If
            xmlWriter.WriteAttributeString("X", XmlConvert.ToString(Me.Left))
            xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(Me.Top))
            ' Same port choice as SetupLogicInOut: the input port for input-side nodes, otherwise
            ' the output port.
            Dim port As GoPort
            If HasInputPort Then
                port = CType(FindChild("InputPort"), GoPort)
            Else
                port = CType(FindChild("OutputPort"), GoPort)
            End If
            xmlWriter.WriteStartElement("Port")
            xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
            If testMode Then
                xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
            End If
            xmlWriter.WriteEndElement()
            If HasInvisibleConnectingPort Then
                xmlWriter.WriteStartElement("Port")
                port = CType(FindChild("InvisiblePort"), GoPort)
                xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
                If testMode Then
                    xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
                End If
                xmlWriter.WriteEndElement()
            End If
            xmlWriter.WriteEndElement()
        End Sub
#End Region ' Public Methods/Functions

#Region "Protected Methods/Functions"

        Protected MustOverride Function GetInsideText() As String
        Protected MustOverride Function GetTitleLines() As String()
        Protected MustOverride Function GetToolTipText() As String
        ''' <summary>
        ''' LogicBlock must already exist, because the port is placed from its bounds. The port is
        ''' registered as "InputPort", the name used by the BinaryPointIndex setter, InputPortID,
        ''' RefreshTestInfo and SaveObjectState.
        ''' </summary>
        Protected Sub DrawInput(ByVal inputPortMarker As InputPortMarker, Optional ByVal partId As Int32 = -1)
            Dim logicBlock As GoRectangle = CType(FindChild("LogicBlock"), GoRectangle)
            Dim rect As RectangleF = logicBlock.Bounds
            Dim inport As InputPort = New InputPort(True, False)
            inport.PartID = partId
            inport.BinaryPointIndex = BinaryPointIndex
            inport.UserObject = inputPortMarker
            inport.Bounds = GetInputPortPosition(rect)
            Add(inport)
            AddChildName("InputPort", inport)
        End Sub
        ''' <summary>
        ''' Same left-side position as a visible input port would take, but drawn as a hidden Azure
        ''' diamond. It is registered as "InvisiblePort" so test mode can show it.
        ''' </summary>
        Protected Sub DrawInvisibleInput(ByVal inputPortMarker As InputPortMarker, Optional ByVal partId As Int32 = -1)
            Dim logicBlock As GoRectangle = CType(FindChild("LogicBlock"), GoRectangle)
            Dim rect As RectangleF = logicBlock.Bounds
            Dim invPort As InvisibleInputPort = New InvisibleInputPort(False)
            invPort.PartID = partId
            invPort.UserObject = inputPortMarker
            invPort.Style = GoPortStyle.Diamond
            invPort.Brush = Brushes.Azure
            invPort.Visible = False
            invPort.Bounds = GetInputPortPosition(rect)
            Add(invPort)
            AddChildName("InvisiblePort", invPort)
        End Sub
        ''' <summary>
        ''' Mirrors DrawInvisibleInput on the right edge. It is used for input-side nodes whose
        ''' hidden connector sits opposite their visible port.
        ''' </summary>
        Protected Sub DrawInvisibleOutput(ByVal outputPortMarker As OutputPortMarker, Optional ByVal partId As Int32 = -1)
            Dim logicBlock As GoRectangle = CType(FindChild("LogicBlock"), GoRectangle)
            Dim rect As RectangleF = logicBlock.Bounds
            Dim invPort As InvisibleOutputPort = New InvisibleOutputPort(False)
            invPort.PartID = partId
            invPort.UserObject = outputPortMarker
            invPort.Style = GoPortStyle.Diamond
            invPort.Brush = Brushes.Azure
            invPort.Visible = False
            invPort.Bounds = GetOutputPortPosition(rect)
            Add(invPort)
            AddChildName("InvisiblePort", invPort)
        End Sub
        ''' <summary>
        ''' The port's constructor argument depends on OutPortQuantity. It is registered as
        ''' "OutputPort" so RefreshInsideText can move it when the box width changes.
        ''' </summary>
        Protected Sub DrawOutput(ByVal outputPortMarker As OutputPortMarker, Optional ByVal partId As Int32 = -1)
            Dim enabled As Boolean
            If OutPortQuantity > 0 Then
                enabled = True
            Else
                enabled = False
            End If
            Dim logicBlock As GoRectangle = CType(FindChild("LogicBlock"), GoRectangle)
            Dim rect As RectangleF = logicBlock.Bounds
            Dim outport As OutputPort = New OutputPort(enabled)
            outport.PartID = partId
            outport.BinaryPointIndex = Me.BinaryPointIndex
            outport.UserObject = outputPortMarker
            outport.Bounds = GetOutputPortPosition(rect)
            Add(outport)
            AddChildName("OutputPort", outport)
        End Sub
        ''' <summary>
        ''' Order matters. Point name, BinaryPointIndex and title lines must be set before
        ''' SetupLogicInOut, which reads them to build the marker, ports and title text.
        ''' InitializeComplete runs last, after every part is drawn.
        ''' </summary>
        Protected Overridable Sub Initialize(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, _
                                    ByVal Optional node As XmlNode = Nothing)
            Me._pointName = logicVariableItem.PointName
            Me._description = logicVariableItem.Description
            Me.BinaryPointIndex = logicVariableItem.BinaryPointIndex
            Me.HasUserDescriptions = logicVariableItem.UserChangeableDescription
            MyBase.ToolTipText = GetToolTipText()
            _titleLines = GetTitleLines()
            Me.SetupLogicInOut(GetInsideText, logicVariableItem.EnabledStatus, node)
            InitializeComplete()
        End Sub
        ''' <summary>
        ''' Empty hook for subclasses to run once the node is fully drawn.
        ''' </summary>
        Protected Overridable Sub InitializeComplete()

        End Sub
        ''' <summary>
        ''' Does nothing if InnerText is missing or the text is unchanged. The width is the larger
        ''' of the minimum and the text width plus 10. Example: minimum 50 and text measuring 62
        ''' give a box of 72 and an inner text width of 62.
        ''' </summary>
        Protected Sub RefreshInsideText(ByVal newText As String)
            Dim logicBox As GoRectangle
            Dim innerText As GoText = New GoText
            innerText = CType(FindChild("InnerText"), GoText)
            If innerText IsNot Nothing Then
                Dim oldText As String = innerText.Text
                If newText = oldText Then
                    Return
                End If
                Dim boxWidth As Single = Me._logicBoxMinWidth
                Dim testText As GoText = New GoText With {
                                        .FontSize = 8.0F,
                                        .Text = newText}
                ' The 10 units of padding match DrawInsideText, which starts the text 5 units in
                ' and makes it 10 narrower than the box.
                If testText.Width + 10.0! > boxWidth Then
                    boxWidth = testText.Width + 10.0!
                End If
                logicBox = CType(FindChild("LogicBlock"), GoRectangle)
                logicBox.Width = boxWidth
                ' Only an output port sits on the box's right edge and has to follow the new
                ' width. An input port sits left of the box and stays put.
                If Not HasInputPort Then
                    Dim outPort As OutputPort = DirectCast(FindChild("OutputPort"), OutputPort)
                    If outPort IsNot Nothing Then
                        outPort.Left = logicBox.Left + boxWidth
                    End If
                End If
                With innerText
                    .Text = newText
                    .Width = boxWidth - 10.0!
                End With
            End If
        End Sub
        ''' <summary>
        ''' Restores PartID, lock and BPI from the XML node when one is given. It draws the box
        ''' before the ports, because port positions come from the box bounds. Position, enabled
        ''' status and the lock image are applied last, once every child exists.
        ''' </summary>
        Protected Sub SetupLogicInOut(ByVal insideText As String, _
                                    ByVal status As LogicHelpers.LogicElementEnabledStatusEnum, _
                                    ByVal Optional node As XmlNode = Nothing, _
                                    ByVal Optional nodeMarker As NodeMarker = Nothing)
            If (node IsNot Nothing) Then
                Me.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                Me.SetIsLocked(XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False))
                Dim bpi As Int32 = XMLLogicFileRoutines.GetAttribute_Integer(node, "BPI", -1)
                If bpi <> -1 Then
                    Me.BinaryPointIndex = bpi
                End If
            End If
            ' Creates a marker from the node's own mnemonic and point name unless the caller
            ' supplies one.
            If nodeMarker Is Nothing Then
                nodeMarker = New BaslerMarkers.NodeMarker
                nodeMarker.LogicCompMnemonic = LogicCompMnemonic
                nodeMarker.Name = PointName
                Me.UserObject = nodeMarker
            Else
                Me.UserObject = nodeMarker
            End If
            SetupNode(_titleLines, insideText, Me.BoxColor)
            If Me.HasInputPort Then
                Dim inputPartid As Int32 = -1
                Dim inputMarker As New InputPortMarker With {.Name = "Input"}
                With inputMarker
                    ' The ExitPort flag (EntryPort on the output side) is set only when the node
                    ' has no hidden connecting port.
                    If Not Me.HasInvisibleConnectingPort Then
                        .ExitPort = True
                    End If
                    If node IsNot Nothing Then
                        ' The visible port's saved PartID comes from the first child element,
                        ' matching the order written by SaveObjectState. It defaults to -1 when
                        ' absent.
                        Dim inputNode As XmlNode = node.FirstChild
                        inputPartid = XMLLogicFileRoutines.GetAttribute_Integer(inputNode, "PartID", -1)
                    End If
                    .BinaryPointIndex = Me.BinaryPointIndex
                    DrawInput(inputMarker, inputPartid)
                End With
            Else
                Dim outputPartId As Int32 = -1
                Dim outputMarker As New OutputPortMarker With {.Name = "Output"}
                With outputMarker
                    If Not Me.HasInvisibleConnectingPort Then
                        .EntryPort = True
                    End If
                    If node IsNot Nothing Then
                        Dim outputModeNode As XmlNode = node.FirstChild
                        outputPartId = XMLLogicFileRoutines.GetAttribute_Integer(outputModeNode, "PartID", -1)
                    End If
                    .BinaryPointIndex = Me.BinaryPointIndex
                    DrawOutput(outputMarker, outputPartId)
                End With
            End If
            ' The hidden port goes on the side opposite the visible one. Input nodes get an
            ' invisible output and output nodes an invisible input. Its PartID is read from the
            ' node's last child.
            If Me.HasInvisibleConnectingPort Then
                If Me.HasInputPort Then
                    Dim invOutputPartID As Int32 = -1
                    Dim invOutputMarker As New OutputPortMarker With {.Name = "InvisibleOutput"}
                    With invOutputMarker
                        If node IsNot Nothing Then
                            Dim invOutputNode As XmlNode = node.LastChild
                            invOutputPartID = XMLLogicFileRoutines.GetAttribute_Integer(invOutputNode, "PartID", -1)
                        End If
                        .BinaryPointIndex = Me.BinaryPointIndex
                        DrawInvisibleOutput(invOutputMarker, invOutputPartID)
                    End With
                Else
                    Dim invInputPartid As Int32 = -1
                    Dim invputMarker As New InputPortMarker With {.Name = "InvisibleInput"}
                    With invputMarker
                        If node IsNot Nothing Then
                            Dim inputNode As XmlNode = node.LastChild
                            invInputPartid = XMLLogicFileRoutines.GetAttribute_Integer(inputNode, "PartID", -1)
                        End If
                        .BinaryPointIndex = Me.BinaryPointIndex
                        DrawInvisibleInput(invputMarker, invInputPartid)
                    End With
                End If
            End If
            ' Position is applied after all children are built. Missing X or Y attributes default
            ' to 0.
            If (node IsNot Nothing) Then
                Me.Left = XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0.0F)
                Me.Top = XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0.0F)
            End If
            Me.SetEnabledStatus(status, False)
            Me.InsertLockImage()
        End Sub
#End Region ' Protected Methods/Functions

#Region "Private Methods/Functions"
        ''' <summary>
        ''' Places a 15-unit-high label just below the node. On input nodes it is shifted right by
        ''' the port width, since the input port sticks out to the left. It stays hidden until
        ''' RefreshTestInfo fills it.
        ''' </summary>
        Private Sub AddTestInfoLabel()
            Dim testInfoLabel As BaslerGoText = New BaslerGoText
            With testInfoLabel
                If Me.HasInputPort Then
                    .Bounds = New RectangleF(Me.Left + Me._portWidth, Me.Top + Me.Height, Me.Width, 15.0F)
                Else
                    .Bounds = New RectangleF(Me.Left, Me.Top + Me.Height, Me.Width, 15.0F)
                End If
                .Alignment = GoObject.BottomLeft
                .FontSize = 8.0F
                .Visible = False
                .Selectable = False
            End With
            Me.Add(testInfoLabel)
            AddChildName("TestInfo", testInfoLabel)
        End Sub
        ''' <summary>
        ''' Centres the text vertically in the box. The extra 2 matches the box's Top of 2. Example:
        ''' box height 20 and text height 12 give Y = 2 + 10 - 6 = 6. Auto-resizing is off, so the
        ''' width stays fixed at the box width minus 10.
        ''' </summary>
        Private Sub DrawInsideText(ByVal insideText As String)
            Dim rect As RectangleF = CType(FindChild("LogicBlock"), GoRectangle).Bounds
            Dim innerText As New GoText With {
                            .FontSize = 8.0F,
                            .Text = insideText,
                            .Selectable = False,
                            .AutoRescales = False}
            With innerText
                .AutoResizes = False
                .Width = rect.Width - 10.0F
                .Alignment = GoObject.Middle
            End With
            Dim loc As PointF
            loc.Y = 2.0F + (rect.Height / 2.0F - innerText.Height / 2.0F)
            loc.X = 5.0F
            innerText.Position = loc
            Me.Add(innerText)
            AddChildName("InnerText", innerText)
        End Sub
        ''' <summary>
        ''' Stacks lines upward from the node origin: line n goes at Y = -(text height * n). Each is
        ''' registered as "TitleLine" plus its number.
        ''' </summary>
        Private Sub DrawTitleLine(ByVal whichLine As Int32, ByVal titleLine As String)
            Dim logicLocation As PointF = CType(FindChild("LogicBlock"), GoRectangle).Position
            Dim textLine As New GoText With {
                        .FontSize = 8.0F,
                        .Bold = True,
                        .Text = titleLine}
            Dim loc As PointF
            loc.X = logicLocation.X
            loc.Y = -(textLine.Height * whichLine)
            textLine.Position = loc
            textLine.Selectable = False
            Me.Add(textLine)
            AddChildName(String.Format("TitleLine{0}", whichLine), textLine)
        End Sub
        ''' <summary>
        ''' The order is reversed so the first entry is highest. With three lines, entry 0 becomes
        ''' TitleLine3 at -3h, and the last becomes TitleLine1 directly above the box.
        ''' </summary>
        Private Sub DrawTitleLines(ByVal titleLines() As String)
            Dim lines As Int32 = titleLines.GetLength(0)
            For ctr As Int32 = 0 To lines - 1
                DrawTitleLine(lines - ctr, titleLines(ctr))
            Next
        End Sub
        ''' <summary>
        ''' The port sits just left of the box, centred vertically. Example: a box at (0,2) sized
        ''' 50x20 with a 9x9 port gives X = -9 and Y = 2 + 10 - 4.5 = 7.5.
        ''' </summary>
        Private Function GetInputPortPosition(ByVal logicBoxRectangle As RectangleF) As RectangleF
            Dim pos As RectangleF = New RectangleF
            With pos
                .X = logicBoxRectangle.X - _portWidth
                .Y = logicBoxRectangle.Y + logicBoxRectangle.Height / 2 - (_portHeight / 2)
                .Height = _portHeight
                .Width = _portWidth
            End With
            Return pos
        End Function
        ''' <summary>
        ''' The port sits against the right edge, centred vertically. With the same 50x20 box at
        ''' (0,2), X = 50 and Y = 7.5.
        ''' </summary>
        Private Function GetOutputPortPosition(ByVal boxRectangle As RectangleF) As RectangleF
            Dim pos As RectangleF = New RectangleF
            With pos
                .X = boxRectangle.X + boxRectangle.Width
                .Y = boxRectangle.Y + boxRectangle.Height / 2 - (_portHeight / 2)
                .Height = _portHeight
                .Width = _portWidth
            End With
            Return pos
        End Function
        Private Sub HideInvisiblePort()
            If HasInvisibleConnectingPort Then
                Dim invPort As GoPort = CType(FindChild("InvisiblePort"), GoPort)
                If invPort IsNot Nothing Then
                    invPort.Visible = False
                End If
            End If
        End Sub
        ''' <summary>
        ''' The box is drawn at (0,2) with the current _boxWidth and _boxHeight. Every later port
        ''' and text position is derived from its bounds.
        ''' </summary>
        Private Sub MakeLogicBlock(ByVal boxColor As Color)
            Dim logicBlock As GoRectangle
            logicBlock = New GoRectangle With _
                            {
                            .Left = 0.0F,
                            .Top = 2.0F,
                            .Width = Me._boxWidth,
                            .Height = Me._boxHeight,
                            .Brush = New System.Drawing.SolidBrush(boxColor)
                            }
            logicBlock.Selectable = False
            Me.Add(logicBlock)
            AddChildName("LogicBlock", logicBlock)
        End Sub
        ''' <summary>
        ''' Removes both the child and its registered name, so a later RefreshTestInfo creates a
        ''' fresh label.
        ''' </summary>
        Private Sub RemoveTestInfoLabel()
            Dim textLabel As GoObject = FindChild("TestInfo")
            If textLabel IsNot Nothing Then
                Me.Remove(textLabel)
                RemoveChildName("TestInfo")
            End If
        End Sub
        ''' <summary>
        ''' The minimum width grows to the widest bold title line. The box then takes the inside
        ''' text width plus 10 if that is larger, else the minimum. Example: titles of 40 and 58
        ''' with inside text of 30 give 40 &lt; 58, so the box is 58. The box is drawn before the
        ''' texts that read its bounds.
        ''' </summary>
        Private Sub SetupNode(ByVal title() As String, ByVal insideText As String, ByVal boxColor As Color)
            Dim test As GoText = New GoText With {
                        .FontSize = 8.0F,
                        .Bold = True}
            If _titleLines IsNot Nothing Then
                For ctr As Int32 = 0 To title.GetLength(0) - 1
                    test.Text = title(ctr)
                    If test.Width > _logicBoxMinWidth Then
                        _logicBoxMinWidth = test.Width

                    End If
                Next
            End If
            test.Bold = False
            test.Text = insideText
            If test.Width + 10.0! > _logicBoxMinWidth Then
                _boxWidth = test.Width + 10.0!
            Else
                _boxWidth = _logicBoxMinWidth
            End If
            MakeLogicBlock(boxColor)
            DrawInsideText(insideText)
            If _titleLines IsNot Nothing Then
                DrawTitleLines(title)
            End If
        End Sub
#End Region ' Private Methods/Functions

    End Class
End Namespace
