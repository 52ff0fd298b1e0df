' Defines the Target node of the logic diagram: a khaki box with its point name inside and its
' description as the tooltip. An instance is built either directly from a DeviceLogicVariable or
' from a saved XML node. For the XML case, the PointName attribute is used to look the variable up
' before the shared Initialize runs. The node has no input port and no invisible connecting port,
' and HasBPIFromDevice is True. Unlike the other in/out types in this folder, it leaves
' LogicBoxMinWidth untouched.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Xml
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.LogicHelpers


Namespace LogicInOuts
	<Serializable()> _
	Friend Class Target
		Inherits LogicInOutsBase

#Region "Event and Property Processing"

		Public Sub New(ByVal logicVariable As DeviceLogicVariables.DeviceLogicVariable)
			Call Initialize(logicVariable)
		End Sub

		''' <summary>
		''' Load path: the PointName attribute (defaulting to "*ERROR*" when absent) is the key into
		''' logicVariables, and the XML node itself is also passed to Initialize.
		''' </summary>
		Public Sub New(ByVal node As XmlNode, ByVal logicVariables As DeviceLogicVariables)
			Dim pointName As String

			pointName = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
			Dim logicVariable As DeviceLogicVariables.DeviceLogicVariable

			logicVariable = logicVariables(pointName)
			Call Initialize(logicVariable, node)
		End Sub

		Protected Overrides ReadOnly Property BoxColor() As Color
			Get
				Return Color.Khaki
			End Get
		End Property


		Protected Overrides Function GetInsideText() As String
			Return PointName
		End Function

		Protected Overrides Function GetTitleLines() As String()
			Dim titles() As String

			ReDim titles(0)
			' With a user description the single title line is the ml_string(474) label, then " -
			' ", then PointName; for PointName "T1" that is "<label> - T1". Without one, only the
			' label is shown.
			If HasUserDescription Then
				titles(0) = String.Format("{0} - {1}", MLString.ml_string(474, "Target"), PointName)
			Else
				titles(0) = MLString.ml_string(474, "Target")
			End If
			Return titles
		End Function

		Protected Overrides Function GetToolTipText() As String
			' The tooltip is the Description passed in, not a formatted string like the other
			' in/out types use.
			Return Description
		End Function

		Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
			Get
				Return True
			End Get
		End Property

		Protected Overrides ReadOnly Property HasInputPort() As Boolean
			Get
				Return False
			End Get
		End Property

		Public Overrides ReadOnly Property HasInvisibleConnectingPort() As Boolean
			Get
				Return False
			End Get
		End Property

		Protected Overrides ReadOnly Property LogicCompMnemonic() As LogicComponentMnemonics
			Get
				Return LogicComponentMnemonics.Target
			End Get
		End Property

		Public Overrides ReadOnly Property LogicCompMnemonicText() As String
			Get
				Return "Target"
			End Get
		End Property

		Public Overrides ReadOnly Property UserPointName() As String
			Get
				Return String.Format(MLString.ml_string(475, "Target ({0})"), PointName)
			End Get
		End Property
#End Region

	End Class
End Namespace
