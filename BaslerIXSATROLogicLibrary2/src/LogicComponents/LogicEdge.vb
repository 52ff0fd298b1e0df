' Implements a diagram node that detects a rising or falling edge on its single input and pulses
' its single output. Initialize builds the node's children in a fixed order: the "LogicBlock"
' rectangle, the centered edge image, then the input and output ports, which are positioned from
' the block's bounds. It can also restore PartIDs, the lock flag and the position from an XML
' element written by SaveObjectState. In simulation, InputPortLogicStateChanged compares each new
' input level with the previous one and raises _logicState on a matching transition, and
' ProcessNode clears it again and pushes the level onto the outgoing links. Edge type changes run
' as one undoable transaction in ChangeLogicEdgeType, and ChangeValue reapplies them on undo or
' redo.
#Region "Imports"

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Linq
Imports System.Windows.Forms
Imports System.Xml

Imports Northwoods.Go
Imports Northwoods.Go.Layout

Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents

Imports Basler.Utilities

#End Region


Namespace LogicComponents

''' <summary>
''' Both constructors take the edge type first because Initialize reads _edgeType to pick the marker
''' mnemonic and the image.
''' </summary>
<Serializable()> _
Friend MustInherit Class LogicEdge
	Inherits BaslerGoNode
	Implements IGoObjectRefresh, IInternalLogicNode, ILogicComponent, ISimulationObject, IXMLSaveState


#Region "Variables"

	''' <summary>
	''' Filled by DrawLogicBlock with the node's top-left corner and the scaled 40 by 39 block size.
	''' </summary>
	Private _boxRect As RectangleF = New RectangleF() 'bounding rectangle of logic box
	''' <summary>
	''' Unscaled port size; PortWidth and PortHeight pass these through DiagramScaler.GetScaledValue
	''' before use.
	''' </summary>
	Private Const _PORTWIDTH As Single = 9
	Private Const _PORTHEIGHT As Single = 9
	''' <summary>
	''' Drives transition detection, the image, the marker name and mnemonic, the display names and
	''' the FEP/REP test label prefix.
	''' </summary>
	Private _edgeType As LogicEdgeType

	'simulation mode variables
	Private _logic0Color As Integer
	''' <summary>
	''' ARGB values copied from the document when simulation mode is switched on, and turned into
	''' colors with Color.FromArgb.
	''' </summary>
	Private _logic1Color As Integer
	Private _logicState As Boolean
	''' <summary>
	''' Starts as False, so a rising-edge node whose first reported input is True treats it as an
	''' edge.
	''' </summary>
	Private _oldLogicState As Boolean 'the state of the input(s) during the last processing step
	''' <summary>
	''' Counts ProcessNode calls while the output is high; reaching 2 drops the output.
	''' </summary>
	Private _outputCount As Integer
	Private _simulationMode As Boolean

#End Region


#Region "Enumerations"

	''' <summary>
	''' With default numbering FallingEdge is 0 and RisingEdge is 1; these integers are stored in
	''' undo records and cast back in ChangeValue.
	''' </summary>
	<SuppressMessage("Microsoft.Design", "CA1008:EnumsShouldHaveZeroValue")> _
	Public Enum LogicEdgeType
		FallingEdge
		RisingEdge
	End Enum

#End Region


#Region "Properties"

	Public ReadOnly Property PortHeight() As Single
		Get
			Return DiagramScaler.GetScaledValue(_PORTHEIGHT)
		End Get
	End Property


	Public ReadOnly Property PortWidth() As Single
		Get
			Return DiagramScaler.GetScaledValue(_PORTWIDTH)
		End Get
	End Property


	Public ReadOnly Property EdgeType() As LogicEdgeType
		Get
			Return _edgeType
		End Get
	End Property

#End Region


#Region "Constructors (New)"

	''' <summary>
	''' Builds a fresh node with default PartIDs of -1 and no saved position.
	''' </summary>
	Public Sub New(ByVal edgeType As LogicEdgeType)
		_edgeType = edgeType
		Initialize()
	End Sub


	''' <summary>
	''' Rebuilds a node from an XML "Node" element in the layout SaveObjectState writes.
	''' </summary>
	Public Sub New(ByVal edgeType As LogicEdgeType, ByVal node As XmlNode)
		_edgeType = edgeType
		Initialize(node)
	End Sub

#End Region

#Region "Methods"

	''' <summary>
	''' Used to set the tooltip text to the correct value since the tooltop is not set in the properties
	''' window and will be empty initially
	''' </summary>
	Public Overrides Property ToolTipText() As String
		Get
			' The tooltip is always derived from the current edge type, so the setter ignores
			' assigned values.
			Return GetEdgeTypeUserName(_edgeType)
		End Get
		Set(ByVal value As String)
			'do nothing
		End Set
	End Property

	''' <summary>
	''' Called when undo or redo was done, makes appropriate changes
	''' </summary>
	Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)

		' Only edge type changes are handled here. OldValue and NewValue hold the ComponentName
		' strings and OldInt and NewInt hold the enum values recorded by ChangeLogicEdgeType. For
		' example, after changing Rising to Falling, undo removes "Falling Edge" from the
		' LogicNodes tally, adds "Rising Edge" and sets _edgeType back to 1.
		If e.SubHint = BaslerSubHints.LogicEdgeTypeChange Then
			Dim doc As BaslerGoDocument = CType(Document, BaslerGoDocument)

			If undo Then
				doc.BeanCounter.LogicNodes.RemoveNode(e.NewValue.ToString())
				doc.BeanCounter.LogicNodes.AddNode(e.OldValue.ToString())
				_edgeType = CType(e.OldInt, LogicEdgeType)
			Else 'redo
				doc.BeanCounter.LogicNodes.RemoveNode(e.OldValue.ToString())
				doc.BeanCounter.LogicNodes.AddNode(e.NewValue.ToString())
				_edgeType = CType(e.NewInt, LogicEdgeType)
			End If
			' The marker update and the status notification below run with undo recording off, so
			' replaying an undo step does not record new undo entries.
			Dim sso As Boolean = doc.SkipsUndoManager
			doc.SkipsUndoManager = True

			Dim marker As NodeMarker = CType(UserObject, NodeMarker)
			marker.Name = _edgeType.ToString()
			If _edgeType = LogicEdgeType.RisingEdge Then
				marker.LogicCompMnemonic = LogicComponentMnemonics.RisingEdge
			Else
				marker.LogicCompMnemonic = LogicComponentMnemonics.FallingEdge
			End If

			' Raises an UpdateLogicStatus change with empty arguments so listeners can refresh
			' after the type switch.
			Changed(BaslerSubHints.UpdateLogicStatus, 0, Nothing, Nothing, 0, Nothing, Nothing)

			doc.SkipsUndoManager = sso
		Else
			MyBase.ChangeValue(e, undo)
		End If
	End Sub

	Public Overrides Function CopyObject(ByVal env As GoCopyDictionary) As GoObject
		' The image child is rebuilt on the copy: InsertImage removes the copied "Image" child and
		' adds a new one centered on the copy's own LogicBlock.
		Dim copy As LogicEdge = CType(MyBase.CopyObject(env), LogicEdge)
		If Not copy Is Nothing Then
			copy.InsertImage()
		End If
		Return copy
	End Function

	''' <summary>
	''' The key is the fixed English component name, so every node of the same edge type shares it.
	''' </summary>
	Public Overrides Function GetKeyData() As String
		Return ComponentName
	End Function

	Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
		Get
			Return False
		End Get
	End Property

	Public Overrides ReadOnly Property InPortQuantity() As Integer
		Get
			Return 1
		End Get
	End Property

	Public Overrides ReadOnly Property IsLockable() As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' On a palette it returns False so default handling runs. In simulation it returns True
	''' without showing a menu, which swallows the click.
	''' </summary>
	Public Overrides Function OnContextClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean
		If TypeOf view Is GoPalette Then
			Return False

		ElseIf SimulationMode Then

			Return True

		Else
			Dim menu As New GoContextMenu(view)

			LogicHelpers.SetupCutCopyContextMenuItems(menu, view)

			' The edge-type item is offered only for a single selection that CanModify allows, and
			' the separator is added only when the cut/copy helpers added items.
			If view.Selection.Count = 1 AndAlso Me.CanModify() Then
				If menu.MenuItems.Count > 0 Then
					menu.MenuItems.Add(New MenuItem("-"))
				End If
				If _edgeType = LogicEdgeType.RisingEdge Then
					' The "Falling" and "Rising" tags are what ChangeEdgeType_Command matches,
					' ignoring case.
					menu.MenuItems.Add(New BaslerMenuItem(MLString.ml_string(390, "Make Falling Edge"), "Falling", AddressOf Me.ChangeEdgeType_Command))
				Else
					menu.MenuItems.Add(New BaslerMenuItem(MLString.ml_string(391, "Make Rising Edge"), "Rising", AddressOf Me.ChangeEdgeType_Command))
				End If

			End If

			LogicHelpers.SetupLockUnlockContextMenuItems(menu, view)
			menu.Show(view, evt.ViewPoint)

			Return True
		End If
	End Function

	''' <summary>
	''' Opens LogicEdgeSelector seeded with the current type and applies the chosen type on OK. It
	''' returns True only when the node may be modified, so on a locked node in a protected document
	''' the double-click is not handled.
	''' </summary>
	Public Overrides Function OnDoubleClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
		If TypeOf view Is GoPalette Then
			Return False

		ElseIf SimulationMode Then
			Return False

		Else
			'handle double click for logic selection when not simulating

			Dim handled As Boolean = False

			If CanModify() Then
				Dim selector As New LogicEdgeSelector()
				selector.startState = _edgeType

				If selector.ShowDialog(view) = DialogResult.OK Then
					Dim selectedState As LogicEdgeType = selector.selectedState
					ChangeLogicEdgeType(selectedState, _edgeType)
				End If
				selector.Dispose()
				selector = Nothing

				handled = True
			End If

			Return handled
		End If
	End Function

	Public Overrides ReadOnly Property OutPortQuantity() As Integer
		Get
			Return 1
		End Get
	End Property

	''' <summary>
	''' Works in two passes: the first sets the block color and, on the palette only, selectability;
	''' the second sets the status marker. Disabled by PLC code or by style number gives a gray,
	''' unselectable palette entry and a red marker. Disabled by device settings gives gray but
	''' selectable with a yellow marker. Enabled gives light gray and no marker.
	''' </summary>
	Protected Overrides Sub UpdateNodeEnabledStatus(ByVal onGoPalette As Boolean)
		Dim logicBlock As GoRectangle = CType(Me.FindChild("LogicBlock"), GoRectangle)

		If EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Or EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
			logicBlock.Brush = New SolidBrush(Color.DimGray)
			If onGoPalette = True Then
				Me.Selectable = False
			End If

		ElseIf EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
			logicBlock.Brush = New SolidBrush(Color.DimGray)
			If onGoPalette = True Then
				Me.Selectable = True
			End If

		Else 'enabled
			logicBlock.Brush = New SolidBrush(Color.LightGray)
			If onGoPalette = True Then
				Me.Selectable = True
			End If
		End If

		If EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Or EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
			LogicHelpers.InsertStatusMarker(Me, logicBlock, Color.Red)

		ElseIf EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
			LogicHelpers.InsertStatusMarker(Me, logicBlock, Color.Yellow)

		Else 'enabled
			LogicHelpers.RemoveStatusMarker(Me)
		End If
	End Sub

	Public Overrides ReadOnly Property UserPointName() As String
		Get
			' For example, PartID 5 on a rising edge gives "Rising Edge (5)" when the localized
			' name is the default text.
			Return String.Format("{0} ({1})", GetEdgeTypeUserName(_edgeType), PartID)
		End Get
	End Property

	''' <summary>
	''' Gets a List of LogicLibraryUserSetting objects that can be changed by the user
	''' </summary>
	'It seems that at the current time, this sub does nothing
	Public Sub GetUserChangeableSettings(ByVal list As System.Collections.Generic.List(Of LogicLibraryUserSetting), ByVal logicUserSettings As Basler.IXSATRO.LogicLibrary2.DeviceData.LogicUserSettings) Implements IGoObjectRefresh.GetUserChangeableSettings
	End Sub


	''' <summary>
	''' The "TestInfo" label is created on first use and then reused. Its text is FEP(PartID) or
	''' REP(PartID), for example REP(12). All edits run with undo recording off, and the previous
	''' SkipsUndoManager value is restored in Finally.
	''' </summary>
	Public Sub RefreshTestInfo(Optional ByVal removeTestInfo As Boolean = False) Implements IGoObjectRefresh.RefreshTestInfo
		Dim sso As Boolean = Document.SkipsUndoManager
		Document.SkipsUndoManager = True

		Try
			SuspendsUpdates = True

			If removeTestInfo = True Then

				RemoveTestInfoLabel()
			Else
				Dim testInfoLabel As GoText = CType(Me.FindChild("TestInfo"), GoText)

				If testInfoLabel Is Nothing Then
					AddTestInfoLabel()
					testInfoLabel = CType(Me.FindChild("TestInfo"), GoText)
				End If

				If _edgeType = LogicEdgeType.FallingEdge Then
					testInfoLabel.Text = String.Format("FEP({0})", Me.PartID)
				Else
					testInfoLabel.Text = String.Format("REP({0})", Me.PartID)
				End If

				testInfoLabel.Visible = True
			End If

			SuspendsUpdates = False
		Finally
			Document.SkipsUndoManager = sso
		End Try
	End Sub

	Public Sub RefreshUserStrings(ByVal logicUserSettings As Basler.IXSATRO.LogicLibrary2.DeviceData.LogicUserSettings) Implements IGoObjectRefresh.RefreshUserStrings
	End Sub

	Public ReadOnly Property LayerName() As String Implements IInternalLogicNode.LayerName
		Get
			' Layer.Identifier is converted to a string and used as the key into the document's
			' LogicLayers to get the user layer name.
			Dim logicLayerNumber As String = Layer.Identifier.ToString 'the string of the layer number, ie. "Layer1" or "Layer3"
			Dim doc As BaslerGoDocument = CType(Document, BaslerGoDocument)
			Return doc.LogicLayers(logicLayerNumber).Name
		End Get
	End Property

	Public ReadOnly Property NodeName() As String Implements IInternalLogicNode.NodeName
		Get
			Return BaslerGoNode.GetPortNodeName(Me, Nothing)
		End Get
	End Property

	''' <summary>
	''' Validity is read back from the border color: UpdateBorderColor paints it black only when the
	''' node is reachable from an input node.
	''' </summary>
	Public ReadOnly Property ValidInternalLogicNode() As Boolean Implements IInternalLogicNode.ValidInternalLogicNode
		Get
			Dim logicBlock As GoRectangle = CType(Me.FindChild("LogicBlock"), GoRectangle)
			Return (logicBlock.PenColor = Color.Black)
		End Get
	End Property

	''' <summary>
	''' Recolors the border red or black with undo recording off, because this reflects computed
	''' reachability rather than a user edit.
	''' </summary>
	Public Sub UpdateBorderColor(ByVal reachableFromInputNode As Boolean) Implements IInternalLogicNode.UpdateBorderColor
		Dim sso As Boolean = Document.SkipsUndoManager
		Document.SkipsUndoManager = True

		Dim logicBlock As GoRectangle = CType(Me.FindChild("LogicBlock"), GoRectangle)

		If reachableFromInputNode Then
			logicBlock.PenColor = Color.Black
		Else
			logicBlock.PenColor = Color.Red
		End If
		Document.SkipsUndoManager = sso
	End Sub

	''' <summary>
	''' Fixed English names, not localized. They serve as GetKeyData and as the OldValue and
	''' NewValue in edge type change records that ChangeValue matches against LogicNodes.
	''' </summary>
	Public ReadOnly Property ComponentName() As String Implements ILogicComponent.ComponentName
		Get
			If _edgeType = LogicEdgeType.RisingEdge Then
				Return "Rising Edge"
			Else
				Return "Falling Edge"
			End If
		End Get

	End Property

	''' <summary>
	''' Same mapping for any edge type; ChangeLogicEdgeType uses it to name both the old and the new
	''' type.
	''' </summary>
	Public ReadOnly Property ComponentName(ByVal edgeType As LogicEdgeType) As String
		Get
			If edgeType = LogicEdgeType.RisingEdge Then
				Return "Rising Edge"
			Else
				Return "Falling Edge"
			End If
		End Get

	End Property

	''' <summary>
	''' Each assignment, even of the same value, reapplies port state and colors through
	''' UpdateSimulationMode.
	''' </summary>
	Public Property SimulationMode() As Boolean Implements ISimulationObject.SimulationMode
		Get
			Return _simulationMode
		End Get
		Set(ByVal Value As Boolean)
			_simulationMode = Value
			UpdateSimulationMode()
		End Set
	End Property

	''' <summary>
	''' Left empty; the output starts low because _logicState defaults to False.
	''' </summary>
	Public Sub InitializeOutputPorts(ByVal inputStates As Dictionary(Of String, Boolean)) Implements ISimulationObject.InitializeOutputPorts

	End Sub


#Region "Private Methods"

	''' <summary>
	''' Sets the output logic state of the component based on the current input state and the old input state
	''' </summary>
	''' <returns>The new logic state of the output</returns>
	''' <remarks>
	''' The output logic state is True is the input gose from off to on when adge type is rising edge and 
	'''	the input goes from on to off when the edge type is falling edge.
	''' </remarks>
	Private Function GetOutputLogicState(ByVal newLogicState As Boolean) As Boolean
		' For example, a falling edge with old True and new False returns True; with old True and
		' new True it returns False. Any other input pair returns False.
		Dim currentState As Boolean = False

		If Me._edgeType = LogicEdgeType.FallingEdge Then
			If Me._oldLogicState = True AndAlso newLogicState = False Then
				currentState = True
			End If
		Else
			If _oldLogicState = False AndAlso newLogicState = True Then
				currentState = True
			End If
		End If

		' Stores the input level on every call, so this must run once per input change; a second
		' call with the same level would report no edge.
		Me._oldLogicState = newLogicState
		Return currentState
	End Function

	''' <summary>
	''' inputName is not used because there is only one input. This method only raises the output;
	''' lowering it is left to ProcessNode. The input port is painted with the logic 1 or logic 0
	''' color to match the new level.
	''' </summary>
	Public Sub InputPortLogicStateChanged(ByVal inputName As String, ByVal newLogicState As Boolean) Implements ISimulationObject.InputPortLogicStateChanged
		If Me.SimulationMode Then
			If Me.GetOutputLogicState(newLogicState) = True Then
				Me._outputCount = 0
				Me._logicState = True
			End If

			Dim inputPort As InputPort = TryCast(Me.FindChild("InputPort"), InputPort)

			If newLogicState = True Then
				If Not inputPort Is Nothing Then
					inputPort.Brush = New SolidBrush(Color.FromArgb(Me._logic1Color))
					inputPort.Pen = New Pen(Color.FromArgb(Me._logic1Color))
				End If
			Else
				If Not inputPort Is Nothing Then
					inputPort.Brush = New SolidBrush(Color.FromArgb(Me._logic0Color))
					inputPort.Pen = New Pen(Color.FromArgb(Me._logic0Color))
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Trace: an edge sets _logicState True and the count to 0. The first ProcessNode call raises
	''' the count to 1 and sends True to the links. The second raises it to 2, clears the state and
	''' sends False. So, without a further edge, the output stays high for exactly one processing
	''' step. A new edge in between resets the count and lengthens the pulse.
	''' </summary>
	Public Sub ProcessNode() Implements ISimulationObject.ProcessNode
		If Me.SimulationMode Then
			If Me._logicState = True Then
				Me._outputCount += 1
			End If

			If Me._outputCount = 2 Then
				Me._logicState = False
				Me._outputCount = 0
			End If

			Dim outputPort As OutputPort = CType(Me.FindChild("OutputPort"), OutputPort)
			Dim logicBlock As GoShape = CType(Me.FindChild("LogicBlock"), GoShape)

			If Me._logicState = True Then
				logicBlock.Brush = New SolidBrush(Color.FromArgb(Me._logic1Color))
				outputPort.Brush = New SolidBrush(Color.FromArgb(Me._logic1Color))
			Else
				logicBlock.Brush = New SolidBrush(Color.FromArgb(Me._logic0Color))
				outputPort.Brush = New SolidBrush(Color.FromArgb(Me._logic0Color))
			End If

			' Every link on the output port must be a GraphLink; otherwise CType throws
			' InvalidCastException.
			Dim portLink As GoPortLinkEnumerator
			portLink = outputPort.Links.GetEnumerator()
			Using portLink
				While portLink.MoveNext()
					CType(portLink.Current, GraphLink).LogicState = Me._logicState
				End While
			End Using
		End If
	End Sub

	''' <summary>
	''' Entering simulation copies the document's logic colors once, so later color changes take
	''' effect only when the mode is switched on again. Leaving simulation repaints the block silver
	''' and the output port black.
	''' </summary>
	Private Sub UpdateSimulationMode()
		CType(Me.FindChild("InputPort"), BaseInputPort).SimulationMode = Me.SimulationMode

		If SimulationMode = True Then
			Dim doc As BaslerGoDocument = CType(Document, BaslerGoDocument)
			_logic0Color = doc.Logic0Color
			_logic1Color = doc.Logic1Color
		Else
			Dim logicBlock As GoShape = CType(Me.FindChild("LogicBlock"), GoShape)
			logicBlock.Brush = Brushes.Silver

			Dim outputPort As OutputPort = CType(Me.FindChild("OutputPort"), OutputPort)
			outputPort.Brush = Brushes.Black
		End If
	End Sub

#End Region

	''' <summary>
	''' Saves the current state of the object to the given XmlWriter
	''' </summary>
	''' <param name="xmlWriter">XmlWriter used to save the state</param>
	''' <param name="testMode"> Indicate that BESTtest is saving, not IXSATRO</param>
	''' <remarks></remarks>
	Public Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False) Implements IXMLSaveState.SaveObjectState

		' The element has Type (the integer mnemonic), PartID, Locked and X/Y converted with
		' GetSaveValue. TypeName and the PortLinks counts are added only in test mode.
		xmlWriter.WriteStartElement("Node")

		Dim m As NodeMarker = CType(Me.UserObject, NodeMarker)
		xmlWriter.WriteAttributeString("Type", CInt(m.LogicCompMnemonic).ToString)
		If testMode = True Then xmlWriter.WriteAttributeString("TypeName", m.Name)

		xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(Me.PartID))
		xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(Me.IsLocked))
		xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Left)))
		xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Top)))

		' The input port must be written before the output port, because Initialize reads the
		' input PartID from FirstChild and the output PartID from LastChild.
		xmlWriter.WriteStartElement("Port")
		Dim p As InputPort = CType(Me.FindChild("InputPort"), InputPort)
		xmlWriter.WriteAttributeString("Type", "Input")
		xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(p.PartID))
		If testMode = True Then xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(p.LinksCount))
		xmlWriter.WriteEndElement()

		xmlWriter.WriteStartElement("Port")
		Dim q As OutputPort = CType(Me.FindChild("OutputPort"), OutputPort)
		xmlWriter.WriteAttributeString("Type", "Output")
		xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(q.PartID))
		If testMode = True Then xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(q.LinksCount))
		xmlWriter.WriteEndElement()

		xmlWriter.WriteEndElement()
	End Sub

	''' <summary>
	''' Changes the Logic Edge to it's counterpart
	'''  (e.g., a Rising Edge becomes a Falling Edge, and vice versa)
	''' </summary>
	''' <param name="sender">Must be from class <see cref="Basler.Utilities.BaslerMenuItem"></see></param>
	''' <param name="e"></param>
	Protected Sub ChangeEdgeType_Command(ByVal sender As Object, ByVal e As System.EventArgs)
		' The tag is compared in upper case. If it matches neither value, newEdgeType keeps its
		' default of 0, which is FallingEdge.
		If TypeOf sender Is BaslerMenuItem Then
			Dim menuItem As BaslerMenuItem = CType(sender, BaslerMenuItem)
			Dim newEdgeType As LogicEdgeType

			If menuItem.Tag.ToString.ToUpper = "FALLING" Then
				newEdgeType = LogicEdgeType.FallingEdge
			ElseIf menuItem.Tag.ToString.ToUpper = "RISING" Then
				newEdgeType = LogicEdgeType.RisingEdge
			End If
			ChangeLogicEdgeType(newEdgeType, _edgeType)
		End If
	End Sub

	''' <summary>
	''' Draws the input port of the node
	''' </summary>
	''' <param name="inputPortMarker"></param>
	Protected Sub DrawInput(ByVal inputPortMarker As PortMarker, Optional ByVal partID As Integer = -1)
		' LogicBlock must already be added, because its bounds place the port; Initialize
		' therefore calls DrawLogicBlock first. The port sits just inside the block's left edge,
		' vertically centered. For example, with block Y 0, height 39 and port height 9, the
		' port's Y is 19.5 - 4.5 = 15.
		Dim ob As RectangleF = CType(Me.FindChild("LogicBlock"), GoShape).Bounds 'bounding rectangle of logic block

		' create input port
		Dim ip As InputPort = New InputPort(True, False)
		ip.PartID = partID
		ip.UserObject = inputPortMarker
		ip.Style = CType(3, GoPortStyle)
		Dim ib As RectangleF = New RectangleF()
		ib.X = ob.X
		ib.Y = ob.Y + ob.Height / 2 - Me.PortHeight / 2
		ib.Height = Me.PortHeight
		ib.Width = Me.PortWidth
		ip.Bounds = ib
		Me.Add(ip)
		Me.AddChildName("InputPort", ip)
	End Sub

	''' <summary>
	''' Draws the output port of the node
	''' </summary>
	''' <param name="outputPortMarker"></param>
	Protected Sub DrawOutput(ByVal outputPortMarker As PortMarker, Optional ByVal partID As Integer = -1)
		' draw output port
		Dim ob As RectangleF = CType(Me.FindChild("LogicBlock"), GoShape).Bounds 'bounding rectangle of logic block

		Dim op As OutputPort = New OutputPort(True)
		op.PartID = partID
		op.UserObject = outputPortMarker
		op.Style = CType(3, GoPortStyle)
		Dim ib As New RectangleF
		' Starts at the block's right edge, so the output port lies just outside the block, unlike
		' the input port.
		ib.X = ob.X + ob.Width
		ib.Y = ob.Y + ob.Height / 2 - Me.PortHeight / 2
		ib.Height = Me.PortHeight
		ib.Width = Me.PortWidth
		op.Bounds = ib
		Me.Add(op)
		Me.AddChildName("OutputPort", op)
	End Sub

	''' <summary>
	''' Placed directly below the node, full width and 15 high, and hidden until RefreshTestInfo
	''' fills it in and shows it.
	''' </summary>
	Private Sub AddTestInfoLabel()
		Dim testInfoLabel As GoText = New GoText()
		testInfoLabel.Bounds = New RectangleF(Me.Left, Me.Top + Me.Height, Me.Width, 15)
		testInfoLabel.Alignment = 16
		testInfoLabel.FontSize = 8
		testInfoLabel.Visible = False
		testInfoLabel.Selectable = False
		Me.Add(testInfoLabel)
		Me.AddChildName("TestInfo", testInfoLabel)
	End Sub

	'handles changing the edge type of the node as one undoable transaction
	Private Sub ChangeLogicEdgeType(ByVal newEdgeType As LogicEdgeType, ByVal oldEdgeType As LogicEdgeType)
		' All edits run inside one undo transaction so the type switch undoes as a single step.
		' The Changed call records the old and new enum values and names that ChangeValue later
		' reads.
		Dim doc As GoDocument = Document

		doc.UndoManager.StartTransaction()

		_edgeType = newEdgeType

		Dim marker As NodeMarker = CType(UserObject, NodeMarker)
		marker.Name = _edgeType.ToString()
		If _edgeType = LogicEdgeType.RisingEdge Then
			marker.LogicCompMnemonic = LogicComponentMnemonics.RisingEdge
		Else
			marker.LogicCompMnemonic = LogicComponentMnemonics.FallingEdge
		End If

		InsertImage()

		Me.Changed(BaslerSubHints.LogicEdgeTypeChange, oldEdgeType, ComponentName(oldEdgeType), Nothing, newEdgeType, ComponentName(newEdgeType), Nothing)
		doc.UndoManager.FinishTransaction(String.Format(MLString.ml_string(392, "Change Logic Gate to {0}"), GetEdgeTypeUserName(newEdgeType)))
	End Sub

	Private Function CanModify() As Boolean
		' Editing is blocked only when the node is locked and the document is also protected; a
		' locked node in an unprotected document stays editable.
		Return Not (Me.IsLocked() AndAlso CType(Document, BaslerGoDocument).LogicDocumentProtected)
	End Function

	Private Sub DrawLogicBlock()
		Dim box As New GoRectangle   ' logic rectangle

		' Anchored at the node's current top-left corner, so it must be drawn before the ports and
		' the image, which are placed from its bounds.
		_boxRect.X = Me.Left
		_boxRect.Y = Me.Top
		_boxRect.Width = DiagramScaler.GetScaledValue(40)
		_boxRect.Height = DiagramScaler.GetScaledValue(39)

		box.Bounds = _boxRect
		box.Brush = New SolidBrush(Color.LightGray)
		box.Selectable = False
		Me.Add(box)
		Me.AddChildName("LogicBlock", box)
	End Sub

	''' <summary>
	''' Localized user-facing name, used for the tooltip, the point name and the undo text, unlike
	''' the fixed strings in ComponentName.
	''' </summary>
	Private Function GetEdgeTypeUserName(ByVal edgeType As LogicEdgeType) As String
		If edgeType = LogicEdgeType.RisingEdge Then
			Return MLString.ml_string(119, "Rising Edge")
		Else
			Return MLString.ml_string(118, "Falling Edge")
		End If
	End Function

	''' <summary>
	''' Initialize a new instance of the component
	''' </summary>
	''' <param name="node">Not null if the node is being restored from xml</param>
	Private Sub Initialize(Optional ByVal node As XmlNode = Nothing)

		' PartID defaults to -1 and Locked to False when the attributes are absent.
		If node IsNot Nothing Then
			PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
			SetIsLocked(XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False))
		End If

		Dim logicEdgeMarker As NodeMarker = SetupLogicEdge()
		Me.UserObject = logicEdgeMarker

		DrawLogicBlock()
		InsertImage()

		Dim inputPortMarker As New PortMarker() With {.Name = "Input", .InternalExitPort = True}

		If node IsNot Nothing Then
			' Port PartIDs come from the first and last child elements, matching the order
			' SaveObjectState writes.
			Dim p As Int32 = XMLLogicFileRoutines.GetAttribute_Integer(node.FirstChild, "PartID", -1)
			DrawInput(inputPortMarker, p)
		Else
			DrawInput(inputPortMarker)
		End If
		Dim outputPortMarker As New PortMarker() With {.Name = "Output"}

		If node IsNot Nothing Then
			Dim p As Int32 = XMLLogicFileRoutines.GetAttribute_Integer(node.LastChild, "PartID", -1)
			DrawOutput(outputPortMarker, p)

		Else
			DrawOutput(outputPortMarker)
		End If

		If node IsNot Nothing Then
			' The position is applied after all children exist, so setting Left and Top on the
			' group moves the block, image and ports together. A missing X or Y attribute gives 0.
			Left = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0))
			Top = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0))
		End If

		InsertLockImage()

	End Sub

	'Resizes image based on gate size
	Private Sub InsertImage()
		' Replaces any existing image and centers the new one on the block. For example, with a
		' block 40 wide and an image 20 wide, the image's X is Left + 10.
		Dim logic As GoObject = Me.FindChild("LogicBlock")

		Dim oldImage As GoObject = Me.FindChild("Image")
		If oldImage IsNot Nothing Then
			Me.Remove(oldImage)
			Me.RemoveChildName("Image")
		End If

		Dim goImage As GoImage = New GoImage()

		If _edgeType = LogicEdgeType.RisingEdge Then
			goImage.Image = Basler.Utilities.ResourceUtilities.GetEmbeddedImage("RisingEdge.gif")
		Else
			goImage.Image = Basler.Utilities.ResourceUtilities.GetEmbeddedImage("FallingEdge.gif")
		End If

		goImage.AutoRescales = True

		' The image's own pixel size is passed through the same scaling as the block and ports.
		goImage.Size = New SizeF(DiagramScaler.GetScaledValue(goImage.Width), DiagramScaler.GetScaledValue(goImage.Height))
		Dim newPos As New PointF()
		newPos.X = Me.Left + (logic.Width / 2 - goImage.Width / 2)
		newPos.Y = Me.Top + (logic.Height / 2 - goImage.Height / 2)
		goImage.Position = newPos

		goImage.Selectable = False
		Me.Add(goImage)
		Me.AddChildName("Image", goImage)
	End Sub

	Private Function SetupLogicEdge() As NodeMarker
		Dim logicEdgeNodeMarker As NodeMarker = New NodeMarker()
		' Enum ToString gives "RisingEdge" or "FallingEdge". SaveObjectState writes this as
		' TypeName in test mode.
		logicEdgeNodeMarker.Name = _edgeType.ToString()


		If _edgeType = LogicEdgeType.RisingEdge Then
			logicEdgeNodeMarker.LogicCompMnemonic = LogicComponentMnemonics.RisingEdge
		Else
			logicEdgeNodeMarker.LogicCompMnemonic = LogicComponentMnemonics.FallingEdge
		End If

		Return logicEdgeNodeMarker
	End Function

	Private Sub RemoveTestInfoLabel()
		' Does nothing if the label was never created.
		Dim testInfoLabel As GoObject = Me.FindChild("TestInfo")

		If testInfoLabel IsNot Nothing Then
			Me.Remove(testInfoLabel)
			Me.RemoveChildName("TestInfo")
		End If

	End Sub

#End Region

End Class

End Namespace
