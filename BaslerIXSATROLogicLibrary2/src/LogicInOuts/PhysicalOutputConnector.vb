Option Explicit On
Option Infer Off
Option Strict On

Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.DeviceData.DeviceLogicVariables
Imports System.Collections.Generic
Imports System.Xml
Imports System.Drawing
Imports Northwoods.Go

Namespace LogicInOuts

  ''' <summary>
  ''' Represents a physical output connector object on the diagram
  ''' </summary>
  <Serializable()> Friend Class PhysicalOutputConnector : Inherits LogicPassThruInput
    Implements IOutputConnectorInfo

#Region "Variables, Properties, and Constructor"
    ''' <summary>
    ''' Stays -1 unless the constructor argument or an "OutputID" attribute supplies a value. A file
    ''' without that attribute also loads as -1.
    ''' </summary>
    Private _outputID As Integer = -1
    ''' <summary>
    ''' Used when the connector is created for a known output. The ID is stored before Initialize,
    ''' so the base setup already runs with it set.
    ''' </summary>
    Sub New(ByVal logicVariable As DeviceLogicVariable, ByVal outputID As Integer)
      ' Set before Initialize so the minimum width is in place when the base initialization runs.
      LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0!)
      _outputID = outputID
      Initialize(logicVariable)
    End Sub
    Sub New(ByVal node As XmlNode, ByVal logicVariables As DeviceLogicVariables)
      LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0!)
      ' A missing PointName attribute is read as "*ERROR*" and then looked up like any other name.
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      Dim logicVariable As DeviceLogicVariable = logicVariables(pointName)
      Initialize(logicVariable, node)
    End Sub

#End Region '"Variables, Properties, and Constructor"

#Region "Public Overrides"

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

    ''' <summary>
    ''' The node is present only when loading from a file. Then the saved OutputID replaces the
    ''' constructor value, and a missing attribute gives -1. Without a node, the constructor value
    ''' is kept.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal logicVariable As DeviceLogicVariable, Optional ByVal node As XmlNode = Nothing)
      If (node IsNot Nothing) Then
        _outputID = XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1)
      End If
      MyBase.Initialize(logicVariable, node)
    End Sub
    ''' <summary>
    ''' Writes exactly one Node element. PointName and OutputID are attributes the XML constructor
    ''' and Initialize read back. An unassigned OutputID is written as -1.
    ''' </summary>
    Public Overrides Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False)
      xmlWriter.WriteStartElement("Node")
      ' UserObject must be a NodeMarker. Any other type throws InvalidCastException, and Nothing
      ' fails on the next line.
      Dim nodeMarker As BaslerMarkers.NodeMarker = DirectCast(Me.UserObject, BaslerMarkers.NodeMarker)
      ' The enum is written as its integer value, so renumbering LogicComponentMnemonics would
      ' change what saved files mean.
      xmlWriter.WriteAttributeString("Type", CType(nodeMarker.LogicCompMnemonic, Integer).ToString())
      ' TypeName and PortLinks are written only in test mode, so loading must not depend on them.
      If (testMode = True) Then
        xmlWriter.WriteAttributeString("TypeName", Me.LogicCompMnemonicText)
      End If

      xmlWriter.WriteAttributeString("PointName", _pointName)
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(Me.PartID))
      xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(Me.IsLocked))
      If (Me.HasBPIFromDevice) Then
        xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(Me.BinaryPointIndex))
      End If
      xmlWriter.WriteAttributeString("OutputID", XmlConvert.ToString(_outputID))
      xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Left)))
      xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Top)))
      Dim port As GoPort
      ' Exactly one main port is saved: InputPort when the block has one, otherwise OutputPort.
      ' That named child must exist, or port.PartID throws.
      If (Me.HasInputPort) Then
        port = DirectCast(Me.FindChild("InputPort"), GoPort)
      Else
        port = DirectCast(Me.FindChild("OutputPort"), GoPort)
      End If

      xmlWriter.WriteStartElement("Port")
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
      If (testMode = True) Then
        xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
      End If
      xmlWriter.WriteEndElement() 'End Port element

      ' When present, the invisible port is written as a second Port element, so it always follows
      ' the main port in the file.
      If (Me.HasInvisibleConnectingPort) Then
        xmlWriter.WriteStartElement("Port")
        port = DirectCast(Me.FindChild("InvisiblePort"), GoPort)
        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
        If (testMode = True) Then
          xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
        End If
        xmlWriter.WriteEndElement() 'End Port element
      End If
      xmlWriter.WriteEndElement() 'End Node element
    End Sub
    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Physical Output Connector"
      End Get
    End Property

#End Region '"Public Overrides"

#Region "Property Overrides"

    ''' <summary>
    ''' Returns a fixed marker string, not a name built from the point name as the input blocks do.
    ''' </summary>
    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Return "**ERROR**"
      End Get
    End Property

#End Region '"Property Overrides"

#Region "Private Overridables"

    Protected Overrides ReadOnly Property BoxColor() As Drawing.Color
      Get
        Return Color.LightGreen
      End Get
    End Property
    ''' <summary>
    ''' With a user description the box shows the point name; without one it shows Description.
    ''' </summary>
    Protected Overrides Function GetInsideText() As String
      If (Me.HasUserDescription) Then
        Return MyBase.PointName
      Else
        Return Me.Description
      End If
    End Function
    Protected Overrides Function GetTitleLines() As String()
      ' Returns Nothing, not an array. Unlike the input blocks, this block supplies no title text.
      Return Nothing
    End Function
    Protected Overrides Function GetToolTipText() As String
      Return String.Format(ML_STRING(455, "Physical Output Connector - {0}"), CObj(MyBase.PointName))
    End Function
    Public Overrides Function CanSelect() As Boolean
      If Not Me.HasInputPort Then
        'This component has no input port, so it cannot be selected - treat this component like background
        Return False
      Else
        'Return True since selection is allowed by default
        Return MyBase.CanSelect
      End If
    End Function

    ''' <summary>
    ''' The base handler always runs first. Only subhint 903 then removes this connector; every
    ''' other hint is ignored here.
    ''' </summary>
    Protected Overrides Sub OnObservedChanged(ByVal observed As Northwoods.Go.GoObject, ByVal subhint As Integer, ByVal oldI As Integer, ByVal oldVal As Object, ByVal oldRect As System.Drawing.RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As System.Drawing.RectangleF)
      MyBase.OnObservedChanged(observed, subhint, oldI, oldVal, oldRect, newI, newVal, newRect)
      Select Case subhint
        Case 903
          Me.Remove()
        Case Else
          ' do nothing
      End Select
    End Sub

    Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
      'Prevents default popup menu control in base class from being loaded.
      Return True
    End Function
#End Region '"Private Overridables"

#Region "IOutputConnectorInfo Interface"
    ' ===== Begin IOutputConnectorInfo Implementation ===== ' 

    ''' <summary>
    ''' This function should return the output ID associated with this particular output connector input
    ''' </summary>
    Public ReadOnly Property OutputID() As Integer Implements IOutputConnectorInfo.OutputID
      Get
        ' Exposes the stored ID unchanged, including -1 when none was assigned or loaded.
        Return _outputID
      End Get
    End Property

    ''' <summary>
    ''' This function should return the Part ID of the port child of the output connector.
    ''' </summary>
    Public ReadOnly Property OutputPortID() As Integer Implements IOutputConnectorInfo.OutputPortID
      Get
        Return MyBase.OutputPortID
      End Get
    End Property

    ''' <summary>
    ''' This function should return the Part ID associated with this particular output connector input 
    ''' (e.g. this is the parent and the InputPort (or OutputPort) and InvisiblePort are children)
    ''' </summary>
    Public Shadows ReadOnly Property PartID() As Integer Implements IOutputConnectorInfo.PartID
      Get
        ' Shadows hides the base member only for calls through this type. Both routes return the
        ' same value, so callers see one PartID either way.
        Return MyBase.PartID
      End Get
    End Property

    ''' <summary>
    ''' This function should return the pointname for the particular output connector input
    ''' </summary>
    Public Shadows ReadOnly Property PointName() As String Implements IOutputConnectorInfo.PointName
      Get
        ' Same value as the base PointName, so the inside text and tooltip, which read
        ' MyBase.PointName, agree with what the interface reports.
        Return MyBase.PointName
      End Get
    End Property


#End Region '"IOutputConnectorInfo Interface"

#Region "LogicComponent Properties"
    Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
      Get
        Return BaslerMarkers.LogicComponentMnemonics.PhysicalOutputConnector
      End Get
    End Property

#End Region 'LogicComponent Properties

  End Class
End Namespace
