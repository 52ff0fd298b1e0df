' Defines the remote output node: a light green pass-through output box that also carries an
' integer OutputID, which is -1 while unassigned. The ID is set through the public setter, or,
' when loading, from the OutputID attribute read in the overridden Initialize before base
' initialization. SaveObjectState writes the ID back under the same attribute name, so the two
' must stay in step. CopyObject resets the ID, so a pasted box never carries the ID of its source.
Imports System.Xml

Namespace LogicInOuts

  ''' <summary>
  ''' Remote Output Port Logic Box
  ''' </summary>
  ''' <remarks></remarks>
  <Serializable()> _
  Public Class RemoteOutput
    Inherits LogicPassThruOutput

#Region "Properties Exposed To The User"
    ''' <summary>
    ''' Property Exposed To Logic Block for output wiring
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' when value is -1 indicates not set
    ''' </remarks>
    Public Property OutputID() As Integer
      Get
        Return _outputID
      End Get
      Set(ByVal value As Integer)
        ' Any integer is stored as given. -1 is the value this class treats as unset, and it is
        ' restored on copy and when the attribute is missing.
        _outputID = value
      End Set
    End Property
    ' Member Variable
    Private _outputID As Integer = -1

#End Region

#Region "Construction"

    ''' <summary>
    ''' Initialization From Go Framework
    ''' </summary>
    ''' <param name="logicVariableItem"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
      ' Only the minimum width is set here. _outputID keeps its -1 initializer because Initialize
      ' receives no node.
      LogicBoxMinWidth = 80.0F
      Initialize(logicVariableItem, Nothing)
    End Sub

    ''' <summary>
    ''' Initialization From XML
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      LogicBoxMinWidth = 80.0F
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      logicVariableItem = logicVariableList(pointName)
      ' This call dispatches to this class's Initialize override, so OutputID is read from the
      ' node before base initialization.
      Initialize(logicVariableItem, node)
    End Sub

#End Region

    Protected Overrides ReadOnly Property BoxColor() As Color
      Get
        Return Color.LightGreen
      End Get
    End Property

    ''' <summary>
    ''' Create a copy of an object (via cut - paste)
    ''' </summary>
    ''' <param name="env"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function CopyObject(ByVal env As Northwoods.Go.GoCopyDictionary) As Northwoods.Go.GoObject
      Dim copy As RemoteOutput = CType(MyBase.CopyObject(env), RemoteOutput)
      If copy IsNot Nothing Then
        ' For example, copying a box with OutputID 7 yields a copy whose ID is -1, which is later
        ' saved as OutputID="-1".
        copy.OutputID = -1
      End If

      Return copy
    End Function

    Protected Overrides Function GetInsideText() As String
      Return PointName
    End Function

    Protected Overrides Function GetTitleLines() As String()
      Dim titleLines(0) As String
      titleLines(0) = String.Format(ml_string(179, "Output - {0}"), PointName)
      Return titleLines
    End Function

    Protected Overrides Function GetToolTipText() As String
      Return String.Format(ml_string(377, "Remote Output - {0}"), PointName)
    End Function

    ''' <summary>
    ''' Initialize the object
    ''' </summary>
    ''' <param name="logicVariableItem"></param>
    ''' <param name="node"></param>
    ''' <remarks></remarks>
    Protected Overloads Overrides Sub Initialize(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, Optional ByVal node As XmlNode = Nothing)
      ' Only the XML path passes a node. A missing OutputID attribute gives -1, the same value as
      ' unset.
      If node IsNot Nothing Then
        Dim temp As Integer
        temp = XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1)
        Me._outputID = temp
      End If
      ' The ID is stored before the base call, so any base initialization that reads this object
      ' already sees the loaded value.
      MyBase.Initialize(logicVariableItem, node)
    End Sub

#Region "Self Documentation"

    Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
      Get
        Return BaslerMarkers.LogicComponentMnemonics.RemoteOutput
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Remote Output"
      End Get
    End Property

    ''' <summary>
    ''' Write Logic Node Data to the provided XML writer
    ''' </summary>
    ''' <param name="xmlWriter">XMLWriter opened with Logic New Format</param>
    ''' <remarks>If the structure of the logic file changes this is one of the functions that will
    ''' need to change as well
    ''' </remarks>
    Public Overrides Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False)
      xmlWriter.WriteStartElement("Node")
      Dim userObjectMarker As BaslerMarkers.NodeMarker
      ' UserObject must hold a NodeMarker. CType throws if it holds another type, and a Nothing
      ' value fails on the next line.
      userObjectMarker = CType(Me.UserObject, BaslerMarkers.NodeMarker)
      xmlWriter.WriteAttributeString("Type", CType(userObjectMarker.LogicCompMnemonic, Integer).ToString())
      If testMode = True Then
        xmlWriter.WriteAttributeString("TypeName", Me.LogicCompMnemonicText)
      End If
      xmlWriter.WriteAttributeString("PointName", _pointName)
      ' XmlConvert formats numbers and booleans culture-invariantly, so the file reads back the
      ' same under any locale; Locked becomes "true" or "false".
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
      xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))
      If HasBPIFromDevice = True Then
        xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(BinaryPointIndex))
      End If
      ' Written even when unset, in which case the attribute is "-1", matching what Initialize
      ' restores.
      xmlWriter.WriteAttributeString("OutputID", XmlConvert.ToString(_outputID))
      xmlWriter.WriteAttributeString("X", XmlConvert.ToString(Me.Left))
      xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(Me.Top))
      Dim port As Northwoods.Go.GoPort
      ' Exactly one visible port is saved: InputPort when HasInputPort is true, otherwise
      ' OutputPort. The named child must exist, because its PartID is read unconditionally.
      If HasInputPort = True Then
        port = CType(Me.FindChild("InputPort"), Northwoods.Go.GoPort)
      Else
        port = CType(Me.FindChild("OutputPort"), Northwoods.Go.GoPort)
      End If
      xmlWriter.WriteStartElement("Port")
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
      If testMode = True Then
        xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
      End If
      xmlWriter.WriteEndElement()
      If HasInvisibleConnectingPort = True Then
        xmlWriter.WriteStartElement("Port")
        port = CType(Me.FindChild("InvisiblePort"), Northwoods.Go.GoPort)
        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
        If testMode = True Then
          xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
        End If
        xmlWriter.WriteEndElement()
      End If
      xmlWriter.WriteEndElement()
    End Sub
#End Region

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Return String.Format("{0} ({1})", "Remote Output", PointName)
      End Get
    End Property

  End Class

End Namespace
