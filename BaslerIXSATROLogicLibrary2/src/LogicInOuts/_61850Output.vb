' Defines the 61850 Output node, a pass-through output box drawn light-sky-blue with a scaled
' minimum width of 80. Besides its point name it carries an OutputID, with -1 meaning none.
' Initialize reads the ID from a saved node, SaveObjectState writes it back, and CopyObject resets
' it to -1 on a copy. Saving writes a Node element with type, point, position and lock data plus
' one Port child, or two when HasInvisibleConnectingPort is True. The load constructor reads the
' PointName and OutputID attributes that this save writes.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.LogicHelpers


Namespace LogicInOuts
	<Serializable()> _
	Friend Class _61850Output
		Inherits LogicPassThruOutput

#Region "Event and Property Processing"

		Public Sub New(ByVal logicVariable As DeviceLogicVariables.DeviceLogicVariable)
			' The minimum width is scaled from 80 and set before Initialize in both constructors.
			' OutputID stays at -1 on this path because no node is passed.
			LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0F)
			Call Initialize(logicVariable)
		End Sub

		Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariables)
			LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0F)
			Dim pointName As String

			pointName = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
			Dim logicVariable As DeviceLogicVariables.DeviceLogicVariable

			logicVariable = logicVariableList(pointName)
			Call Initialize(logicVariable, node)
		End Sub

		Protected Overrides ReadOnly Property BoxColor() As Color
			Get
				Return Color.LightSkyBlue
			End Get
		End Property

		Public Overrides Function CopyObject(ByVal env As Northwoods.Go.GoCopyDictionary) As Northwoods.Go.GoObject
			Dim me_copy As _61850Output
			' A copied node keeps no output ID: the base copy is taken, and its _OutputID is put
			' back to the -1 default, so original and copy never carry the same ID. If the base
			' returns Nothing, Nothing is returned unchanged.
			me_copy = CType(MyBase.CopyObject(env), _61850Output)
			If me_copy IsNot Nothing Then
				me_copy._OutputID = -1
			End If
			Return me_copy
		End Function

		Protected Overrides Function GetInsideText() As String
			Return PointName
		End Function

		Protected Overrides Function GetTitleLines() As String()
			Dim titles() As String

			ReDim titles(0)
			titles(0) = String.Format(MLString.ml_string(185, "61850 Output - {0}"), PointName)
			Return titles
		End Function

		Protected Overrides Function GetToolTipText() As String
			Return String.Format(MLString.ml_string(186, "61850 Protocol Output - {0}"), PointName)
		End Function

		''' <summary>
		''' -1 is the starting value, the value CopyObject restores, and the load default when the
		''' OutputID attribute is absent.
		''' </summary>
		Private _OutputID As Integer = -1

		''' <summary>
		''' ID value for the actual physical 61850 digital output
		''' </summary>
		Public Property OutputID() As Integer
			Get
				Return _OutputID
			End Get
			Set(value As Integer)
				_OutputID = value
			End Set
		End Property

		Protected Overrides Sub Initialize(ByVal logicVariable As DeviceLogicVariables.DeviceLogicVariable, Optional ByVal node As XmlNode = Nothing)
			If node IsNot Nothing Then
				' OutputID is read before the base Initialize runs. A node without the attribute
				' leaves -1, and a call without a node keeps the current value.
				OutputID = XMLLogicFileRoutines.GetAttribute_Integer(node, "OutputID", -1)
			End If

			MyBase.Initialize(logicVariable, node)
		End Sub

		Protected Overrides ReadOnly Property LogicCompMnemonic() As LogicComponentMnemonics
			Get
				Return LogicComponentMnemonics._61850Output
			End Get
		End Property

		Public Overrides ReadOnly Property LogicCompMnemonicText() As String
			Get
				Return "61850 Protocol Output"
			End Get
		End Property

		''' <summary>
		''' Function to save our object into an XML file.
		''' </summary>
		''' <param name="xmlWriter">XML writer object</param>
		''' <remarks>This function can be overridden for special processing for a specific logic component type.
		''' All we do is run through the attributes and write the info to the file.</remarks>
		Public Overrides Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False)
			xmlWriter.WriteStartElement("Node")

			Dim node As Basler.IXSATRO.LogicLibrary2.BaslerMarkers.NodeMarker = CType(UserObject, Basler.IXSATRO.LogicLibrary2.BaslerMarkers.NodeMarker)
			' Type is the numeric mnemonic taken from the UserObject NodeMarker, not this class's
			' own LogicCompMnemonic. TypeName is added only in test mode.
			xmlWriter.WriteAttributeString("Type", (CInt(node.LogicCompMnemonic)).ToString())
			If testMode Then
				xmlWriter.WriteAttributeString("TypeName", LogicCompMnemonicText)
			End If
			xmlWriter.WriteAttributeString("PointName", _pointName)
			xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
			xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))
			' BPI is written only when HasBPIFromDevice is True, so the attribute is optional in
			' the saved node.
			If HasBPIFromDevice Then
				xmlWriter.WriteAttributeString("BPI", XmlConvert.ToString(BinaryPointIndex))
			End If
			' Always written, -1 included. A load of this node returns the same value; OutputID 3
			' is saved as OutputID="3" and read back as 3.
			xmlWriter.WriteAttributeString("OutputID", XmlConvert.ToString(OutputID))
			' Position is converted through DiagramScaler.GetSaveValue, so the stored X and Y are
			' save-scale values, not raw diagram coordinates.
			xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Left)))
			xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(DiagramScaler.GetSaveValue(Top)))

			Dim port As Northwoods.Go.GoPort
			' Exactly one visible port is recorded: InputPort when HasInputPort is True, otherwise
			' OutputPort. PortLinks is added only in test mode.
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

			' A second Port element is written only for nodes with an invisible connecting port,
			' so a saved node has one or two Port children.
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
				Return String.Format(MLString.ml_string(187, "61850 Protocol Output ({0})"), PointName)
			End Get
		End Property
#End Region

	End Class
End Namespace
