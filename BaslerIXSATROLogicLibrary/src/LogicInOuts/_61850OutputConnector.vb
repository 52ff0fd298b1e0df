' Defines a light-sky-blue pass-through input box for a 61850 protocol output. It has no title,
' lock image or context action, and it exposes its OutputID, part id, output port id and point
' name through IOutputConnectorInfo. The OutputID is set by the first constructor or read from a
' saved node's OutputID attribute in Initialize. SaveObjectState writes the field out, and the box
' deletes itself when OnObservedChanged sees subhint 903.
Option Strict On
Option Explicit On

Imports System.Xml
Imports Basler.Utilities
Imports Northwoods.Go
Imports Northwoods.Go.Layout

Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicInOuts

  <Serializable()> _
Public Class _61850OutputConnector
    Inherits LogicPassThruInput
    Implements IOutputConnectorInfo

#Region " Constructors "

    ''' <summary>
    ''' Field initializers have set _outputID to -1 after MyBase.New. The argument then replaces it,
    ''' and because Initialize gets no node, it leaves this value untouched.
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

      ' A missing PointName attribute makes "*ERROR*" the lookup key for the variable list.
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem = logicVariableList.Item(pointName)

      Initialize(logicVariableItem, node)
    End Sub

#End Region


#Region " Overridden Properties "

    ' Box Color
    Protected Overrides ReadOnly Property BoxColor() As System.Drawing.Color
      Get
        Return System.Drawing.Color.LightSkyBlue
      End Get
    End Property

    ''' <summary>
    ''' Inside text depends on the description setting: with user descriptions it is PointName,
    ''' otherwise the variable's Description. For example, a connector whose point name differs from
    ''' its description shows different text depending on HasUserDescriptions.
    ''' </summary>
    Protected Overrides Function GetInsideText() As String
      If HasUserDescriptions Then
        Return PointName
      Else
        Return Description
      End If
    End Function

    ''' <summary>
    ''' Returns Nothing rather than an array, so no title lines are drawn.
    ''' </summary>
    Protected Overrides Function GetTitleLines() As String()

      Return Nothing

    End Function

    Protected Overrides Function GetToolTipText() As String
      Return String.Format(MLString.ml_string(634, "61850 Protocol Output Connector - {0}"), PointName)
    End Function

    Protected Overrides ReadOnly Property HasLockImage() As Boolean
      Get
        Return False
      End Get
    End Property

    ''' <summary>
    ''' Only a loaded node changes the OutputID here, falling back to -1 when the attribute is
    ''' absent. The assignment happens before MyBase.Initialize runs.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, Optional ByVal node As XmlNode = Nothing)

      If node IsNot Nothing Then
        _outputID = XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1)
      End If

      MyBase.Initialize(logicVariableItem, node)
    End Sub

    ''' <summary>
    ''' Not lockable, although the saved Locked attribute still reflects IsLocked.
    ''' </summary>
    Public Overrides ReadOnly Property IsLockable() As Boolean
      Get
        Return False
      End Get
    End Property

    Protected Overrides ReadOnly Property LogicCompMnemonic() As LogicComponentMnemonics
      Get
        Return LogicComponentMnemonics._61850OutputConnector
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "61850 Protocol Output Connector"
      End Get
    End Property

    ''' <summary>
    ''' Every context click is reported as handled, and nothing else happens.
    ''' </summary>
    Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
      Return True
    End Function

    ''' <summary>
    ''' After the base handler runs, only subhint is tested. Whatever object is observed, a 903 hint
    ''' makes this connector call Remove on itself.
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
    ''' Attributes are written before any Port child, as XmlWriter requires. OutputID is taken from
    ''' the field directly, which equals the OutputID property. The Port chosen depends on
    ''' HasInputPort, and a second Port follows only when HasInvisibleConnectingPort is True.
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
      xmlWriter.WriteAttributeString("OutputID", XmlConvert.ToString(_outputID))

      ' X & Y Node data
      xmlWriter.WriteAttributeString("X", XmlConvert.ToString(Left))
      xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(Top))

      '--- Port's Info
      ' Output Connector have only one port: the Input port so far
      Dim port As GoPort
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
    ''' Returns a fixed marker text rather than a name derived from PointName.
    ''' </summary>
    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Return "**ERROR**"
      End Get
    End Property

#End Region

#Region " IOutputConnectorInfo Implementation "

    ''' <summary>
    ''' Starts at -1 and changes only in the outputID constructor or in Initialize when a node is
    ''' given.
    ''' </summary>
    Private _outputID As Integer = -1

    Public ReadOnly Property OutputID() As Integer Implements IOutputConnectorInfo.OutputID
      Get
        Return _outputID
      End Get
    End Property

    ''' <summary>
    ''' This and the following two properties forward to the base members, so the interface exposes
    ''' the node's own values.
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
