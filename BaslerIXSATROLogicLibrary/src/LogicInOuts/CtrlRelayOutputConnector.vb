' Defines a green-yellow pass-through input box with no title, lock image or context action. It
' carries an OutputID and exposes it, with its part id, output port id and point name, through
' IOutputConnectorInfo. The OutputID comes from the constructor for new connectors or from the
' OutputID attribute of a saved node, and SaveObjectState writes it back. The connector removes
' itself when OnObservedChanged receives subhint 903.
Option Strict On
Option Explicit On

Imports System.Xml
Imports Basler.Utilities
Imports Northwoods.Go
Imports Northwoods.Go.Layout

Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicInOuts

  <Serializable()> _
  Public Class CtrlRelayOutputConnector
    Inherits LogicPassThruInput
    Implements IOutputConnectorInfo

#Region " Constructors "

    ''' <summary>
    ''' The outputID argument is stored before Initialize is called with no node. Initialize
    ''' overwrites the field only when a node is given, so the passed value survives; the field
    ''' initializer has already set -1 right after MyBase.New.
    ''' </summary>
    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, ByVal outputID As Integer)
      MyBase.New()

      LogicBoxMinWidth = 80.0F
      _outputID = outputID

      Initialize(logicVariableItem, Nothing)
    End Sub

    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      MyBase.New()

      LogicBoxMinWidth = 80.0F

      ' The fallback key here is "**ERROR**", not the "*ERROR*" used by the other blocks.
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "**ERROR**")
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem = logicVariableList.Item(pointName)

      Initialize(logicVariableItem, node)
    End Sub

#End Region


#Region " Overridden Properties "

    ' Box Color
    Protected Overrides ReadOnly Property BoxColor() As System.Drawing.Color
      Get
        Return System.Drawing.Color.GreenYellow
      End Get
    End Property

    Protected Overrides Function GetInsideText() As String
      Return PointName
    End Function

    ''' <summary>
    ''' Returns Nothing rather than an empty array, so the connector has no title lines.
    ''' </summary>
    Protected Overrides Function GetTitleLines() As String()

      Return Nothing

    End Function

    Protected Overrides Function GetToolTipText() As String
      Return String.Format(MLString.ml_string(542, "Logic Control Relay Output Connector - {0}"), PointName)
    End Function

    Protected Overrides ReadOnly Property HasLockImage() As Boolean
      Get
        Return False
      End Get
    End Property

    ''' <summary>
    ''' When a node is given, its OutputID attribute replaces the stored value, defaulting to -1 if
    ''' the attribute is missing.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, Optional ByVal node As XmlNode = Nothing)

      If node IsNot Nothing Then
        _outputID = XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1)
      End If

      MyBase.Initialize(logicVariableItem, node)
    End Sub

    ''' <summary>
    ''' Not lockable, yet SaveObjectState still writes a Locked attribute taken from IsLocked.
    ''' </summary>
    Public Overrides ReadOnly Property IsLockable() As Boolean
      Get
        Return False
      End Get
    End Property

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
    ''' Reports every context click as handled and takes no action on it.
    ''' </summary>
    Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
      Return True
    End Function

    ''' <summary>
    ''' The base handler runs first. The test then looks only at subhint, not at which object is
    ''' observed, and Remove takes this connector out of its collection.
    ''' </summary>
    Protected Overrides Sub OnObservedChanged(ByVal observed As Northwoods.Go.GoObject, ByVal subhint As Integer, ByVal oldI As Integer, ByVal oldVal As Object, ByVal oldRect As System.Drawing.RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As System.Drawing.RectangleF)
      MyBase.OnObservedChanged(observed, subhint, oldI, oldVal, oldRect, newI, newVal, newRect)

      ' Part 903 is an Output Connector. If a 903 part is being removed (and it is this one), then 
      ' remove the Output Conector's Input Connector port automatically or can be left with an
      ' unconnected port.
      If subhint = 903 Then
        Me.Remove()
      End If

    End Sub

    ''' <summary>
    ''' Uses the same layout as the relay output's save: all attributes first, then the main Port,
    ''' then the optional invisible Port, all inside one Node element. OutputID is written through
    ''' the interface property, which returns the stored field.
    ''' </summary>
    Public Overrides Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False)
      xmlWriter.WriteStartElement("Node")

      Dim nodeMarker As NodeMarker = DirectCast(UserObject, NodeMarker)

      xmlWriter.WriteAttributeString("Type", CInt(nodeMarker.LogicCompMnemonic).ToString)

      If testMode Then _
        xmlWriter.WriteAttributeString("TypeName", LogicCompMnemonicText)

      xmlWriter.WriteAttributeString("PointName", _pointName)
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))

      xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))

      ' save the BPI number from the device for this logic object, if it exists
      If HasBPIFromDevice Then _
        xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(BinaryPointIndex))

      '-- OutputConnectors & InputConnectors specific data
      xmlWriter.WriteAttributeString("OutputID", XmlConvert.ToString(OutputID))

      ' X & Y Node data
      xmlWriter.WriteAttributeString("X", XmlConvert.ToString(Left))
      xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(Top))

      '--- Port's Info
      ' Output Connector have only one port: the Input port so far
      Dim port As GoPort
      ' The port is chosen by HasInputPort. The DirectCast result is used without a check, so the
      ' named child must exist.
      If HasInputPort Then
        port = DirectCast(FindChild("InputPort"), GoPort)
      Else
        port = DirectCast(FindChild("OutputPort"), GoPort)
      End If

      xmlWriter.WriteStartElement("Port")
      ' get the Link PartID of this port that connects with the logicNode
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))

      ' write Port's Link information to the save if we are in Test mode
      If testMode Then _
        xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))

      xmlWriter.WriteEndElement()

      ' saving the invisible port as well
      If HasInvisibleConnectingPort Then
        xmlWriter.WriteStartElement("Port")
        port = DirectCast(FindChild("InvisiblePort"), GoPort)
        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))

        ' write Port's Link information to the save if we are in Test mode
        If testMode Then _
          xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))

        xmlWriter.WriteEndElement()
      End If
      xmlWriter.WriteEndElement() 'End Node
    End Sub

    ''' <summary>
    ''' Returns a fixed marker text instead of a name built from PointName.
    ''' </summary>
    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Return "**ERROR**"
      End Get
    End Property

#End Region

#Region " IOutputConnectorInfo Implementation "

    Private _outputID As Integer = -1

    ''' <summary>
    ''' Read-only, so after construction the value changes only through Initialize when a node is
    ''' supplied.
    ''' </summary>
    Public ReadOnly Property OutputID() As Integer Implements IOutputConnectorInfo.OutputID
      Get
        Return _outputID
      End Get
    End Property

    ''' <summary>
    ''' This and the next two properties forward to the base members, so the interface reports
    ''' exactly the values the node itself holds.
    ''' </summary>
    Public ReadOnly Property OutputPortID() As Integer Implements IOutputConnectorInfo.OutputPortID
      Get
        Return MyBase.OutputPortID
      End Get
    End Property

    Public ReadOnly Property PartID() As Integer Implements IOutputConnectorInfo.PartID
      Get
        Return MyBase.PartID
      End Get
    End Property

    Public ReadOnly Property PointName() As String Implements IOutputConnectorInfo.PointName
      Get
        Return MyBase.PointName
      End Get
    End Property

#End Region

  End Class

End Namespace
