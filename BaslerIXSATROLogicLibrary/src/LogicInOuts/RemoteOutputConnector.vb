Imports System.Xml

Namespace LogicInOuts

  ''' <summary>
  ''' Remote Output Port Logic Connector Box.  Written from the remote output "looped" into the block
  ''' </summary>
  ''' <remarks></remarks>
  <Serializable()> _
  Public Class RemoteOutputConnector
    Inherits LogicPassThruInput
    Implements IOutputConnectorInfo

#Region "Properties Exposed To The User"
    ''' <summary>
    ''' Property Exposed To Logic Block for input wiring
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' when value is -1 indicates not set
    ''' from the remote output pass through box that was joined to create the RemoteOutputConnector
    ''' </remarks>
    Public ReadOnly Property OutputID() As Integer Implements IOutputConnectorInfo.OutputID
      Get
        ' -1 means not set. The value comes from the constructor argument or from the OutputID
        ' attribute.
        Return _outputID
      End Get
    End Property
    Private _outputID As Integer = -1  ' Updated via the Go Framework distibution

    ''' <summary>
    ''' This class exposes a Public OutputPortID since we are derrived from LogicInOutBase
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shadows ReadOnly Property OutputPortID() As Integer Implements IOutputConnectorInfo.OutputPortID
      Get
        ' Shadows re-exposes the base value as Public so it can implement IOutputConnectorInfo. It
        ' returns the same value as the base.
        Return MyBase.OutputPortID
      End Get
    End Property

    ''' <summary>
    ''' This class exposes a Public PartID since we are derrived from LogicInOutBase
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shadows ReadOnly Property PartID() As Integer Implements IOutputConnectorInfo.PartID
      Get
        ' Same pattern as OutputPortID: a public view of the base PartID for IOutputConnectorInfo.
        Return MyBase.PartID
      End Get
    End Property

    ''' <summary>
    ''' This class exposes a Public PointName since we are derrived from LogicInOutBase
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shadows ReadOnly Property PointName() As String Implements IOutputConnectorInfo.PointName
      Get
        Return MyBase.PointName
      End Get
    End Property
#End Region

#Region "Construction"
    ''' <summary>
    ''' Initialization From Go Framework
    ''' </summary>
    ''' <param name="logicVariableItem"></param>
    ''' <param name="outputID">Output unique ID from</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, ByVal outputID As Integer)
      ' Set before Initialize so the 80 minimum width is in place when Initialize runs.
      LogicBoxMinWidth = 80.0F
      ' Stored before Initialize. With a Nothing node, Initialize leaves it alone, so the
      ' constructor argument stands.
      Me._outputID = outputID
      Initialize(logicVariableItem, Nothing)
    End Sub

    ''' <summary>
    ''' Initialization From XML
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      LogicBoxMinWidth = 80.0F
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem
      ' A missing PointName attribute gives the key "*ERROR*", looked up like any real name.
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      logicVariableItem = logicVariableList(pointName)
      Initialize(logicVariableItem, node)
    End Sub

#End Region

    Protected Overrides ReadOnly Property BoxColor() As Color
      Get
        Return Color.LightGreen
      End Get
    End Property

    Protected Overrides Function GetInsideText() As String
      Return PointName
    End Function

    Protected Overrides Function GetTitleLines() As String()
      ' This box has no title. It returns Nothing, not an empty array.
      Dim titleLines() As String = Nothing
      Return titleLines
    End Function

    Protected Overrides Function GetToolTipText() As String
      Return String.Format(ml_string(378, "Remote Output Connector - {0}"), PointName)
    End Function

    ''' <summary>
    ''' No lock image is shown, matching IsLockable returning False below.
    ''' </summary>
    Protected Overrides ReadOnly Property HasLockImage() As Boolean
      Get
        Return False
      End Get
    End Property

    ''' <summary>
    ''' Output ID Specific Initialization
    ''' </summary>
    ''' <param name="logicVariableItem"></param>
    ''' <param name="node"></param>
    ''' <remarks></remarks>
    Protected Overloads Overrides Sub Initialize(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, Optional ByVal node As XmlNode = Nothing)
      ' Only the XML path overwrites the ID here. A missing attribute gives -1.
      If node IsNot Nothing Then
        Dim temp As Integer
        temp = XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1)
        Me._outputID = temp
      End If
      ' The ID is set before base initialization runs.
      MyBase.Initialize(logicVariableItem, node)
    End Sub

    Public Overrides ReadOnly Property IsLockable() As Boolean
      Get
        Return False
      End Get
    End Property


#Region "Click Processing"
    ''' <summary>
    ''' "Context Click" implemented to eat the event so the user does not
    ''' see the browser style popup menu
    ''' </summary>
    ''' <param name="evt"></param>
    ''' <param name="view"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
      ' Returning True marks the click as handled, so no context menu appears for this box.
      Return True
    End Function

    ''' <summary>
    ''' Provide specific handling of observed object changes, particularly "Remove".
    ''' </summary>
    ''' <param name="observed">The object being observed.</param>
    ''' <param name="subhint">The specific reason for the code, we're concerned with the object being removed from its layer</param>
    ''' <param name="oldI">Part of the signature, unused.</param>
    ''' <param name="oldVal">Part of the signature, unused.</param>
    ''' <param name="oldRect">Part of the signature, unused.</param>
    ''' <param name="newI">Part of the signature, unused.</param>
    ''' <param name="newVal">Part of the signature, unused.</param>
    ''' <param name="newRect">Part of the signature, unused.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnObservedChanged(ByVal observed As Northwoods.Go.GoObject, ByVal subhint As Integer, ByVal oldI As Integer, ByVal oldVal As Object, ByVal oldRect As System.Drawing.RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As System.Drawing.RectangleF)
      ' Base handling runs first. Only when the subhint is 903 does the connector then remove
      ' itself.
      MyBase.OnObservedChanged(observed, subhint, oldI, oldVal, oldRect, newI, newVal, newRect)
      If subhint = 903 Then
        Me.Remove()
      End If
    End Sub

#End Region

#Region "Self Documentation"

    Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
      Get
        Return BaslerMarkers.LogicComponentMnemonics.RemoteOutputConnector
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Remote Output Connector"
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
      userObjectMarker = CType(Me.UserObject, BaslerMarkers.NodeMarker)
      ' Type is the mnemonic's integer value. TypeName and PortLinks appear only in test mode.
      xmlWriter.WriteAttributeString("Type", CType(userObjectMarker.LogicCompMnemonic, Integer).ToString())
      If testMode = True Then
        xmlWriter.WriteAttributeString("TypeName", Me.LogicCompMnemonicText)
      End If
      xmlWriter.WriteAttributeString("PointName", _pointName)
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
      xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))
      If HasBPIFromDevice = True Then
        xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(BinaryPointIndex))
      End If
      ' Always written, -1 included, so a reload restores the same ID through Initialize.
      xmlWriter.WriteAttributeString("OutputID", XmlConvert.ToString(_outputID))
      ' XmlConvert writes the position culture-invariant.
      xmlWriter.WriteAttributeString("X", XmlConvert.ToString(Me.Left))
      xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(Me.Top))
      Dim port As Northwoods.Go.GoPort
      ' Only one of the input or output port is saved, chosen by HasInputPort. The invisible port
      ' is written only when HasInvisibleConnectingPort is true.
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
        ' Returns a fixed marker rather than the point name, unlike the other blocks.
        Return "**ERROR**"
      End Get
    End Property

  End Class

End Namespace
