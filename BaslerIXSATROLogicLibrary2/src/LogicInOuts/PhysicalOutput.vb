' A physical output node represents a device output point and, as a LogicPassThruOutput, takes its
' state from whatever reaches its input port. Besides the point name it keeps an OutputID. That ID
' starts at -1, is read from saved XML by the Initialize override, and is written back by
' SaveObjectState. Copies have their OutputID reset to -1. The save routine writes a Node element
' with one Port element for the input port and another for the invisible port.
Imports System.Drawing
Imports System.Xml

Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects.GraphLinkTools
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.DeviceData.DeviceLogicVariables

Imports Northwoods.Go

Namespace LogicInOuts

   <Serializable()> _
   Friend Class PhysicalOutput
      Inherits LogicPassThruOutput

#Region "Construct and Initiate"

      ''' <summary>
      ''' OutputID is set to -1 before Initialize, so a node that is not read from XML keeps -1. The
      ''' scaled minimum width of 80 is also set first.
      ''' </summary>
      Public Sub New(ByVal logicVariable As DeviceLogicVariable)
         OutputID = -1
         LogicBoxMinWidth = DiagramScaler.GetScaledValue(80)
         Initialize(logicVariable, Nothing)
      End Sub

      ''' <summary>
      ''' The variable is chosen from logicVariables by the saved PointName, and Initialize then
      ''' reads OutputID from the same node.
      ''' </summary>
      Public Sub New(ByVal node As XmlNode, ByVal logicVariables As DeviceLogicVariables)
         OutputID = -1
         LogicBoxMinWidth = DiagramScaler.GetScaledValue(80)
         Dim nodePointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")

         Dim logicVariable As DeviceLogicVariable = logicVariables.Item(nodePointName)

         Initialize(logicVariable, node)
      End Sub

      ' This is the Output HMS-ID value found in the device's .dbd file.
      Private _OutputID As Integer
      Public Property OutputID() As Integer
         Get
            Return _OutputID
         End Get

         Set(ByVal value As Integer)
            _OutputID = value
         End Set
      End Property

#End Region

#Region "Overrides Region"

      Protected Overrides ReadOnly Property BoxColor() As Color
         Get
            Return Color.LightGreen
         End Get
      End Property

      ''' <summary>
      ''' The base copy is cast to PhysicalOutput. When that cast result is not Nothing, its
      ''' OutputID goes back to -1, so the copy never carries the original's ID.
      ''' </summary>
      Public Overrides Function CopyObject(ByVal env As GoCopyDictionary) As GoObject
         ' We may not be a part of a Logic Symbol when we get copied.
         ' If not, we are acting as our own Logic Symbol

         Dim newOutput As PhysicalOutput = DirectCast(MyBase.CopyObject(env), PhysicalOutput)

         If newOutput IsNot Nothing Then
            newOutput.OutputID = -1
         End If

         Return newOutput
      End Function

      Protected Overrides Function GetInsideText() As String
         Return PointName
      End Function

      Protected Overrides Function GetTitleLines() As String()
         Return New String() {String.Format(MLString.ml_string(304, "Output - {0}"), PointName)}
      End Function

      Protected Overrides Function GetToolTipText() As String
         Return String.Format(MLString.ml_string(453, "Physical Output - {0}"), PointName)
      End Function

      ''' <summary>
      ''' Runs before the base Initialize so that OutputID is set first, and a node without an
      ''' OutputID attribute gets -1. Without an XML node, the value set by the constructor stays.
      ''' </summary>
      Protected Overrides Sub Initialize(ByVal logicVariables As DeviceLogicVariable, Optional ByVal node As XmlNode = Nothing)
         If node IsNot Nothing Then
            OutputID = XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1)
         End If

         MyBase.Initialize(logicVariables, node)
      End Sub

      Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
         Get
            Return BaslerMarkers.LogicComponentMnemonics.PhysicalOutput
         End Get
      End Property

      Public Overrides ReadOnly Property LogicCompMnemonicText() As String
         Get
            Return "Physical Output"
         End Get
      End Property

      Public Overrides Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False)
         '<Node Type="2" PointName="RL_300_Lock" PartID="65" X="60" Y="120">
         '   <Port PartID="68" />
         '</Node>

         xmlWriter.WriteStartElement("Node")

         Dim thisNode As NodeMarker = DirectCast(UserObject, NodeMarker)

         ' Type is written as the integer value of the mnemonic held in the NodeMarker. TypeName,
         ' like PortLinks below, is added only in test mode.
         xmlWriter.WriteAttributeString("Type", CInt(thisNode.LogicCompMnemonic).ToString)

         If testMode Then
            xmlWriter.WriteAttributeString("TypeName", Me.LogicCompMnemonicText)
         End If

         xmlWriter.WriteAttributeString("PointName", _pointName)

         xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
         xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))

         ' HasBPIFromDevice comes from LogicPassThruNode as False for this class, so this
         ' attribute is skipped unless a subclass overrides that property.
         If (HasBPIFromDevice) Then
            xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(BinaryPointIndex))
         End If

         ' This is unique to Physical Outputs
         xmlWriter.WriteAttributeString("OutputID", XmlConvert.ToString(OutputID))

         ' Coordinates are converted with DiagramScaler.GetSaveValue rather than written as they
         ' stand on the diagram.
         xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Left)))
         xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(DiagramScaler.GetSaveValue(Top)))

         Dim outPort As GoPort

         ' HasInputPort is True from LogicPassThruOutput, so this first Port element records the
         ' InputPort's PartID. The OutputPort branch serves only nodes that report False.
         If HasInputPort Then
            outPort = DirectCast(Me.FindChild("InputPort"), GoPort)
         Else
            outPort = DirectCast(Me.FindChild("OutputPort"), GoPort)
         End If

         xmlWriter.WriteStartElement("Port")

         xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(outPort.PartID))

         If testMode Then
            xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(outPort.LinksCount))
         End If

         xmlWriter.WriteEndElement()  ' End of Port

         ' A second Port element records the invisible port, because HasInvisibleConnectingPort is
         ' True for pass-thru outputs. In test mode each Port also carries its link count.
         If HasInvisibleConnectingPort Then
            xmlWriter.WriteStartElement("Port")

            outPort = DirectCast(Me.FindChild("InvisiblePort"), GoPort)

            xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(outPort.PartID))

            If testMode Then
               xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(outPort.LinksCount))
            End If

            xmlWriter.WriteEndElement()  ' End of Port
         End If

         xmlWriter.WriteEndElement()   ' End of Node
      End Sub

      Public Overrides ReadOnly Property UserPointName() As String
         Get
            Return String.Format(MLString.ml_string(454, "Physical Output ({0})"), PointName)
         End Get
      End Property

#End Region

   End Class

End Namespace
