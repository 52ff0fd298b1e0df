' A physical input node shows a device input point on the diagram. The XML path finds it by point
' name among the device's logic variables. It acts as a plain source, with no input port and no
' invisible connecting port. Unlike the pass-thru nodes, it reports a BPI that comes from the
' device. Its minimum box width is set before Initialize runs.
Imports System.Drawing
Imports System.Xml

Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.DeviceData.DeviceLogicVariables

Imports Northwoods.Go

Namespace LogicInOuts

   <Serializable()> _
   Friend Class PhysicalInput
      Inherits LogicInOutsBase

#Region "Construct and Initiate"

      ''' <summary>
      ''' The scaled minimum width of 60 is assigned before Initialize, so it is already in place
      ''' while Initialize runs.
      ''' </summary>
      Public Sub New(ByVal logicVariable As DeviceLogicVariable)
         LogicBoxMinWidth = DiagramScaler.GetScaledValue(60)
         Initialize(logicVariable, Nothing)
      End Sub

      ''' <summary>
      ''' The saved PointName attribute picks the variable out of logicVariables, and the saved node
      ''' is then passed to Initialize along with it.
      ''' </summary>
      Public Sub New(ByVal node As XmlNode, ByVal logicVariables As DeviceLogicVariables)
         LogicBoxMinWidth = DiagramScaler.GetScaledValue(60)
         Dim nodePointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")

         Dim logicVariable As DeviceLogicVariable = logicVariables.Item(nodePointName)

         Initialize(logicVariable, node)
      End Sub

#End Region

#Region "Overrides Region"

      Protected Overrides ReadOnly Property BoxColor() As Color
         Get
            Return Color.LightGreen
         End Get
      End Property

      Protected Overrides Function GetInsideText() As String
         Return PointName
      End Function

      Protected Overrides Function GetTitleLines() As String()
         Return New String() {String.Format(MLString.ml_string(450, "Input - {0}"), PointName)}
      End Function

      Protected Overrides Function GetToolTipText() As String
         Return String.Format(MLString.ml_string(451, "Physical Input - {0}"), PointName)
      End Function

      ''' <summary>
      ''' True here, whereas LogicPassThruNode returns False, so only this kind of node among those
      ''' shown claims a device BPI.
      ''' </summary>
      Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
         Get
            Return True
         End Get
      End Property

      ''' <summary>
      ''' Both port flags are False, so this node has neither an input port nor an invisible
      ''' connecting port. The pass-thru inputs and outputs, by contrast, both report True for the
      ''' invisible port.
      ''' </summary>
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

      Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
         Get
            Return BaslerMarkers.LogicComponentMnemonics.PhysicalInput
         End Get
      End Property

      Public Overrides ReadOnly Property LogicCompMnemonicText() As String
         Get
            Return "Physical Input"
         End Get
      End Property

      Public Overrides ReadOnly Property UserPointName() As String
         Get
            Return String.Format(MLString.ml_string(452, "Physical Input ({0})"), PointName)
         End Get
      End Property

#End Region

   End Class

End Namespace
