' Draws one logic block as a diagram node: a rectangle with title lines stacked above it, input
' ports and labels down its left edge and output ports and labels down its right edge, all laid
' out from a LogicElementData record. A subclass sets LogicBlockData and _logicCompMnemonic and
' then calls Initialize, which sizes the box, draws it, adds the ports and labels, and registers
' every child under a name ("LogicBlock", "I-x", "I-xLabel", "O-x", "O-xLabel", "TitleN",
' "PaletteTitle", "Padding", "TestInfo"). Later methods find these children by name, so drawing
' must come before any refresh, recolor or save. Turning SimulationMode on copies colors from the
' document and keeps a per-output Boolean table; changing an output recolors its label and port
' and pushes the state to the connected links. SaveObjectState writes a "Node" XML element, and
' UpdateInputPointData/UpdateOutputPointData read the port attributes back, using -1 when one is
' missing.
Imports System.Drawing
Imports System.Xml
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers

Namespace LogicComponents
''' <summary>
''' Abstract base for the concrete blocks: each concrete class supplies ProcessNode and calls
''' Initialize once its data and mnemonic are set.
''' </summary>
<Serializable()> Friend MustInherit Class LogicBlocksBase
    Inherits BaslerGoNode
    Implements IGoObjectRefresh
    Implements ISimulationObject
    Implements IXMLSaveState

    ''' <summary>
    ''' Base sizes with no scaling applied; the matching properties below pass them through
    ''' DiagramScaler, so each read follows the current diagram scale.
    ''' </summary>
    Private Const _BOXMINWIDTH As Single = 100.0F
    Private Const _BOXMINHEIGHT As Single = 30.0F

    Private Const _PORTWIDTH As Single = 9.0F
    Private Const _PORTHEIGHT As Single = 9.0F

    Private Const _TEXTSPACERSIZE As Single = 3.0F

    ''' <summary>
    ''' Box size cached by CalculateBoxDimensions; both start at zero, so the first calculation
    ''' always reports a change.
    ''' </summary>
    Private _boxWidth As Single
    Private _boxHeight As Single
    ''' <summary>
    ''' Height of one line of 8-point text, measured in CalculateBoxDimensions and used as the row
    ''' pitch for inputs and outputs.
    ''' </summary>
    Private _textHeight As Single
    ''' <summary>
    ''' Box bounds in node coordinates, set by DrawLogicBlock and reread from the "LogicBlock" child
    ''' in DrawTitleLines; DrawInput, DrawPaletteTitle and DrawTitleLine position against it.
    ''' </summary>
    Private _boxRect As New RectangleF

    ''' <summary>
    ''' True when the block is already used in the diagram; it grays the box and drives the palette
    ''' tool tip.
    ''' </summary>
    Private _disabledByUsage As Boolean

    Private _logicBlockData As LogicElementData
    ''' <summary>
    ''' Defaults to FunctionBlock; it decides the tool tip format, whether port markers get the
    ''' exit/entry flag, and which type attributes are saved.
    ''' </summary>
    Protected _logicCompMnemonic As LogicComponentMnemonics = LogicComponentMnemonics.FunctionBlock

    Protected _portToolTipMode As PortToolTipMode

    ''' <summary>
    ''' ARGB values copied from the document each time simulation mode is switched on; they stay
    ''' zero until that happens.
    ''' </summary>
    Private _logic0Color As Integer
    Private _logic1Color As Integer
    Private _textColor As Integer

    Private _outputPortsProcessed As Boolean
    Private _simulationMode As Boolean


    ''' <summary>
    ''' Evaluated on every access, so a scale change is picked up the next time layout runs.
    ''' </summary>
    Private ReadOnly Property BoxMinWidth() As Single
        Get
            Return DiagramScaler.GetScaledValue(_BOXMINWIDTH)
        End Get
    End Property

    Private ReadOnly Property BoxMinHeight() As Single
        Get
            Return DiagramScaler.GetScaledValue(_BOXMINHEIGHT)
        End Get
    End Property

    Private ReadOnly Property PortWidth() As Single
        Get
            Return DiagramScaler.GetScaledValue(_PORTWIDTH)
        End Get
    End Property

    Private ReadOnly Property PortHeight() As Single
        Get
            Return DiagramScaler.GetScaledValue(_PORTHEIGHT)
        End Get
    End Property

    Private ReadOnly Property TextSpacerSize() As Single
        Get
            Return DiagramScaler.GetScaledValue(_TEXTSPACERSIZE)
        End Get
    End Property

    Public ReadOnly Property DisabledByUsage() As Boolean
        Get
            Return _disabledByUsage
        End Get
    End Property

    Public ReadOnly Property ElementName() As String
        Get
            Return _logicBlockData.ElementName
        End Get
    End Property
    ''' <summary>
    ''' Given a block's port name, return it's child InPutPort object
    ''' </summary>
    ''' <param name="inputPointName">The port name to look for</param>
    ''' <value></value>
    ''' <returns>InputPort object</returns>
    ''' <remarks>Will return Nothing if not found</remarks>
    Default Public ReadOnly Property InputPortPartID(inputPointName As String) As InputPort
        Get
            ' The child name is the point name with an "I-" prefix, e.g. "In1" becomes "I-In1";
            ' TryCast gives Nothing when the child is missing or is not an InputPort.
            Dim part_id As String = String.Format("I-{0}", inputPointName)
            Return TryCast(FindChild(part_id), InputPort)
        End Get
    End Property

    Public Property LogicBlockData() As LogicElementData
        Get
            Return _logicBlockData
        End Get
        Protected Set(value As LogicElementData)
            _logicBlockData = value
        End Set
    End Property

    Public ReadOnly Property LogicCompMnemonic As LogicComponentMnemonics
        Get
            Return _logicCompMnemonic
        End Get
    End Property

    Public ReadOnly Property GetPortToolTipMode() As PortToolTipMode
        Get
            Return _portToolTipMode
        End Get
    End Property


    Public ReadOnly Property Version() As Integer
        Get
            Return _logicBlockData.Version
        End Get
    End Property


    ''' <summary>
    ''' With mainTitleOnly set, only the first title line's display name is drawn as the palette
    ''' title; otherwise the palette title and its padding line are removed and every title line is
    ''' drawn or refreshed.
    ''' </summary>
    Public Sub DrawTitleLines(Optional mainTitleOnly As Boolean = False)
        SuspendsUpdates = True
        If mainTitleOnly Then
            DrawPaletteTitle(_logicBlockData.TitleLines(0).PointDisplayName)
        Else
            Dim palette_text As GoObject = FindChild("PaletteTitle")
            If palette_text IsNot Nothing Then
                Remove(palette_text)
                RemoveChildName("PaletteTitle")
            End If
            Dim padding_text As GoObject = FindChild("Padding") ' To mimic legacy behavior.
            If padding_text IsNot Nothing Then
                Remove(padding_text)
                RemoveChildName("Padding")
            End If


            ' Position is saved before the titles are added above the box and reassigned
            ' afterwards, so the node's top-left corner ends up at the same point as before.
            Dim keep_position As PointF = Position

            Dim lb As GoRectangle = CType(FindChild("LogicBlock"), GoRectangle)
            ' The live rectangle is read back because the node may have moved since Initialize,
            ' and DrawTitleLine places titles relative to _boxRect.
            If lb IsNot Nothing Then _boxRect = lb.Bounds

            ' The line number is the count minus PointPosition, so with 3 title lines
            ' PointPosition 2 becomes Title1 (just above the box) and PointPosition 0 becomes
            ' Title3 (topmost).
            Dim last_title_line As Integer = _logicBlockData.TitleLines.Count
            For i As Integer = 0 To last_title_line - 1
                Dim title_line As LogicElementData.ElementPointData = _logicBlockData.TitleLines(i)
                ' For a user description the description is shown and the display name becomes the
                ' tool tip; otherwise the two are the other way round.
                If title_line.HasUserDescription Then
                    DrawTitleLine(last_title_line - title_line.PointPosition, title_line.Description, title_line.PointDisplayName)
                Else
                    DrawTitleLine(last_title_line - title_line.PointPosition, title_line.PointDisplayName, title_line.Description)
                End If
            Next

            Position = keep_position

        End If
        SuspendsUpdates = False
    End Sub

    ''' <summary>
    ''' Overridable hook; in the base class a double-click flips the named output, and it does
    ''' nothing outside simulation mode.
    ''' </summary>
    Public Overridable Sub OutputTextDoubleClick(outputName As String)
        ' If a LogicBlock is doubleclicked, change the logic state of the output if in simulation mode.       
        If SimulationMode Then
            OutputPortLogicStateChange(outputName)
        End If
    End Sub


    ''' <summary>
    ''' Stores the flag and repaints at once; pass onGoPalette when the node sits in the palette so
    ''' its selectability is updated too.
    ''' </summary>
    Public Sub SetDisabledByUsage(state As Boolean, Optional onGoPalette As Boolean = False)
        _disabledByUsage = state
        UpdateNodeEnabledStatus(onGoPalette)
    End Sub

    Public Overrides Function GetKeyData() As String
        ' Key is "name,version", e.g. element "X" at version 2 gives "X,2".
        Return String.Format("{0},{1}", ElementName, Version)
    End Function

    ''' <summary>
    ''' Counts only inputs that have a diagram port, e.g. four inputs of which three have ports
    ''' gives 3.
    ''' </summary>
    Public Overrides ReadOnly Property InPortQuantity As Integer
        Get
            Dim input_count As Integer = 0
            For index As Integer = 0 To _logicBlockData.InputList.Count - 1
                If _logicBlockData.InputList(index).HasGoPort Then input_count += 1
            Next
            Return input_count
        End Get
    End Property
    Public Overrides ReadOnly Property IsLockable() As Boolean
        Get
            Return True
        End Get
    End Property


    ''' <summary>
    ''' Checks run in order: the "already used" text applies only in a palette view, then the
    ''' device-related statuses, and finally the tool tip built in Initialize.
    ''' </summary>
    Public Overrides Function GetToolTip(view As GoView) As String
        If TypeOf view Is GoPalette AndAlso _disabledByUsage Then
            Return String.Format(ml_string(309, "The {0} logic function is already used in the logic diagram."), ElementName)

        ElseIf EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
            Return String.Format(ml_string(310, "The {0} logic function is disabled by the current device settings."), ElementName)

        ElseIf EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
            Return String.Format(ml_string(311, "The {0} logic function is disabled by the current device style number."), ElementName)

        ElseIf EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Then
            Return String.Format(ml_string(312, "The {0} logic function is disabled by the current embedded firmware selection."), ElementName)

        End If

        Return MyBase.ToolTipText
    End Function

    ''' <summary>
    ''' The base reports no output links; DrawOutput uses this value to choose the OutputPort
    ''' constructor argument, so a subclass changes it by overriding.
    ''' </summary>
    Public Overrides ReadOnly Property OutPortQuantity As Integer
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Expects the "LogicBlock" child to exist, so it must run after Initialize. The box fill and
    ''' palette selectability are chosen first, then the status marker.
    ''' </summary>
    Protected Overrides Sub UpdateNodeEnabledStatus(onGoPalette As Boolean)
        Dim lb As GoRectangle = CType(FindChild("LogicBlock"), GoRectangle)

        ' Usage, firmware-selection and style-number disables make the palette entry unselectable;
        ' a device-settings disable grays the box but leaves it selectable.
        If _disabledByUsage Or
            EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Or
            EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then

            lb.Brush = New SolidBrush(Color.DimGray)
            If onGoPalette Then
                Selectable = False
            End If
        ElseIf EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
            lb.Brush = New SolidBrush(Color.DimGray)
            If onGoPalette Then
                Selectable = True
            End If
        Else

            lb.Brush = New SolidBrush(Color.LightGray)
            If onGoPalette Then
                Selectable = True
            End If
        End If

        ' The marker follows EnabledStatus only: red for firmware-selection or style-number
        ' disables, yellow for device settings, none otherwise. Being disabled by usage alone adds
        ' no marker.
        If EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Or
            EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
            LogicHelpers.InsertStatusMarker(Me, lb, Color.Red)

        ElseIf EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
            LogicHelpers.InsertStatusMarker(Me, lb, Color.Yellow)
        Else
            LogicHelpers.RemoveStatusMarker(Me)
        End If

    End Sub

    ''' <summary>
    ''' Adds one setting to the list for each title line that has a user description; the setting is
    ''' looked up in logicUserSettings under the ID taken from that description.
    ''' </summary>
    Public Overridable Sub GetUserChangeableSettings(list As List(Of LogicLibraryUserSetting), logicUserSettings As LogicUserSettings) Implements IGoObjectRefresh.GetUserChangeableSettings
        For index As Integer = 0 To LogicBlockData.TitleLines.Count - 1
            Dim title As LogicElementData.ElementPointData = LogicBlockData.TitleLines(index)
            If title.HasUserDescription Then
                Dim id As String = StringExtensions.GetLogicStringID(title.Description)
                Dim setting As New LogicLibraryUserSetting With {
                    .SettingName = logicUserSettings(id).UserSettingName,
                    .IsComboBoxString = logicUserSettings(id).IsComboBoxString
                }
                list.Add(setting)
            End If
        Next
    End Sub


    ''' <summary>
    ''' The undo manager is bypassed so adding, showing or removing the test label is not recorded
    ''' as an undoable edit; the previous flag is restored in Finally even if an exception occurs.
    ''' </summary>
    Public Sub RefreshTestInfo(Optional removeTestInfo As Boolean = False) Implements IGoObjectRefresh.RefreshTestInfo
        Dim prevSkipsUndoManagerProperty As Boolean = Document.SkipsUndoManager
        Document.SkipsUndoManager = True
        Try
            SuspendsUpdates = True
            If removeTestInfo Then
                RemoveTestInfoLabel()
                _portToolTipMode = LogicBlocksBase.PortToolTipMode.NormalMode
            Else
                ' Test mode switches the ports to the TestModeToolTip, the point name, and shows
                ' the block's PartID under the node; the label is created on first use.
                _portToolTipMode = LogicBlocksBase.PortToolTipMode.TestMode
                Dim testInfo As BaslerGoText = CType(FindChild("TestInfo"), BaslerGoText)
                If testInfo Is Nothing Then
                    AddTestInfoLabel()
                    testInfo = CType(FindChild("TestInfo"), BaslerGoText)
                End If
                testInfo.Text = PartID.ToString
                testInfo.Visible = True
            End If
            SuspendsUpdates = False

        Catch ex As Exception

        Finally
            Document.SkipsUndoManager = prevSkipsUndoManagerProperty
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same count-minus-PointPosition mapping as DrawTitleLines, so each user string
    ''' replaces the text of the title line drawn for it.
    ''' </summary>
    Public Overridable Sub RefreshUserStrings(logicUserSettings As LogicUserSettings) Implements IGoObjectRefresh.RefreshUserStrings
        For index As Integer = 0 To LogicBlockData.TitleLines.Count - 1
            Dim title As LogicElementData.ElementPointData = LogicBlockData.TitleLines(index)
            If title.HasUserDescription Then
                Dim whichLine As Integer = LogicBlockData.TitleLines.Count - title.PointPosition
                RefreshTitleLine(whichLine, StringExtensions.ReplaceLogicStringID(title.Description, logicUserSettings))
            End If
        Next
    End Sub

#Region "ISimulationObject"

    'This property is here to make it accessible for all subclasses
    Protected Property OutputLogicStates() As Dictionary(Of String, Boolean)

    ''' <summary>
    ''' Every assignment, even one that does not change the value, reapplies colors and port modes
    ''' through UpdateSimulationMode.
    ''' </summary>
    Public Overridable Property SimulationMode() As Boolean Implements ISimulationObject.SimulationMode
        Get
            Return _simulationMode
        End Get
        Set(value As Boolean)
            _simulationMode = value
            UpdateSimulationMode()
        End Set
    End Property

    ''' <summary>
    ''' Colors the input's label in simulation mode only; a named input with no "I-{name}Label"
    ''' child makes the cast return Nothing.
    ''' </summary>
    Public Overridable Sub InputPortLogicStateChanged(inputName As String, newLogicState As Boolean) Implements ISimulationObject.InputPortLogicStateChanged

        If SimulationMode Then
            ' Locate the associated text portion of the logic block.      
            Dim inputText As BaslerGoText = CType(FindChild(String.Format("I-{0}Label", inputName)), BaslerGoText)

            inputText.TextColor = Color.FromArgb(_textColor)
            inputText.TransparentBackground = False
            If newLogicState Then
                inputText.BackgroundColor = Color.FromArgb(_logic1Color)
            Else
                inputText.BackgroundColor = Color.FromArgb(_logic0Color)
            End If
        End If

    End Sub

    ''' <summary>
    ''' inputStates is not read here; the current table of output states is pushed to the ports and
    ''' links, and the block is marked as processed.
    ''' </summary>
    Public Sub InitializeOutputPorts(inputStates As Dictionary(Of String, Boolean)) Implements ISimulationObject.InitializeOutputPorts
        SetOutputPortsLogicState()
        _outputPortsProcessed = True
    End Sub

    Public Overridable Sub ProcessNode() Implements ISimulationObject.ProcessNode
        ' Overridden by concrete classes.
    End Sub


    ''' <summary>
    ''' Reverse the logic state of a single output port.
    ''' </summary>
    ''' <param name="outputName">Output name to be changed.</param>
    ''' <remarks>Set to true if currently false, otherwise set to false</remarks>
    Protected Sub OutputPortLogicStateChange(outputName As String)
        If SimulationMode Then
            Dim currentState As Boolean = OutputLogicStates(outputName)

            OutputLogicStates(outputName) = Not currentState

            SetOutputPortLogicState(outputName)
        End If
    End Sub

    ''' <summary>
    ''' Change the logic state of a single output port.
    ''' </summary>
    ''' <param name="outputName">Output name to be changed.</param>
    ''' <param name="newLogicState">New logic state to be set.</param>
    ''' <remarks>True or False</remarks>
    Protected Sub OutputPortLogicStateChange(outputName As String, newLogicState As Boolean)
        ' Unlike the toggle overload, this stores the given state even if it is already equal, and
        ' still repaints the output and its links.
        If SimulationMode Then
            OutputLogicStates(outputName) = newLogicState
            SetOutputPortLogicState(outputName)
        End If
    End Sub


    ''' <summary>
    ''' Only outputs with HasGoPort are visited, because only those have "O-" port children for
    ''' SetOutputPortLogicState to find.
    ''' </summary>
    Private Sub SetOutputPortsLogicState()
        ' Set the initial colors of all output ports.  Colors depend on
        ' whether the port is connected and the connected link is currently
        ' carrying a logic 0 or 1.

        ' Prepare potentially connected output ports   
        For Each outputData As LogicElementData.ElementPointData In _logicBlockData.OutputList.Where(Function(x) x.HasGoPort)
            SetOutputPortLogicState(outputData.PointName)
        Next
    End Sub

    ''' <summary>
    ''' In simulation mode only outputs with at least one link are recolored and passed to their
    ''' links; unconnected outputs keep their current look. Outside simulation the label and port go
    ''' back to black.
    ''' </summary>
    Private Sub SetOutputPortLogicState(outputName As String)
        ' Set the logic state of the output. Called from GraphNode routines.
        ' Set the output text to the prescribed logic state and set the link logic based on what is currently connected.   

        Dim outputText As BaslerGoText = CType(FindChild(String.Format("O-{0}Label", outputName)), BaslerGoText)
        Dim OutputPort As OutputPort = CType(FindChild(String.Format("O-{0}", outputName)), OutputPort)

        If SimulationMode Then
            ' Prepare connected output ports.
            If OutputPort.LinksCount > 0 Then
                Dim logicState = OutputLogicStates(outputName)

                outputText.TextColor = Color.FromArgb(_textColor)
                outputText.TransparentBackground = False

                If logicState Then
                    outputText.BackgroundColor = Color.FromArgb(_logic1Color)
                    OutputPort.Brush = New SolidBrush(Color.FromArgb(_logic1Color))
                Else
                    outputText.BackgroundColor = Color.FromArgb(_logic0Color)
                    OutputPort.Brush = New SolidBrush(Color.FromArgb(_logic0Color))
                End If

                ' Set the link logic state for each link connected to this output.
                For Each link As GraphLink In OutputPort.Links
                    ' Each connected link receives this output's state, which is how a value set
                    ' on the block reaches the inputs downstream.
                    link.LogicState = logicState
                Next
            End If
        Else
            outputText.TextColor = Color.Black
            outputText.TransparentBackground = True
            OutputPort.Brush = Brushes.Black
        End If

    End Sub

    ''' <summary>
    ''' Input ports follow the block's simulation flag; on leaving simulation the input labels and
    ''' all output ports return to their normal black appearance.
    ''' </summary>
    Private Sub UpdateSimulationMode()
        ' Update node and ports.

        ' Update the input ports.
        For Each inputData As LogicElementData.ElementPointData In _logicBlockData.InputList.Where(Function(x) x.HasGoPort)
            CType(FindChild(String.Format("I-{0}", inputData.PointName)), InputPort).SimulationMode = SimulationMode
            If Not SimulationMode Then
                Dim inputText As BaslerGoText = CType(FindChild(String.Format("I-{0}Label", inputData.PointName)), BaslerGoText)
                inputText.TextColor = Color.Black
                inputText.TransparentBackground = True
            End If
        Next

        If SimulationMode Then
            ' Prepare the OutputLogicState dictionary.  This dictionary is used as the junction between
            ' an output port and the links  that will be dealing with logic state.
            If OutputLogicStates Is Nothing Then
                OutputLogicStates = New Dictionary(Of String, Boolean)

                ' Record each potentially connected output port to the dictionary.
                For Each pointData As LogicElementData.ElementPointData In _logicBlockData.OutputList.Where(Function(x) x.HasGoPort)
                    ' Every output with a diagram port starts at logic 0 (False).
                    OutputLogicStates.Add(pointData.PointName, False)
                Next
            End If

            ' Colors are captured here, so changes to the document colors while simulating apply
            ' only after simulation mode is set again.
            _outputPortsProcessed = False

            Dim document As BaslerGoDocument = CType(Me.Document, BaslerGoDocument)
            _logic0Color = document.Logic0Color
            _logic1Color = document.Logic1Color
            _textColor = document.TextColor

        Else
            SetOutputPortsLogicState()
        End If
    End Sub

#End Region

#Region "IXMLSaveState"

    ''' <summary>
    ''' Writes one "Node" element with type, version, PartID, lock state and position, then PartID
    ''' and, when HasBPIFromDevice is set, the binary point index for each port, e.g. "I-A-PartID"
    ''' and "I-A-BPI" for input A.
    ''' </summary>
    Public Overridable Sub SaveObjectState(xmlWriter As XmlWriter, Optional testMode As Boolean = False) Implements IXMLSaveState.SaveObjectState
        xmlWriter.WriteStartElement("Node")

        Dim nodeMarker As NodeMarker = CType(UserObject, NodeMarker)

        xmlWriter.WriteAttributeString("Type", CInt(nodeMarker.LogicCompMnemonic).ToString)
        ' The type name is written only in test mode and only for blocks that are not function
        ' blocks; function blocks write ElementName instead.
        If testMode AndAlso _logicCompMnemonic <> LogicComponentMnemonics.FunctionBlock Then
            xmlWriter.WriteAttributeString("TypeName", nodeMarker.Name)
        End If

        ' For logic blocks, save the Element name rather than the nodeMarker.Name as the 
        ' element name is also the XML node name when encoded into the device, whereas the 
        ' nodeMarker name is the displayed name on the block and is named by the user.
        If _logicCompMnemonic = LogicComponentMnemonics.FunctionBlock Then
            xmlWriter.WriteAttributeString("ElementName", ElementName)
        End If

        ' XmlConvert formats numbers and Booleans culture-invariantly, so files read back the same
        ' on any locale.
        xmlWriter.WriteAttributeString("Ver", XmlConvert.ToString(_logicBlockData.Version))
        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
        xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))
        ' Coordinates go through DiagramScaler.GetSaveValue, so the stored X and Y do not depend
        ' on the current display scale.
        xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Left)))
        xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(DiagramScaler.GetSaveValue(Top)))

        For index As Integer = 0 To LogicBlockData.InputList.Count - 1
            Dim inputData As LogicElementData.ElementPointData = LogicBlockData.InputList(index)

            If inputData.HasGoPort Then
                ' For input ports, save part ID and, as applicable, Binary Point Index.
                Dim portName As String = String.Format("I-{0}", inputData.PointName)
                Dim port As InputPort = CType(FindChild(portName), InputPort)
                xmlWriter.WriteAttributeString(String.Format("{0}-PartID", portName), XmlConvert.ToString(port.PartID))

                If HasBPIFromDevice Then
                    xmlWriter.WriteAttributeString(String.Format("{0}-BPI", portName), XmlConvert.ToString(port.BinaryPointIndex))
                End If
            End If
        Next

        For index As Integer = 0 To LogicBlockData.OutputList.Count - 1
            Dim outputData As LogicElementData.ElementPointData = LogicBlockData.OutputList(index)
            If outputData.HasGoPort Then
                ' For output ports, save part ID and, as applicable, Binary Point Index.
                Dim portName As String = String.Format("O-{0}", outputData.PointName)
                Dim port As OutputPort = CType(FindChild(portName), OutputPort)

                xmlWriter.WriteAttributeString(String.Format("{0}-PartID", portName), XmlConvert.ToString(port.PartID))

                If HasBPIFromDevice Then
                    xmlWriter.WriteAttributeString(String.Format("{0}-BPI", portName), XmlConvert.ToString(port.BinaryPointIndex))
                End If
            End If
        Next

        xmlWriter.WriteEndElement() 'ends the element/node

    End Sub

#End Region

    ''' <summary>
    ''' The order matters: DrawLogicBlock sets _boxRect and registers "LogicBlock", which DrawInput
    ''' and DrawOutput then use, and CalculateBoxDimensions must run first so the box gets its size.
    ''' </summary>
    Protected Sub Initialize()
        ' Build and draw a logic block.

        ' Initializes the tool tip.
        If _logicCompMnemonic = LogicComponentMnemonics.FunctionBlock Then
            ' Function blocks show "description (point name)" from the first title line; other
            ' blocks show the description only.
            MyBase.ToolTipText = String.Format("{0} ({1})", _logicBlockData.TitleLines(0).Description, _logicBlockData.TitleLines(0).PointName)
        Else
            MyBase.ToolTipText = _logicBlockData.TitleLines(0).Description
        End If
        ' Label we can easily identify the node (for ignoring by the user control for mouse selection).
        Dim nVal As New NodeMarker With {.Name = ElementName, .LogicCompMnemonic = _logicCompMnemonic}

        PartID = _logicBlockData.PartID
        SetIsLocked(_logicBlockData.IsLocked)
        UserObject = nVal
        CalculateBoxDimensions()
        DrawLogicBlock(Color.LightGray)
        DrawInputs()
        DrawOutputs()

        ' Shows the lock image to show that the block is read-only.
        InsertLockImage()
    End Sub

    ''' <summary>
    ''' Replaces only the text of "Title{whichLine}", and does nothing if that title has not been
    ''' drawn.
    ''' </summary>
    Protected Sub RefreshTitleLine(whichLine As Integer, newText As String)
        Dim txtObj As BaslerGoText = CType(FindChild(String.Format("Title{0}", whichLine)), BaslerGoText)
        If txtObj IsNot Nothing Then
            txtObj.Text = newText
        End If
    End Sub

    ''' <summary>
    ''' Names Title1 through TitleN match those made by DrawTitleLine; missing titles are skipped,
    ''' so calling this twice is harmless.
    ''' </summary>
    Protected Sub RemoveTitleLines(logicBlock As LogicBlocksBase)
        'Remove all the displayed title lines.
        Dim titleLineCount As Integer = logicBlock.LogicBlockData.TitleLines.Count
        For index As Integer = 1 To titleLineCount
            Dim title As GoObject = logicBlock.FindChild(String.Format("Title{0}", index))
            If title IsNot Nothing Then
                logicBlock.Remove(title)
                logicBlock.RemoveChildName(String.Format("Title{0}", index))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Missing attributes give -1 for both PartID and BinaryPointIndex, so files saved without them
    ''' still load.
    ''' </summary>
    Protected Sub UpdateInputPointData(node As XmlNode, pointData As LogicElementData.ElementPointData)
        ' Read part ID and Binary Point Index from the XML file and update the corresponding input model data.

        ' Part ID
        pointData.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, String.Format("I-{0}-PartID", pointData.PointName), -1)

        ' Binary Point Index
        pointData.BinaryPointIndex = XMLLogicFileRoutines.GetAttribute_Integer(node, String.Format("I-{0}-BPI", pointData.PointName), -1)

    End Sub

    Protected Sub UpdateOutputPointData(node As XmlNode, pointData As LogicElementData.ElementPointData)
        ' Read part ID and Binary Point Index from the XML file and update the corresponding output model data.

        ' Part ID
        pointData.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, String.Format("O-{0}-PartID", pointData.PointName), -1)

        ' Binary Point Index
        pointData.BinaryPointIndex = XMLLogicFileRoutines.GetAttribute_Integer(node, String.Format("O-{0}-BPI", pointData.PointName), -1)

    End Sub

#Region "Private methods"

    ''' <summary>
    ''' Sits directly below the node, 15 units tall and hidden; RefreshTestInfo fills in its text
    ''' and makes it visible.
    ''' </summary>
    Private Sub AddTestInfoLabel()
        Dim testInfo As New BaslerGoText With
            {
                .Bounds = New RectangleF(Left, Top + Height, Width, 15),
                .Alignment = 16,
                .FontSize = 8,
                .Visible = False,
                .Selectable = False
                }
        Add(testInfo)
        AddChildName("TestInfo", testInfo)
    End Sub

    ''' <summary>
    ''' Width is the largest of the minimum width, each bold title width, and the widest input plus
    ''' the widest output plus 25 scaled units. Height allows MaxInOutPositions + 2 text rows with
    ''' spacers between them; returns True only when the size changed.
    ''' </summary>
    Private Function CalculateBoxDimensions() As Boolean
        ' Calculate the box size.  Return True if the box needs redrawing.
        Dim newBoxWidth As Single = BoxMinWidth
        Dim newBoxHeight As Single = BoxMinHeight
        Dim maxInputTextWidth As Single
        Dim maxOutputTextWidth As Single
        Dim measureText As New GoText() With {.FontSize = 8, .Bold = True}

        For TextLine As Integer = 0 To _logicBlockData.TitleLines.Count - 1
            measureText.Text = _logicBlockData.TitleLines(TextLine).PointDisplayName
            newBoxWidth = Math.Max(newBoxWidth, measureText.Width)
        Next

        measureText.Bold = False
        For Input As Integer = 0 To _logicBlockData.InputList.Count - 1
            measureText.Text = _logicBlockData.InputList(Input).PointDisplayName
            maxInputTextWidth = Math.Max(maxInputTextWidth, measureText.Width)
        Next

        For Output As Integer = 0 To _logicBlockData.OutputList.Count - 1
            measureText.Text = _logicBlockData.OutputList(Output).PointDisplayName
            maxOutputTextWidth = Math.Max(maxOutputTextWidth, measureText.Width)
        Next

        ' The sample text is only for the height of one 8-point line.
        measureText.Text = "Test"
        _textHeight = measureText.Height

        newBoxWidth = Math.Max(newBoxWidth, maxInputTextWidth + maxOutputTextWidth + DiagramScaler.GetScaledValue(25.0F))

        Dim maxInOutPositions As Integer = _logicBlockData.MaxInOutPositions + 2
        ' For example, MaxInOutPositions 3 with text height 12 and spacer 3 gives 5 rows: 5*12 +
        ' 4*3 = 72, which beats the 30 minimum.
        Dim totalHeight As Single = (maxInOutPositions * _textHeight) + ((maxInOutPositions - 1) * TextSpacerSize)
        newBoxHeight = Math.Max(newBoxHeight, totalHeight)

        If _boxWidth <> newBoxWidth Or _boxHeight <> newBoxHeight Then
            _boxWidth = newBoxWidth
            _boxHeight = newBoxHeight
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The row top is box top + PointPosition * (text height + spacer); with top 0, height 12,
    ''' spacer 3 and position 2 that is 30, and a 9-high port is centered at 30 + 6 - 4.5 = 31.5 on
    ''' the left edge.
    ''' </summary>
    Private Sub DrawInput(pointData As LogicElementData.ElementPointData)
        ' Draw a single input.

        Dim inputYPos As Single = _boxRect.Top + (pointData.PointPosition * (_textHeight + TextSpacerSize))

        If pointData.HasGoPort Then
            Dim portMarker As New PortMarker With {.Name = pointData.PointName, .BinaryPointIndex = pointData.BinaryPointIndex}
            ' For function blocks the input's marker is flagged ExitPort.
            If _logicCompMnemonic = LogicComponentMnemonics.FunctionBlock Then portMarker.ExitPort = True
            portMarker.InternalExitPort = pointData.InternalExitPort
            Dim portRect As New RectangleF With {
                .X = _boxRect.X,
                .Y = inputYPos + _textHeight / 2.0! - PortHeight / 2.0!,
                .Height = PortHeight,
                .Width = PortWidth
                }
            Dim port As New InputPort(True, pointData.AutoLogic0) With
                {
                    .BinaryPointIndex = pointData.BinaryPointIndex,
                    .Bounds = portRect,
                    .InputChildName = pointData.PointName,
                    .NormalModeToolTip = pointData.Description,
                    .PartID = pointData.PartID,
                    .TestModeToolTip = pointData.PointName,
                    .UserObject = portMarker
                }
            Add(port)
            AddChildName(String.Format("I-{0}", pointData.PointName), port)
        End If

        ' The label is drawn whether or not the point has a port, so port-less inputs still appear
        ' as text.
        Dim textPos As New PointF With {
            .X = _boxRect.X + DiagramScaler.GetScaledValue(12.0F),
            .Y = inputYPos
            }
        Dim inputText As New BaslerGoText() With
            {
                .Text = String.Format(" {0} ", pointData.PointDisplayName),
                .ToolTipText = pointData.Description,
                .FontSize = 8,
                .Alignment = 256,
                .Position = textPos,
                .Selectable = False
            }

        Add(inputText)
        AddChildName(String.Format("I-{0}Label", pointData.PointName), inputText)

    End Sub

    Private Sub DrawInputs()
        For index As Integer = 0 To _logicBlockData.InputList.Count - 1
            Dim pointData As LogicElementData.ElementPointData = _logicBlockData.InputList(index)
            DrawInput(pointData)
        Next
    End Sub

    Private Sub DrawLogicBlock(boxColor As Color)
        Dim box As New GoRectangle

        With _boxRect
            .X = Left
            .Y = Top
            .Width = _boxWidth
            .Height = _boxHeight
        End With
        box.Bounds = _boxRect
        box.Brush = New SolidBrush(boxColor)
        box.Selectable = False
        Add(box)
        AddChildName("LogicBlock", box)
    End Sub

    ''' <summary>
    ''' Positions against the "LogicBlock" child, so the box must be drawn first. Position 0 sits
    ''' just one spacer below the box top, while other positions use the same row pitch as the
    ''' inputs.
    ''' </summary>
    Protected Sub DrawOutput(pointData As LogicElementData.ElementPointData)
        ' Draw a single output.
        Dim box As GoRectangle = CType(FindChild("LogicBlock"), GoRectangle)
        Dim outputYPos As Single

        If pointData.PointPosition = 0 Then
            outputYPos = box.Top + TextSpacerSize
        Else
            outputYPos = box.Top + (pointData.PointPosition * (_textHeight + TextSpacerSize))
        End If

        If pointData.HasGoPort Then
            Dim portMarker As New PortMarker With {.Name = pointData.PointName, .BinaryPointIndex = pointData.BinaryPointIndex}
            ' For function blocks the output's marker is flagged EntryPort.
            If _logicCompMnemonic = LogicComponentMnemonics.FunctionBlock Then portMarker.EntryPort = True

            ' The port rectangle starts at the box's right edge and is centered vertically on the
            ' label row.
            Dim portRect As New RectangleF With {
                .X = _boxRect.Left + _boxRect.Width,
                .Y = outputYPos + _textHeight / 2.0! - PortHeight / 2.0!,
                .Height = PortHeight,
                .Width = PortWidth
                }

            Dim HasLinks As Boolean = False
            If OutPortQuantity > 0 Then HasLinks = True
            Dim Port As New OutputPort(HasLinks) With
                {
                    .Bounds = portRect,
                    .PartID = pointData.PartID,
                    .BinaryPointIndex = pointData.BinaryPointIndex,
                    .NormalModeToolTip = pointData.Description,
                    .TestModeToolTip = pointData.PointName,
                    .UserObject = portMarker
                }
            Add(Port)
            AddChildName(String.Format("O-{0}", pointData.PointName), Port)
        End If

        Dim outputText As New BaslerGoText() With
            {
                .Alignment = 64,
                .FontSize = 8,
                .LogicBlockOutput = pointData.HasGoPort,
                .OutputName = pointData.PointName,
                .Selectable = False,
                .Text = String.Format(" {0} ", pointData.PointDisplayName),
                .ToolTipText = pointData.Description
                }
        ' The label's width is known only after its text is set, so it is right-aligned after
        ' creation, ending 3 scaled units inside the box's right edge.
        Dim textPos As New PointF With {
            .X = box.Left + box.Width - outputText.Width - DiagramScaler.GetScaledValue(3.0F),
            .Y = outputYPos
            }


        outputText.Position = textPos
        Add(outputText)
        AddChildName(String.Format("O-{0}Label", pointData.PointName), outputText)
    End Sub

    Private Sub DrawOutputs()
        For index As Integer = 0 To _logicBlockData.OutputList.Count - 1
            Dim pointData As LogicElementData.ElementPointData = _logicBlockData.OutputList(index)
            DrawOutput(pointData)
        Next
    End Sub

    ''' <summary>
    ''' Puts the bold title just above the box, then an empty padding line one text height higher,
    ''' so palette blocks take the same space as diagram blocks with two title lines.
    ''' </summary>
    Private Sub DrawPaletteTitle(titleText As String)
        ' Draw the palette Text and an empty line to keep the vertical position of logic blocks in sync.

        ' Title 
        Dim paletteTitleText As New GoText()
        paletteTitleText.Text = titleText
        paletteTitleText.FontSize = 8
        paletteTitleText.Bold = True
        paletteTitleText.Selectable = False
        paletteTitleText.Position = New PointF With {
            .X = _boxRect.X,
            .Y = _boxRect.Y - DiagramScaler.GetScaledValue(2.0F) - paletteTitleText.Height
            }
        Add(paletteTitleText)
        AddChildName("PaletteTitle", paletteTitleText)

        ' Extra line for padding. This ensures the palette blocks are in sync with the logic diagram blocks.
        paletteTitleText = New GoText()
        paletteTitleText.Text = ""
        paletteTitleText.FontSize = 8
        paletteTitleText.Bold = True
        paletteTitleText.Selectable = False
        paletteTitleText.Position = New PointF With {
            .X = _boxRect.X,
            .Y = _boxRect.Y - DiagramScaler.GetScaledValue(2.0F) - (paletteTitleText.Height * 2)
            }
        Add(paletteTitleText)
        AddChildName("Padding", paletteTitleText)
    End Sub

    ''' <summary>
    ''' An existing title only has its text replaced; its tool tip and position stay the same.
    ''' </summary>
    Private Sub DrawTitleLine(whichLine As Integer, titleText As String, toolTipText As String)

        If FindChild(String.Format("Title{0}", whichLine)) IsNot Nothing Then

            RefreshTitleLine(whichLine, titleText)
            Return

        End If

        Dim title As New BaslerGoText() With {
            .Text = titleText,
            .ToolTipText = toolTipText,
            .FontSize = 8,
            .Bold = True,
            .Selectable = False
            }

        Dim titleTextPos As New PointF With {
            .X = _boxRect.X,
            .Y = _boxRect.Y - DiagramScaler.GetScaledValue(2.0F) - (title.Height * whichLine) - (1 * (whichLine - 1))
            }
        title.Position = titleTextPos
        Add(title)
        AddChildName(String.Format("Title{0}", whichLine), title)
    End Sub

    ''' <summary>
    ''' Removes both the child and its name entry, so a later FindChild("TestInfo") returns Nothing
    ''' and AddTestInfoLabel makes a new one.
    ''' </summary>
    Private Sub RemoveTestInfoLabel()
        'Remove test info label from node.
        Dim label As GoObject = FindChild("TestInfo")
        If label IsNot Nothing Then
            Remove(label)
            RemoveChildName("TestInfo")
        End If
    End Sub


#End Region

    ''' <summary>
    ''' RefreshTestInfo selects the mode and GetPortToolTipMode exposes it.
    ''' </summary>
    Public Enum PortToolTipMode As Integer
        NormalMode = 0
        TestMode = 1
    End Enum

End Class
End Namespace
