' Defines the Virtual Input node of the logic diagram: a light-green box whose minimum width is a
' scaled 70. It shows its point name inside, with a formatted title and tooltip. Both constructors
' set the width first and then hand a DeviceLogicVariable to the shared Initialize. The load
' constructor finds that variable by the node's PointName attribute and also passes the node on.
' The node reports no input port and no invisible connecting port, and HasBPIFromDevice is True.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Xml
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.LogicHelpers


Namespace LogicInOuts
	<Serializable()> _
	Friend Class VirtualInput
		Inherits LogicInOutsBase

#Region "Event and Property Processing"

		Public Sub New(ByVal logicVariable As DeviceLogicVariables.DeviceLogicVariable)
			' The minimum box width is scaled through DiagramScaler from 70 and is set before
			' Initialize, so it is already in place when initialization runs. The load constructor
			' repeats the same step.
			LogicBoxMinWidth = DiagramScaler.GetScaledValue(70.0F)
			Call Initialize(logicVariable)
		End Sub

		Public Sub New(ByVal node As XmlNode, ByVal logicVariables As DeviceLogicVariables)
			LogicBoxMinWidth = DiagramScaler.GetScaledValue(70.0F)
			Dim pointName As String

			pointName = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
			Dim logicVariable As DeviceLogicVariables.DeviceLogicVariable

			' The lookup key is whatever the PointName attribute holds, or "*ERROR*" when the
			' attribute is missing.
			logicVariable = logicVariables(pointName)
			Call Initialize(logicVariable, node)
		End Sub

		Protected Overrides ReadOnly Property BoxColor() As Color
			Get
				Return Color.LightGreen
			End Get
		End Property


		Protected Overrides Function GetInsideText() As String
			Return PointName
		End Function


		Protected Overrides Function GetTitleLines() As String()
			Dim titles() As String

			ReDim titles(0)
			' The title is always one line: the ml_string(450) format with PointName in place of
			' {0}. For PointName "VI1" that gives "Input - VI1" under the shown format.
			titles(0) = String.Format(MLString.ml_string(450, "Input - {0}"), PointName)
			Return titles
		End Function

		Protected Overrides Function GetToolTipText() As String
			' The tooltip uses a different string (480) from the title, so the two texts can
			' differ for the same point.
			Return String.Format(MLString.ml_string(480, "Virtual Input - {0}"), PointName)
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
				Return LogicComponentMnemonics.VirtualInput
			End Get
		End Property

		Public Overrides ReadOnly Property LogicCompMnemonicText() As String
			Get
				Return "Virtual Input"
			End Get
		End Property

		Public Overrides ReadOnly Property UserPointName() As String
			Get
				Return String.Format(MLString.ml_string(481, "Virtual Input ({0})"), PointName)
			End Get
		End Property
#End Region

	End Class
End Namespace
