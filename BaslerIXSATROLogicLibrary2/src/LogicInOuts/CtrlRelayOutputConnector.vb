' Makes the companion box for a Logic Control Relay Output: a pass-through input node that carries
' the output's point name and an output ID, and exposes both through IOutputConnectorInfo. It is
' built either from a device logic variable plus an ID, or from a saved XML "Node" element. Either
' way, setup goes through Initialize, which takes OutputID from the XML when there is any.
' SaveObjectState writes the same attributes back, so a saved node reloads through the XML
' constructor. The connector is selectable only when it has an input port, and it removes itself
' when an observed object reports subhint 903.
Imports System.Drawing
Imports System.Xml
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.DeviceData.DeviceLogicVariables
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers


Namespace LogicInOuts
<Serializable()> _
Friend Class CtrlRelayOutputConnector

    Inherits LogicPassThruInput
    Implements IOutputConnectorInfo

    ''' <summary>
    ''' Builds a new connector in code. Initialize gets no XML node here, so the outputID stored
    ''' just before it is kept.
    ''' </summary>
    Public Sub New(ByVal logicVariable As DeviceLogicVariable, ByVal outputID As Integer)

        LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0F)
        _outputID = outputID
        Initialize(logicVariable)

    End Sub

    Public Sub New(ByVal node As XmlNode, ByVal logicVariables As DeviceLogicVariables)

        LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0F)
        ' When the PointName attribute is missing, the literal "**ERROR**" is used as the key into
        ' logicVariables.
        Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "**ERROR**")
        Dim logicVariable As DeviceLogicVariable = logicVariables.Item(pointName)
        Initialize(logicVariable, node)

    End Sub

    Protected Overrides ReadOnly Property BoxColor() As Color
        Get
            Return Color.GreenYellow
        End Get
    End Property

    ''' <summary>
    ''' A connector without an input port always refuses selection. Otherwise the base class
    ''' decides.
    ''' </summary>
    Public Overrides Function CanSelect() As Boolean
        'only an output connector with an input port (only one connected to the Control Logic Relay Output) can be selected.
        If (Me.HasInputPort = False) Then
            Return False
        End If

        Return MyBase.CanSelect()
    End Function

    Protected Overrides Function GetInsideText() As String
        Return MyBase.PointName
    End Function


    Protected Overrides Function GetTitleLines() As String()
        Return Nothing
    End Function

    Protected Overrides Function GetToolTipText() As String
        Return String.Format(ml_string(288, "Logic Control Relay Output Connector - {0}"), MyBase.PointName)
    End Function

    Protected Overrides ReadOnly Property HasLockImage() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property IsLockable() As Boolean
        Get
            Return False
        End Get
    End Property

    Private _outputID As Integer = -1

    Protected Overrides Sub Initialize(ByVal logicVariable As DeviceLogicVariable, Optional ByVal node As XmlNode = Nothing)

        If (node IsNot Nothing) Then
            ' A node with no OutputID attribute gives -1, the same value as the field's initial
            ' one. This must run before MyBase.Initialize so the ID is set before base setup.
            _outputID = CType(XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1), Integer)
        End If

        MyBase.Initialize(logicVariable, node)

    End Sub

    Protected Overrides ReadOnly Property LogicCompMnemonic() As LogicComponentMnemonics
        Get
            Return LogicComponentMnemonics.LCROutputConnector
        End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
        Get
            Return "Logic Control Relay Output Connector"
        End Get
    End Property

    ''' <summary>
    ''' Always returns True and does nothing else, so a context click on this node does no work of
    ''' its own.
    ''' </summary>
    Public Overrides Function OnContextClick(evt As GoInputEventArgs, view As GoView) As Boolean
        Return True
    End Function


    Protected Overrides Sub OnObservedChanged(observed As Northwoods.Go.GoObject, subhint As Integer, _
        oldI As Integer, oldVal As Object, oldRect As System.Drawing.RectangleF, _
        newI As Integer, newVal As Object, newRect As System.Drawing.RectangleF)
        MyBase.OnObservedChanged(observed, subhint, oldI, oldVal, oldRect, newI, newVal, newRect)
        ' Base handling runs first. After it, subhint 903 from any observed object takes this
        ' connector off the diagram.
        If (subhint = 903) Then
            Me.Remove()
        End If
    End Sub

    ''' <summary>
    ''' The attribute names written here match those read back by the XML constructor and Initialize
    ''' (PointName, OutputID). In test mode the writer also adds TypeName and per-port PortLinks
    ''' counts.
    ''' </summary>
    Public Overrides Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False)

        xmlWriter.WriteStartElement("Node")

        Dim myMarker As NodeMarker = CType(Me.UserObject, NodeMarker)
        xmlWriter.WriteAttributeString("Type", CInt(myMarker.LogicCompMnemonic).ToString)

        If (testMode = True) Then
            xmlWriter.WriteAttributeString("TypeName", Me.LogicCompMnemonicText)
        End If
        xmlWriter.WriteAttributeString("PointName", _pointName)
        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(Me.PartID))
        xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(Me.IsLocked))
        ' BPI is written only when the device supplied a binary point index, so reloaded files may
        ' lack it.
        If (Me.HasBPIFromDevice = True) Then
            xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(Me.BinaryPointIndex))
        End If
        xmlWriter.WriteAttributeString("OutputID", XmlConvert.ToString(_outputID))
        ' Left and Top are passed through DiagramScaler.GetSaveValue before saving, not written as
        ' raw display coordinates.
        xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Left)))
        xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(DiagramScaler.GetSaveValue(Top)))

        Dim port As GoPort
        ' Only one visible port is saved. It is InputPort when the node has one, otherwise
        ' OutputPort.
        If (Me.HasInputPort = True) Then
            port = CType(Me.FindChild("InputPort"), GoPort)
        Else
            port = CType(Me.FindChild("OutputPort"), GoPort)
        End If
        xmlWriter.WriteStartElement("Port")
        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
        If (testMode = True) Then
            xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
        End If
        xmlWriter.WriteEndElement()

        ' A second Port element is written only for nodes that have the invisible connecting port.
        If (Me.HasInvisibleConnectingPort = True) Then
            xmlWriter.WriteStartElement("Port")
            port = CType(Me.FindChild("InvisiblePort"), GoPort)
            xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
            If (testMode = True) Then
                xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
            End If
            xmlWriter.WriteEndElement()
        End If

        xmlWriter.WriteEndElement()

    End Sub

    Public Overrides ReadOnly Property UserPointName() As String
        Get
            Return "**ERROR**"
        End Get
    End Property

    Public ReadOnly Property OutputID As Integer Implements IOutputConnectorInfo.OutputID
        Get
            Return _outputID
        End Get
    End Property

    Public ReadOnly Property OutputPortID As Integer Implements IOutputConnectorInfo.OutputPortID
        Get
            Return MyBase.OutputPortID
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides the base PartID so that this read-only member can implement the interface
    ''' while still returning the base value.
    ''' </summary>
    Public Shadows ReadOnly Property PartID() As Integer Implements IOutputConnectorInfo.PartID
        Get
            Return MyBase.PartID
        End Get
    End Property

    Public Shadows ReadOnly Property PointName() As String Implements IOutputConnectorInfo.PointName
        Get
            Return MyBase.PointName
        End Get
    End Property
End Class
End Namespace
