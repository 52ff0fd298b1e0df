' Represents a device physical output at the end of a logic chain: a pass-thru output with an
' input port on the left and an invisible port that links it to its pass-thru input companions. It
' carries an OutputID, -1 when unassigned, which the Initialize override reads from XML,
' CopyObject resets and SaveObjectState writes back. The inherited GetConnectedLogicGates follows
' the invisible port through those companions to the logic gates they drive.
Imports System.Xml
Imports System.Drawing
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects

Namespace LogicInOuts

  <Serializable()> _
Public Class PhysicalOutput
    Inherits LogicPassThruOutput

    ''' <summary>
    ''' -1 means no output ID is assigned; it is the value on creation, on a missing XML attribute
    ''' and after a copy.
    ''' </summary>
    Private _outputID As Integer = -1

#Region " Modifiers "

    Public Property OutputID() As Integer
      Get
        Return _outputID
      End Get
      Set(ByVal value As Integer)
        _outputID = value
      End Set
    End Property

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Constructor that builds a brand new deal.
    ''' </summary>
    ''' <param name="logicVariableItem"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
      LogicBoxMinWidth = 80
      ' Passing Nothing leaves _outputID at -1, because the Initialize override reads it only from
      ' a node.
      Initialize(logicVariableItem, Nothing)
    End Sub

    ''' <summary>
    ''' Constructor that builds a deal from XML file info.
    ''' </summary>
    ''' <param name="node"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem
      Dim deviceLogicVariableName As String

      LogicBoxMinWidth = 80
      deviceLogicVariableName = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      ' The variable item is found by the saved PointName, with *ERROR* as the name when the
      ' attribute is missing.
      logicVariableItem = logicVariableList.Item(deviceLogicVariableName)
      Initialize(logicVariableItem, node)
    End Sub

#End Region

#Region " Readonly Properties "

    Protected Overrides ReadOnly Property BoxColor() As System.Drawing.Color
      Get
        Return Color.LightGreen
      End Get
    End Property

    Public Overrides Function CopyObject(ByVal env As Northwoods.Go.GoCopyDictionary) As Northwoods.Go.GoObject
      Dim newOutput As PhysicalOutput

      newOutput = CType(MyBase.CopyObject(env), PhysicalOutput)
      If (Not (newOutput Is Nothing)) Then newOutput.OutputID = -1 'When you copy this you lose the OutputID

      Return newOutput
    End Function

    Protected Overrides Function GetInsideText() As String
      Return PointName
    End Function

    Protected Overrides Function GetTitleLines() As String()
      Dim strArr As String()

      ReDim strArr(0)
      strArr(0) = String.Format(MLString.ml_string(179, "Output - {0}"), PointName)

      Return strArr
    End Function

    Protected Overrides Function GetToolTipText() As String
      Return String.Format(MLString.ml_string(178, "Physical Output - {0}"), PointName)
    End Function

    ''' <summary>
    ''' This method reads in each logic element piece of information from the logic element node.
    ''' </summary>
    ''' <param name="node">Node containing the XML info to parse</param>
    ''' <remarks></remarks>
    Protected Overloads Overrides Sub Initialize(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, Optional ByVal node As System.Xml.XmlNode = Nothing)

      ' The ID is read before the base Initialize runs, so it is set once base setup completes; a
      ' missing attribute gives -1.
      If (Not (node Is Nothing)) Then
        _outputID = XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1)
      End If

      MyBase.Initialize(logicVariableItem, node)
    End Sub

    Protected Overrides ReadOnly Property LogicCompMnemonic() As LogicComponentMnemonics
      Get
        Return LogicComponentMnemonics.PhysicalOutput
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Physical Output"
      End Get
    End Property

    ''' <summary>
    ''' A method that must serialize the node data into a logic file "Node" element. 
    ''' </summary>
    ''' <param name="xmlWriter">XmlWriter instance we are writing into.</param>
    ''' <remarks></remarks>
    Public Overrides Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False)
      Dim marker As NodeMarker
      Dim port As GoPort

      ' Writes one Node element holding the mnemonic's integer value, name, part ID, lock state,
      ' OutputID and position, then one Port element per port; TypeName and PortLinks appear only
      ' in test mode.
      xmlWriter.WriteStartElement("Node")

      marker = CType(Me.UserObject, NodeMarker)
      xmlWriter.WriteAttributeString("Type", CType(marker.LogicCompMnemonic, Integer).ToString)
      If testMode Then xmlWriter.WriteAttributeString("TypeName", LogicCompMnemonicText)
      xmlWriter.WriteAttributeString("PointName", _pointName)
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
      xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))

      ' PhysicalOutput keeps LogicPassThruOutput's HasBPIFromDevice of False, so no BPI attribute
      ' is written for it.
      If (HasBPIFromDevice) Then
        xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(BinaryPointIndex))
      End If

      ' OutputID is always written, -1 included, so a reload gets the same value back through
      ' Initialize.
      xmlWriter.WriteAttributeString("OutputID", XmlConvert.ToString(_outputID))

      xmlWriter.WriteAttributeString("X", XmlConvert.ToString(Me.Left))
      xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(Me.Top))

      ' HasInputPort is True here, so the first Port is the input port; HasInvisibleConnectingPort
      ' is also True, so a second Port follows for the invisible port, giving every saved output
      ' two Port children.
      If (Me.HasInputPort) Then
        port = CType(Me.FindChild("InputPort"), GoPort)
      Else
        port = CType(Me.FindChild("OutputPort"), GoPort)
      End If
      xmlWriter.WriteStartElement("Port")
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
      If testMode Then xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
      xmlWriter.WriteEndElement()
      If (Me.HasInvisibleConnectingPort) Then
        xmlWriter.WriteStartElement("Port")
        port = CType(Me.FindChild("InvisiblePort"), GoPort)
        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
        If testMode Then xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
        xmlWriter.WriteEndElement()
      End If

      xmlWriter.WriteEndElement()

    End Sub

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Return "Physical Output (" & PointName & ")"
      End Get
    End Property

#End Region

  End Class

End Namespace
