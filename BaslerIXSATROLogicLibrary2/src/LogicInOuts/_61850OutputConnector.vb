' Defines the 61850 Output Connector, a pass-through input box drawn light-sky-blue with a scaled
' minimum width of 80. It exposes its output ID, output port ID, part ID and point name through
' IOutputConnectorInfo. The output ID comes from the constructor argument or from a saved node's
' OutputID attribute, and SaveObjectState writes it back. The connector cannot be locked and shows
' no lock image. It handles context clicks itself and can be selected only when it has an input
' port. It removes itself when an observed object reports change hint 903.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.LogicHelpers


Namespace LogicInOuts
	<Serializable()> _
	Friend Class _61850OutputConnector
		Inherits LogicPassThruInput
		Implements IOutputConnectorInfo

#Region "Event and Property Processing"

		Public Sub New(ByVal logicVariable As DeviceLogicVariables.DeviceLogicVariable, ByVal outputID As Integer)
			LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0F)
			' The ID is stored before Initialize. Because no node is passed on this path, the
			' Initialize override leaves it untouched.
			_outputID = outputID
			Call Initialize(logicVariable)
		End Sub

		Public Sub New(ByVal node As XmlNode, ByVal logicVariables As DeviceLogicVariables)
			LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0F)
			Dim pointName As String

			pointName = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
			Dim logicVariable As DeviceLogicVariables.DeviceLogicVariable

			logicVariable = logicVariables(pointName)
			' On load, the output ID comes from the node inside Initialize; the variable is found
			' by PointName, or by "*ERROR*" when the attribute is missing.
			Call Initialize(logicVariable, node)
		End Sub

		Protected Overrides ReadOnly Property BoxColor() As Color
			Get
				Return Color.LightSkyBlue
			End Get
		End Property

		''' <summary>
		''' Selection is refused whenever HasInputPort is False. Otherwise the base decides.
		''' </summary>
		Public Overrides Function CanSelect() As Boolean
			If Not HasInputPort Then
				Return False
			Else
				Return MyBase.CanSelect()
			End If

		End Function

		''' <summary>
		''' Starts at -1, which is also the load default when the OutputID attribute is missing.
		''' </summary>
		Private _outputID As Integer = -1

		''' <summary>
		''' Shows PointName when a user description exists and the plain Description otherwise, the
		''' reverse of what a reader might expect from the flag's name.
		''' </summary>
		Protected Overrides Function GetInsideText() As String
			If HasUserDescription Then
				Return MyBase.PointName
			Else
				Return Description
			End If

		End Function

		Protected Overrides Function GetTitleLines() As String()
			' Supplies Nothing instead of an array, unlike the other in/out types, which return
			' one title line.
			Return Nothing
		End Function

		Protected Overrides Function GetToolTipText() As String
			Return String.Format(MLString.ml_string(188, "61850 Protocol Output Connector - {0}"), MyBase.PointName)
		End Function

		Protected Overrides ReadOnly Property HasLockImage() As Boolean
			Get
				Return False
			End Get
		End Property


		Protected Overrides Sub Initialize(ByVal logicVariable As DeviceLogicVariables.DeviceLogicVariable, Optional ByVal node As XmlNode = Nothing)
			If node IsNot Nothing Then
				' As in _61850Output, the ID is read before the base Initialize. A missing
				' attribute gives -1.
				_outputID = XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1)
			End If

			MyBase.Initialize(logicVariable, node)
		End Sub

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
		''' Returns True without doing anything for every context click on the connector.
		''' </summary>
		Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
			Return True
		End Function


		Protected Overrides Sub OnObservedChanged(ByVal observed As Northwoods.Go.GoObject, ByVal subhint As Integer, ByVal oldI As Integer, ByVal oldVal As Object, ByVal oldRect As RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As RectangleF)
			' The base handling always runs first. Only subhint 903 then removes the connector
			' from its parent, and all other hints get no extra handling.
			MyBase.OnObservedChanged(observed, subhint, oldI, oldVal, oldRect, newI, newVal, newRect)

			Select Case subhint
				Case 903

					Call MyBase.Remove()
				Case Else
			End Select
		End Sub

		''' <summary>
		''' Function to save our object into an XML file.
		''' </summary>
		''' <param name="xmlWriter">XML writer object</param>
		''' <remarks>This function can be overridden for special processing for a specific logic component type.
		''' All we do is run through the attributes and write the info to the file.</remarks>
		Public Overrides Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False)
			xmlWriter.WriteStartElement("Node")

			Dim node As Basler.IXSATRO.LogicLibrary2.BaslerMarkers.NodeMarker = CType(UserObject, Basler.IXSATRO.LogicLibrary2.BaslerMarkers.NodeMarker)
			xmlWriter.WriteAttributeString("Type", (CInt(node.LogicCompMnemonic)).ToString())
			If testMode Then
				xmlWriter.WriteAttributeString("TypeName", LogicCompMnemonicText)
			End If
			xmlWriter.WriteAttributeString("PointName", _pointName)
			xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
			xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))
			If HasBPIFromDevice Then
				xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(BinaryPointIndex))
			End If
			' Writes the private _outputID. The constructor argument or the loaded value therefore
			' round-trips; for example, 7 is saved as OutputID="7" and read back as 7 by
			' Initialize.
			xmlWriter.WriteAttributeString("OutputID", XmlConvert.ToString(_outputID))
			xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Left)))
			xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(DiagramScaler.GetSaveValue(Top)))

			Dim port As Northwoods.Go.GoPort
			' The port choice and the optional invisible-port element follow the same rules as the
			' save in _61850Output, so both types produce the same Node layout.
			If HasInputPort Then
				port = CType(Me.FindChild("InputPort"), Northwoods.Go.GoPort)
			Else
				port = CType(Me.FindChild("OutputPort"), Northwoods.Go.GoPort)
			End If
			xmlWriter.WriteStartElement("Port")
			xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
			If testMode Then
				xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
			End If
			xmlWriter.WriteEndElement()

			If HasInvisibleConnectingPort Then
				xmlWriter.WriteStartElement("Port")
				port = CType(Me.FindChild("InvisiblePort"), Northwoods.Go.GoPort)
				xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(port.PartID))
				If testMode Then
					xmlWriter.WriteAttributeString("PortLinks", XmlConvert.ToString(port.LinksCount))
				End If
				xmlWriter.WriteEndElement()
			End If

			xmlWriter.WriteEndElement()
		End Sub

		Public Overrides ReadOnly Property UserPointName() As String
			Get
				Return "**ERROR**"
			End Get
		End Property

#End Region

#Region "Implement the IOutputConnectorInfo Interface Members"

		''' <summary>
		''' Read-only: after construction or load, the ID can change only through Initialize with a
		''' node.
		''' </summary>
		Public ReadOnly Property OutputID() As Integer Implements IOutputConnectorInfo.OutputID

			Get
				Return _outputID
			End Get
		End Property

		''' <summary>
		''' This member and the two below return the base values unchanged. They exist so that each
		''' value is reachable through IOutputConnectorInfo under the interface's member names.
		''' </summary>
		Public ReadOnly Overloads Property OutputPortID() As Integer Implements IOutputConnectorInfo.OutputPortID

			Get
				Return MyBase.OutputPortID
			End Get
		End Property

		Public Overloads ReadOnly Property PartID() As Integer Implements IOutputConnectorInfo.PartID
			Get
				Return MyBase.PartID
			End Get
		End Property

		Public Overloads ReadOnly Property PointName() As String Implements IOutputConnectorInfo.PointName
			Get
				Return MyBase.PointName
			End Get
		End Property

#End Region

	End Class

End Namespace
