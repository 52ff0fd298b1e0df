' Defines the Logic Control Relay output block, a green-yellow pass-through output bound to a
' device logic variable that also carries an integer OutputID. OutputID starts at -1. Initialize
' reads it from the saved node's OutputID attribute before the base initialization runs.
' CopyObject resets it to -1 on copies. SaveObjectState writes it back while emitting the whole
' Node element, including its Port children.
Option Strict On
Option Explicit On

Imports System.Xml
Imports Basler.Utilities
Imports Northwoods.Go
Imports Northwoods.Go.Layout

Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicInOuts

  <Serializable()> _
  Public Class CtrlRelayOutput
    Inherits LogicPassThruOutput

#Region " Constructors "

    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
      MyBase.New()
      LogicBoxMinWidth = 80.0F
      Initialize(logicVariableItem)
    End Sub

    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      MyBase.New()

      LogicBoxMinWidth = 80.0F

      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem = logicVariableList.Item(pointName)

      Initialize(logicVariableItem, node)

    End Sub

#End Region


#Region " Overridden  Properties "

    ' Box Color
    Protected Overrides ReadOnly Property BoxColor() As System.Drawing.Color
      Get
        Return System.Drawing.Color.GreenYellow
      End Get
    End Property

#End Region

    ''' <summary>
    ''' Copies made through the GoDiagram copy machinery get OutputID -1, so a pasted relay output
    ''' never carries the same OutputID as its source. A Nothing result from the base is returned
    ''' unchanged.
    ''' </summary>
    Public Overrides Function CopyObject(ByVal env As GoCopyDictionary) As GoObject

      Dim result As CtrlRelayOutput = DirectCast(MyBase.CopyObject(env), CtrlRelayOutput)
      If result IsNot Nothing Then
        result.OutputID = -1
      End If
      Return result
    End Function

#Region " Overridden Functions "

    Protected Overrides Function GetInsideText() As String
      Return PointName
    End Function

    Protected Overrides Function GetTitleLines() As String()
      Dim titleLines(0) As String
      titleLines(0) = MLString.ml_string(538, "LCR Output")
      Return titleLines
    End Function

    Protected Overrides Function GetToolTipText() As String
      Return String.Format(MLString.ml_string(539, "Logic Control Relay Output - {0}"), PointName)
    End Function

    ''' <summary>
    ''' -1 is both the starting value and the default when a loaded node lacks the OutputID
    ''' attribute.
    ''' </summary>
    Private _outputID As Integer = -1

    Public Property OutputID() As Integer
      Get
        Return _outputID
      End Get
      Set(ByVal Value As Integer)
        _outputID = Value
      End Set
    End Property

    ''' <summary>
    ''' OutputID is read only when restoring from XML; a newly created block keeps -1. The field is
    ''' assigned before MyBase.Initialize, so the value is already in place when the base runs.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, Optional ByVal node As XmlNode = Nothing)

      If node IsNot Nothing Then _
        _outputID = XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1)

      MyBase.Initialize(logicVariableItem, node)
    End Sub

#End Region


    Protected Overrides ReadOnly Property LogicCompMnemonic() As LogicComponentMnemonics
      Get
        Return LogicComponentMnemonics.CtrlRelayOutput
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Logic Control Relay Output"
      End Get
    End Property

    ''' <summary>
    ''' Writes one Node element in a fixed order: the attributes first (Type, optional TypeName,
    ''' PointName, PartID, Locked, optional BPI, OutputID, X, Y), then a Port child, then an
    ''' optional second Port for the invisible port. The order matters because XmlWriter accepts
    ''' attributes only before an element's first child.
    ''' </summary>
    Public Overrides Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False)
      xmlWriter.WriteStartElement("Node")
      Dim nodeMarker As NodeMarker = DirectCast(UserObject, NodeMarker)

      ' Type is the numeric mnemonic of the NodeMarker held in UserObject, so UserObject must hold
      ' a NodeMarker or the DirectCast fails.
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
      ' The single Port element describes InputPort when the block has one and OutputPort
      ' otherwise. It records that port's PartID and, in test mode, its link count.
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

      ' saving the creation port as well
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
    ''' A fixed format string, so PointName "R2" gives "Logic Control Relay Output (R2)".
    ''' </summary>
    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Return String.Format("Logic Control Relay Output ({0})", PointName)
      End Get
    End Property

  End Class

End Namespace
