' Builds the Remote Output block, an output-only pass-through that carries an integer OutputID
' next to its logic variable. OutputID starts at -1 in both constructors and is read from the
' "OutputID" attribute when a node is loaded. It is reset to -1 on every copy. SaveObjectState
' writes one Node element holding the type, point name, part ID, lock state, optional BPI,
' OutputID and position, then Port child elements holding the part IDs of its ports. The attribute
' names it writes are the ones the XML constructor and Initialize read back.
Option Explicit On
Option Infer Off
Option Strict On

Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.DeviceData.DeviceLogicVariables
Imports Basler.IXSATRO.LogicLibrary2.LogicOperators
Imports System.Xml
Imports System.Drawing
Imports Northwoods.Go

Namespace LogicInOuts
  ''' <summary>
  ''' Constains all functions and variables associated with the "Remote Output" as placed on the Logic canvas.
  ''' </summary>
  ''' <remarks>This is an OUTPUT ONLY object. It has no input port. It is considered as a "Output Connector".</remarks>
  <Serializable()> Friend Class RemoteOutput : Inherits LogicPassThruOutput
#Region "Variables, Properties, and Constructor"
    ''' <summary>
    ''' -1 is the unassigned value: both constructors set it, the XML read uses it as the default,
    ''' and each copy gets it.
    ''' </summary>
    Public Property OutputID() As Integer

    ''' <summary>
    ''' A block built in code starts with OutputID -1. Initialize changes the ID only when it is
    ''' given a node.
    ''' </summary>
    Sub New(ByVal logicVariable As DeviceLogicVariable)
      Me.OutputID = -1
      LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0!)
      Initialize(logicVariable)
    End Sub
    ''' <summary>
    ''' OutputID is first set to -1, then overwritten inside Initialize from the node's "OutputID"
    ''' attribute. A missing attribute leaves it at -1.
    ''' </summary>
    Sub New(ByVal node As XmlNode, ByVal logicVariables As DeviceLogicVariables)
      Me.OutputID = -1
      LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0!)
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      Dim logicVariable As DeviceLogicVariable = logicVariables(pointName)
      Initialize(logicVariable, node)
    End Sub

#End Region '"Variables, Properties, and Constructor"

#Region "Public Overrides"
    ''' <summary>
    ''' A copy keeps what the base copy carries, except OutputID, which goes back to -1 so it does
    ''' not duplicate the original's ID. If the base copy yields Nothing, Nothing is returned.
    ''' </summary>
    Public Overrides Function CopyObject(ByVal env As Northwoods.Go.GoCopyDictionary) As Northwoods.Go.GoObject
      Dim newObj As RemoteOutput = DirectCast(MyBase.CopyObject(env), RemoteOutput)
      If (newObj IsNot Nothing) Then
        newObj.OutputID = -1
      End If
      Return newObj
    End Function

    ''' <summary>
    ''' The ID is read before MyBase.Initialize, so it is already set while base initialisation
    ''' runs. A call without a node leaves the current ID unchanged.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal logicVariable As DeviceLogicVariable, Optional ByVal node As XmlNode = Nothing)
      If (node IsNot Nothing) Then
        Me.OutputID = XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1)
      End If
      MyBase.Initialize(logicVariable, node)
    End Sub
    Public Overrides Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False)
      xmlWriter.WriteStartElement("Node")
      Dim nodeMarker As BaslerMarkers.NodeMarker = DirectCast(Me.UserObject, BaslerMarkers.NodeMarker)
      ' Type stores the mnemonic's integer value, so renumbering LogicComponentMnemonics would
      ' change how existing saved files are read.
      xmlWriter.WriteAttributeString("Type", CType(nodeMarker.LogicCompMnemonic, Integer).ToString())
      If (testMode = True) Then
        xmlWriter.WriteAttributeString("TypeName", Me.LogicCompMnemonicText)
      End If
      ' Attribute order is PointName, PartID, Locked, BPI (only when the BPI comes from the
      ' device), OutputID, then X and Y. The coordinates are converted with
      ' DiagramScaler.GetSaveValue.
      xmlWriter.WriteAttributeString("PointName", _pointName)
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(Me.PartID))
      xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(Me.IsLocked))
      If (Me.HasBPIFromDevice) Then
        xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(Me.BinaryPointIndex))
      End If
      xmlWriter.WriteAttributeString("OutputID", XmlConvert.ToString(Me.OutputID))
      xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Left)))
      xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Top)))

      ' Exactly one visible port is saved: InputPort when HasInputPort is true, otherwise
      ' OutputPort. The DirectCast requires a child with that name that is a GoPort.
      Dim port As GoPort
      If (Me.HasInputPort) Then
        port = DirectCast(Me.FindChild("InputPort"), GoPort)
      Else
        port = DirectCast(Me.FindChild("OutputPort"), GoPort)
      End If

      xmlWriter.WriteStartElement("Port")
      xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
      ' Link counts, like TypeName, appear only in test-mode output.
      If (testMode = True) Then
        xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
      End If
      xmlWriter.WriteEndElement() 'End Port element

      ' A second Port element is written only for blocks with an invisible connecting port. It
      ' always comes after the visible port's element.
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
        Return "Remote Output"
      End Get
    End Property
#End Region '"Public Overrides"

#Region "Property Overrides"

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Return String.Format(ML_STRING(465, "Remote Output ({0})"), CObj(PointName))
      End Get
    End Property

#End Region '"Property Overrides"

#Region "Private Overridables"

    Protected Overrides ReadOnly Property BoxColor() As Drawing.Color
      Get
        Return Color.LightGreen
      End Get
    End Property
    Protected Overrides Function GetInsideText() As String
      Return Me.PointName
    End Function
    Protected Overrides Function GetTitleLines() As String()
      ' The title always names the point, through format text 304, for example "Output - RO1".
      Return New String() {String.Format(ML_STRING(304, "Output - {0}"), CObj(PointName))}
    End Function
    Protected Overrides Function GetToolTipText() As String
      Return String.Format(ML_STRING(464, "Remote Output - {0}"), CObj(PointName))
    End Function
#End Region '"Private Overridables"

#Region "LogicComponent Properties"
    Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
      Get
        Return BaslerMarkers.LogicComponentMnemonics.RemoteOutput
      End Get
    End Property

#End Region 'LogicComponent Properties

  End Class
End Namespace
