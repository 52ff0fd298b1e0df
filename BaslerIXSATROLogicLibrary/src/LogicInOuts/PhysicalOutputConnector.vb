' Represents a connector standing in for a physical output on a logic page: a pass-thru input with
' an output port and an invisible port, exposing its output ID, output port ID, part ID and point
' name through IOutputConnectorInfo. The output ID comes from the constructor for new connectors
' or from the OutputID attribute on load, and SaveObjectState writes it back. The element cannot
' be locked, shows no context menu, and removes itself when it observes the subhint its constant
' names as document-modified.
Imports System.Xml
Imports System.Drawing
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicInOuts

  <Serializable()> _
Public Class PhysicalOutputConnector
    Inherits LogicPassThruInput
    Implements IOutputConnectorInfo

#Region " Constructors "

    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, ByVal outputID As Integer)
      ' _outputID is set before Initialize; with no node passed, the Initialize override leaves it
      ' as given.
      LogicBoxMinWidth = 80
      _outputID = outputID
      Initialize(logicVariableItem)
    End Sub

    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      Dim logicItem As DeviceLogicVariableList.DeviceLogicVariableItem
      Dim variableName As String

      LogicBoxMinWidth = 80
      variableName = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      ' Loaded connectors find their variable item by the saved PointName, *ERROR* when the
      ' attribute is absent.
      logicItem = logicVariableList.Item(variableName)
      Initialize(logicItem, node)
    End Sub

#End Region

#Region " Readonly Properties "

    Protected Overrides ReadOnly Property BoxColor() As System.Drawing.Color
      Get
        Return Color.LightGreen
      End Get
    End Property

    Protected Overrides Function GetInsideText() As String
      If (HasUserDescriptions) Then
        Return PointName
      Else
        Return Description
      End If
    End Function

    Protected Overrides Function GetTitleLines() As String()
      ' Unlike the other elements in these files, which return a one-line title, this returns no
      ' title array.
      Return Nothing
    End Function

    Protected Overrides Function GetToolTipText() As String
      Return String.Format(MLString.ml_string(367, "Physical Output Connector - {0}"), PointName)
    End Function

    Protected Overrides ReadOnly Property HasLockImage() As Boolean
      Get
        Return False
      End Get
    End Property

    ''' <summary>
    ''' Don't allow the user to lock these elements.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property IsLockable() As Boolean
      Get
        Return False
      End Get
    End Property

    ''' <summary>
    ''' This method reads in each logic element piece of information from the logic element node.
    ''' </summary>
    ''' <param name="node">Node containing the XML info to parse</param>
    ''' <remarks></remarks>
    Protected Overloads Overrides Sub Initialize(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, Optional ByVal node As System.Xml.XmlNode = Nothing)

      ' The ID is read before the base Initialize so it is in place once base setup completes; a
      ' missing attribute gives -1.
      If (Not (node Is Nothing)) Then
        _outputID = XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1)
      End If

      MyBase.Initialize(logicVariableItem, node)
    End Sub

    Protected Overrides ReadOnly Property LogicCompMnemonic() As LogicComponentMnemonics
      Get
        Return LogicComponentMnemonics.PhysicalOutputConnector
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Physical Output Connector"
      End Get
    End Property

    ''' <summary>
    ''' Returning True without building a menu reports the click as handled, so no menu appears.
    ''' </summary>
    Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
      'No Cut/Copy options are offered since these elements are tied to the
      'physical output and must be left alone.
      Return True
    End Function

    Protected Overrides Sub OnObservedChanged(ByVal observed As GoObject, ByVal subhint As Integer, ByVal oldI As Integer, ByVal oldVal As Object, ByVal oldRect As System.Drawing.RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As System.Drawing.RectangleF)
      Const GO_DOCUMENT_MODIFIED_CHANGED As Integer = 903

      ' Base handling runs first; then only the subhint equal to the constant triggers Remove,
      ' taking the connector out of its document, and any other subhint is ignored here.
      MyBase.OnObservedChanged(observed, subhint, oldI, oldVal, oldRect, newI, newVal, newRect)

      Select Case subhint
        Case GO_DOCUMENT_MODIFIED_CHANGED
          Remove()
      End Select
    End Sub

    ''' <summary>
    ''' A method that must serialize the node data into a logic file "Node" element. 
    ''' </summary>
    ''' <param name="xmlWriter">XmlWriter instance we are writing into.</param>
    ''' <remarks></remarks>
    Public Overrides Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False)
      Dim marker As NodeMarker
      Dim port As GoPort

      xmlWriter.WriteStartElement("Node")

      marker = CType(Me.UserObject, NodeMarker)
      xmlWriter.WriteAttributeString("Type", CType(marker.LogicCompMnemonic, Integer).ToString)
      If testMode Then xmlWriter.WriteAttributeString("TypeName", LogicCompMnemonicText)
      xmlWriter.WriteAttributeString("PointName", _pointName)
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
      xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))

      ' LogicPassThruInput's HasBPIFromDevice returns False and this class does not override it,
      ' so no BPI attribute is written.
      If (HasBPIFromDevice) Then
        xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(BinaryPointIndex))
      End If

      ' OutputID is always written, -1 included, and read back by the Initialize override on load.
      xmlWriter.WriteAttributeString("OutputID", XmlConvert.ToString(_outputID))

      xmlWriter.WriteAttributeString("X", XmlConvert.ToString(Me.Left))
      xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(Me.Top))

      ' HasInputPort is False here, so the first Port element is the output port, followed by the
      ' invisible port since HasInvisibleConnectingPort is True; otherwise the layout matches
      ' PhysicalOutput's Node element.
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
        ' Returns a fixed marker text rather than a name built from PointName.
        Return "**ERROR**"
      End Get
    End Property

#End Region

#Region " IOutputConnectorInfo Members "
    ''' <summary>
    ''' -1 remains when a loaded node lacks the OutputID attribute.
    ''' </summary>
    Private _outputID As Integer = -1
    Public ReadOnly Property OutputID() As Integer Implements IOutputConnectorInfo.OutputID
      Get
        Return _outputID
      End Get
    End Property

    ''' <summary>
    ''' These members only forward the base class values so they can be reached through
    ''' IOutputConnectorInfo.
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
