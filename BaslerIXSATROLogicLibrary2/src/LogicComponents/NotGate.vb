' Implements the NOT logic-diagram node: one input and one output, where the output is the inverse
' of the input. A node is built either fresh or from a saved Node element. In both cases
' Initialize calls DrawShape for the body, adds two named ports, then applies any saved position
' and the lock image. Every other method finds these children by name, so they depend on
' Initialize having registered them. In simulation, InputPortLogicStateChanged only records the
' input and colours it, and ProcessNode then inverts it and drives the body, output port and
' links.
Imports System.Drawing
Imports System.Xml
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers

Namespace LogicComponents

    ''' <summary>
    ''' The NOT gate: one input, one output that is the inverse of the input, drawn as an ANSI
    ''' triangle or an IEC block marked "1".
    ''' </summary>
    <Serializable()>
    Friend Class NotGate
        Inherits BaslerGoNode
        Implements IGoObjectRefresh, IInternalLogicNode, ILogicComponent, ILogicGate, ISimulationObject, IXMLSaveState

        ''' <summary>
        ''' ANSI is the default for a palette node; the XML constructor overwrites it before
        ''' Initialize, so DrawShape draws the saved symbol.
        ''' </summary>
        Private _symbolType As LogicGate.LogicSymbolType = LogicGate.LogicSymbolType.ANSI
        ''' <summary>
        ''' Holds the last simulated input. Switching simulation on resets it to False, so a
        ''' ProcessNode call before any input event drives the output True.
        ''' </summary>
        Private _inputState As Boolean
        ''' <summary>
        ''' This and the next field hold ARGB values copied from the document when simulation
        ''' starts; Color.FromArgb turns them back into colours for the ports and body.
        ''' </summary>
        Private _logic0Color As Integer
        Private _logic1Color As Integer
        Private _simulationMode As Boolean

        ''' <summary>
        ''' A fresh node sets no PartID here, and both ports get -1.
        ''' </summary>
        Public Sub New()
            Initialize()
        End Sub

        ''' <summary>
        ''' The symbol type must be stored before Initialize, because DrawShape reads it to choose
        ''' the triangle or the IEC block.
        ''' </summary>
        Public Sub New(ByVal node As XmlNode, ByVal symbolType As LogicGate.LogicSymbolType)
            _symbolType = symbolType
            Initialize(node)
        End Sub

#Region " BaslerGoNode "

        ''' <summary>
        ''' The setter ignores assigned text, so the tooltip always comes from string 342, or the
        ''' default text when the string table has no entry.
        ''' </summary>
        Public Overrides Property ToolTipText() As String
            Get
                Return MLString.ml_string(342, "NOT gate")
            End Get
            Set(ByVal value As String)
            End Set
        End Property

        ''' <summary>
        ''' The key is the constant component name, so every NOT gate returns the same key data.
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

        Public Overrides ReadOnly Property OutPortQuantity() As Integer
            Get
                Return 1
            End Get
        End Property

        Public Overrides ReadOnly Property UserPointName() As String
            Get
                ' For PartID 12 with the fallback text, this gives "NOT Gate (12)".
                Return String.Format(MLString.ml_string(606, "NOT Gate ({0})"), PartID)
            End Get
        End Property

        ''' <summary>
        ''' Grey with a red marker when disabled by PLC code or style number (not selectable on the
        ''' palette), grey with a yellow marker when disabled by device settings, silver otherwise.
        ''' </summary>
        Protected Overrides Sub UpdateNodeEnabledStatus(ByVal onGoPalette As Boolean)
            Dim body As GoShape = DirectCast(FindChild("ShapeMain"), GoShape)
            If EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Or EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
                body.Brush = New SolidBrush(Color.DimGray)
                ' Selectability is changed only on the palette; on a diagram the node keeps
                ' whatever Selectable it already had.
                If onGoPalette Then Selectable = False
                LogicHelpers.InsertStatusMarker(Me, body, Color.Red)
            ElseIf EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
                body.Brush = New SolidBrush(Color.DimGray)
                If onGoPalette Then Selectable = True
                LogicHelpers.InsertStatusMarker(Me, body, Color.Yellow)
            Else
                body.Brush = New SolidBrush(Color.Silver)
                If onGoPalette Then Selectable = True
                LogicHelpers.RemoveStatusMarker(Me)
            End If
        End Sub

#End Region

#Region " ILogicComponent, ILogicGate "

        Public ReadOnly Property ComponentName() As String Implements ILogicComponent.ComponentName
            Get
                Return "NOT Gate"
            End Get
        End Property

        ''' <summary>
        ''' Redraws the body in the given symbol; the border colour is kept and not recorded for undo.
        ''' </summary>
        Public Sub ChangeLogicGateSymbol(ByVal symbol As LogicGate.LogicSymbolType) Implements ILogicGate.ChangeLogicGateSymbol
            ' Saves the caller's undo setting and restores it, rather than forcing False, so a
            ' caller that had already switched recording off keeps it off.
            Dim skipsUndoManager As Boolean = Document.SkipsUndoManager
            Document.SkipsUndoManager = True
            Try
                _symbolType = symbol
                ' DrawShape keeps the old body's position and border colour, so only the symbol
                ' changes.
                DrawShape()
            Finally
                Document.SkipsUndoManager = skipsUndoManager
            End Try
        End Sub

#End Region

#Region " IGoObjectRefresh "

        ''' <summary>
        ''' The NOT gate has no user-changeable settings, so the list is returned unchanged.
        ''' </summary>
        Public Sub GetUserChangeableSettings(ByVal list As List(Of LogicLibraryUserSetting), ByVal logicUserSettings As DeviceData.LogicUserSettings) Implements IGoObjectRefresh.GetUserChangeableSettings
        End Sub

        Public Sub RefreshUserStrings(ByVal logicUserSettings As DeviceData.LogicUserSettings) Implements IGoObjectRefresh.RefreshUserStrings
        End Sub

        ''' <summary>
        ''' Shows (or removes) a label under the gate with the gate, input and output part IDs.
        ''' </summary>
        Public Sub RefreshTestInfo(Optional ByVal removeTestInfo As Boolean = False) Implements IGoObjectRefresh.RefreshTestInfo
            Dim skipsUndoManager As Boolean = Document.SkipsUndoManager
            Document.SkipsUndoManager = True
            Try
                Dim label As GoText = DirectCast(FindChild("TestInfo"), GoText)
                If removeTestInfo Then
                    If label IsNot Nothing Then
                        Remove(label)
                        RemoveChildName("TestInfo")
                    End If
                Else
                    If label Is Nothing Then
                        ' Places the label just under the node (y = Top + Height) across its full
                        ' width, 15 high, and makes it unselectable.
                        label = New GoText With {.Bounds = New RectangleF(Left, Top + Height, Width, 15), .Alignment = 16, .FontSize = 8, .Selectable = False}
                        Add(label)
                        AddChildName("TestInfo", label)
                    End If
                    ' With gate 5, input port 6 and output port 7, the text is "5, 6, 7". Both
                    ' ports must exist or the cast result is Nothing and PartID fails.
                    label.Text = String.Format("{0}, {1}, {2}", PartID, DirectCast(FindChild("InputPort"), GoPort).PartID, DirectCast(FindChild("OutputPort"), GoPort).PartID)
                    label.Visible = True
                End If
            Finally
                Document.SkipsUndoManager = skipsUndoManager
            End Try
        End Sub

#End Region

#Region " IInternalLogicNode "

        Public ReadOnly Property LayerName() As String Implements IInternalLogicNode.LayerName
            Get
                ' Looks the layer up by the string form of its identifier in the document's
                ' LogicLayers, so the document must be a BaslerGoDocument.
                Return DirectCast(Document, BaslerGoDocument).LogicLayers(Layer.Identifier.ToString()).Name
            End Get
        End Property

        Public ReadOnly Property NodeName() As String Implements IInternalLogicNode.NodeName
            Get
                Return BaslerGoNode.GetPortNodeName(Me, Nothing)
            End Get
        End Property

        Public ReadOnly Property ValidInternalLogicNode() As Boolean Implements IInternalLogicNode.ValidInternalLogicNode
            Get
                ' Reads validity back from the border colour set by UpdateBorderColor: black means
                ' reachable from an input node, and any other colour counts as invalid.
                Return DirectCast(FindChild("ShapeMain"), GoShape).PenColor = Color.Black
            End Get
        End Property

        Public Sub UpdateBorderColor(ByVal reachableFromInputNode As Boolean) Implements IInternalLogicNode.UpdateBorderColor
            Dim skipsUndoManager As Boolean = Document.SkipsUndoManager
            Document.SkipsUndoManager = True
            ' A red border both shows the gate as unreachable and makes ValidInternalLogicNode
            ' report False.
            DirectCast(FindChild("ShapeMain"), GoShape).PenColor = If(reachableFromInputNode, Color.Black, Color.Red)
            Document.SkipsUndoManager = skipsUndoManager
        End Sub

#End Region

#Region " ISimulationObject "

        Public Property SimulationMode() As Boolean Implements ISimulationObject.SimulationMode
            Get
                Return _simulationMode
            End Get
            Set(ByVal value As Boolean)
                _simulationMode = value
                ' The input port follows the gate into and out of simulation.
                DirectCast(FindChild("InputPort"), BaseInputPort).SimulationMode = value
                If value Then
                    Dim doc As BaslerGoDocument = DirectCast(Document, BaslerGoDocument)
                    ' The colours are copied only when simulation is switched on, so later changes
                    ' to the document's colours take effect on the next switch-on.
                    _logic0Color = doc.Logic0Color
                    _logic1Color = doc.Logic1Color
                    _inputState = False
                Else
                    ' Leaving simulation restores the idle silver body and black output port; the
                    ' input port is reset through its own SimulationMode setter above.
                    DirectCast(FindChild("ShapeMain"), GoShape).Brush = New SolidBrush(Color.Silver)
                    DirectCast(FindChild("OutputPort"), GoPort).Brush = Brushes.Black
                End If
            End Set
        End Property

        Public Sub InitializeOutputPorts(ByVal outputPortLogicStates As Dictionary(Of String, Boolean)) Implements ISimulationObject.InitializeOutputPorts
        End Sub

        Public Sub InputPortLogicStateChanged(ByVal inputName As String, ByVal newLogicState As Boolean) Implements ISimulationObject.InputPortLogicStateChanged
            If SimulationMode Then
                ' Only stores and shows the new input; the output changes when ProcessNode runs
                ' afterwards.
                _inputState = newLogicState
                Dim inPort As GoPort = DirectCast(FindChild("InputPort"), GoPort)
                Dim stateColor As Color = Color.FromArgb(If(newLogicState, _logic1Color, _logic0Color))
                inPort.Brush = New SolidBrush(stateColor)
                inPort.Pen = New Pen(stateColor)
            End If
        End Sub

        ''' <summary>
        ''' Drives the output, and every link leaving it, with the inverse of the input.
        ''' </summary>
        Public Sub ProcessNode() Implements ISimulationObject.ProcessNode
            If SimulationMode Then
                ' Input True gives output False: the body and output port take the logic-0 colour,
                ' and every outgoing link gets False.
                Dim outputState As Boolean = Not _inputState
                Dim stateColor As Color = Color.FromArgb(If(outputState, _logic1Color, _logic0Color))
                Dim outPort As GoPort = DirectCast(FindChild("OutputPort"), GoPort)
                DirectCast(FindChild("ShapeMain"), GoShape).Brush = New SolidBrush(stateColor)
                outPort.Brush = New SolidBrush(stateColor)
                For Each link As IGoLink In outPort.Links
                    ' Each outgoing link must be a GraphLink, or the cast throws.
                    DirectCast(link, GraphLink).LogicState = outputState
                Next
            End If
        End Sub

#End Region

#Region " IXMLSaveState "

        ''' <summary>
        ''' Writes the Node element with the input Port first and the output Port last, the order
        ''' Initialize reads them back in.
        ''' </summary>
        Public Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False) Implements IXMLSaveState.SaveObjectState
            xmlWriter.WriteStartElement("Node")
            Dim marker As NodeMarker = DirectCast(UserObject, NodeMarker)
            ' Type is the numeric mnemonic from the NodeMarker set in Initialize.
            xmlWriter.WriteAttributeString("Type", CInt(marker.LogicCompMnemonic).ToString)
            ' Test mode adds the readable type name here and link counts on the ports.
            If testMode Then xmlWriter.WriteAttributeString("TypeName", marker.Name)
            xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
            xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))
            ' This and the next attribute pass Left and Top through DiagramScaler.GetSaveValue;
            ' Initialize scales them back with GetScaledValue.
            xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Left)))
            xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(DiagramScaler.GetSaveValue(Top)))
            ' The fixed array fixes the order: the input Port element is written first and the
            ' output Port element last.
            For Each portName As String In {"InputPort", "OutputPort"}
                Dim port As GoPort = DirectCast(FindChild(portName), GoPort)
                xmlWriter.WriteStartElement("Port")
                xmlWriter.WriteAttributeString("Type", If(portName = "InputPort", "Input", "Output"))
                xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
                If testMode Then xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()
        End Sub

#End Region

#Region " Private Methods "

        Private Sub Initialize(Optional ByVal node As XmlNode = Nothing)
            If node IsNot Nothing Then
                ' A missing PartID attribute gives -1, the same as a new node.
                PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                SetIsLocked(XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False))
            End If

            ' The marker supplies the Type mnemonic that SaveObjectState writes.
            UserObject = New NodeMarker With {.LogicCompMnemonic = LogicComponentMnemonics.NotGate, .Name = "NOTGate"}

            ' The body is built before the ports; DrawShape inserts it at index 0, so it stays
            ' behind them.
            DrawShape()

            ' Ports are centred on the 40-high body: unscaled, the top of a port is at Top + 20 -
            ' 4.5 = Top + 15.5.
            Dim height As Single = DiagramScaler.GetScaledValue(40)
            Dim portSize As Single = DiagramScaler.GetScaledValue(9)
            Dim inPort As New InputPort(True, False) With {
                .PartID = If(node Is Nothing, -1, XMLLogicFileRoutines.GetAttribute_Integer(node.FirstChild, "PartID", -1)),
                .UserObject = New PortMarker() With {.Name = "Input", .InternalExitPort = True},
                .Style = GoPortStyle.Rectangle,
                .Bounds = New RectangleF(Left, Top + height / 2 - portSize / 2, portSize, portSize)}
            Add(inPort)
            AddChildName("InputPort", inPort)

            ' The output port starts at x = Left + 30, the body's right edge, and sticks 9 units
            ' past it.
            Dim outPort As New OutputPort(True) With {
                .PartID = If(node Is Nothing, -1, XMLLogicFileRoutines.GetAttribute_Integer(node.LastChild, "PartID", -1)),
                .UserObject = New PortMarker() With {.Name = "Output"},
                .Style = GoPortStyle.Ellipse,
                .Bounds = New RectangleF(Left + DiagramScaler.GetScaledValue(30), Top + height / 2 - portSize / 2, portSize, portSize)}
            Add(outPort)
            AddChildName("OutputPort", outPort)

            ' The saved X and Y are applied only after every child exists at the default origin; a
            ' missing attribute gives 0.
            If node IsNot Nothing Then
                Left = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0))
                Top = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0))
            End If

            InsertLockImage()
        End Sub

        ''' <summary>
        ''' (Re)builds the 30 by 40 body behind the other children: a triangle for ANSI, a block
        ''' with an IEC "1" otherwise. The old body's left, top and pen colour are kept.
        ''' </summary>
        Private Sub DrawShape()
            ' The body is 30 wide and 40 high in unscaled units, placed at the node's current left
            ' and top.
            Dim bounds As New RectangleF(Left, Top, DiagramScaler.GetScaledValue(30), DiagramScaler.GetScaledValue(40))
            Dim penColor As Color = Color.Black
            Dim oldBody As GoShape = DirectCast(FindChild("ShapeMain"), GoShape)
            If oldBody IsNot Nothing Then
                ' Keeps the old border colour, so a red unreachable marking survives a symbol
                ' change.
                penColor = oldBody.PenColor
                ' Reusing the old body's position stops a symbol change from moving the gate.
                bounds.Location = oldBody.Position
                Remove(oldBody)
                RemoveChildName("ShapeMain")
            End If
            ' The IEC "1" is always removed, so rebuilding as ANSI leaves no stray label.
            Dim oldText As GoObject = FindChild("IECText")
            If oldText IsNot Nothing Then
                Remove(oldText)
                RemoveChildName("IECText")
            End If

            Dim body As GoShape
            If _symbolType = LogicGate.LogicSymbolType.ANSI Then
                body = New LogicShapes.NotGateShape()
            Else
                body = New GoRectangle()
            End If
            body.Bounds = bounds
            body.Brush = New SolidBrush(Color.Silver)
            body.PenColor = penColor
            body.Selectable = False
            ' Index 0 puts the body behind the ports and any marker or label.
            Insert(0, body)
            AddChildName("ShapeMain", body)

            If _symbolType = LogicGate.LogicSymbolType.IEC Then
                Dim iecText As New BaslerGoText With {
                    .Bounds = New RectangleF(bounds.X, bounds.Y + DiagramScaler.GetScaledValue(2), bounds.Width, DiagramScaler.GetScaledValue(15)),
                    .Alignment = 1, .FontSize = 12, .Selectable = False, .Text = "1"}
                ' Index 1 draws the "1" just above the body but below the other children.
                Insert(1, iecText)
                AddChildName("IECText", iecText)
            End If
        End Sub

#End Region

    End Class

End Namespace
