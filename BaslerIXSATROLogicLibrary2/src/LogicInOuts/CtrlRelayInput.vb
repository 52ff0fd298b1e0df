' Draws a logic control relay input as a green-yellow box with no input port, tied to one
' DeviceLogicVariable. That variable is given directly or found by the PointName attribute of a
' saved XML node. The base class is initialized with that variable and node, while the overrides
' supply its text, title, tooltip, mnemonic and color. They also turn off the logic state display
' on the node.
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData

Namespace LogicInOuts
    <Serializable()> Friend Class CtrlRelayInput
        Inherits LogicInOutsBase

#Region "Constructors"

        Public Sub New(ByVal logicVariable As DeviceLogicVariables.DeviceLogicVariable)
            ' The minimum box width of 80 is scaled and set before MyBase.Initialize, so it is in
            ' place when the base class initializes.
            MyBase.LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0F)
            MyBase.Initialize(logicVariable, Nothing)
        End Sub

        Public Sub New(ByVal node As Xml.XmlNode, ByVal logicVariables As DeviceLogicVariables)
            MyBase.LogicBoxMinWidth = DiagramScaler.GetScaledValue(80.0F)
            ' If the attribute is missing, "*ERROR*" is the key passed to logicVariables.Item.
            Dim pointName As String = GetAttribute_String(node, "PointName", "*ERROR*")
            Dim logicVariable As DeviceLogicVariables.DeviceLogicVariable = logicVariables.Item(pointName)
            MyBase.Initialize(logicVariable, node)
        End Sub
#End Region

#Region "Properties Used in This Class"
        Protected Overrides ReadOnly Property BoxColor As System.Drawing.Color
            Get
                Return System.Drawing.Color.GreenYellow
            End Get
        End Property

#End Region

#Region "Methods Used in this Class"
        Protected Overrides Function GetInsideText() As String
            Return PointName
        End Function

        Protected Overrides Function GetTitleLines() As String()
            ' The title is one fixed line from MLString entry 282 and does not depend on the point
            ' name.
            Return New String() {MLString.ml_string(282, "LCR Input")}
        End Function

        ''' <summary>
        ''' The tooltip shows the point name inside the MLString entry 283 pattern.
        ''' </summary>
        Protected Overrides Function GetToolTipText() As String
            Return String.Format(MLString.ml_string(283, "Logic Control Relay Input - {0}"), PointName)
        End Function

#End Region

#Region "Properties Exposed thru Inherited from LogicComponentBase and ILogicComponent"
        Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property HasInputPort As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasInvisibleConnectingPort() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property LogicCompMnemonic As LogicComponentMnemonics
            Get
                Return LogicComponentMnemonics.CtrlRelayInput
            End Get
        End Property

        Public Overrides ReadOnly Property LogicCompMnemonicText As String
            Get
                Return "Logic Control Relay Input"
            End Get
        End Property

        ''' <summary>
        ''' Overridden to False, so this input does not show a logic state on its node.
        ''' </summary>
        Protected Overrides ReadOnly Property ShowLogicStateOnNode As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The point name is inserted into the MLString entry 284 pattern, whose default text is
        ''' shown.
        ''' </summary>
        Public Overrides ReadOnly Property UserPointName As String
            Get
                Return String.Format(MLString.ml_string(284, "Logic Control Relay Input ({0})"), PointName)
            End Get
        End Property

#End Region

    End Class

End Namespace
