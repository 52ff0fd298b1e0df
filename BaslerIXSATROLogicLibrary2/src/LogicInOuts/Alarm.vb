' Draws an alarm point as a khaki box with no input port, tied to one DeviceLogicVariable. That
' variable is given directly or found by the PointName attribute of a saved XML node. The base
' class is initialized with that variable and node, while the overrides here supply its text,
' title, tooltip, mnemonic and color.
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData

Namespace LogicInOuts

    <Serializable()> Friend Class Alarm
        Inherits LogicInOutsBase

#Region "Constructors"

        Public Sub New(ByVal logicVariable As DeviceLogicVariables.DeviceLogicVariable)
            ' The minimum box width is set before MyBase.Initialize, so it is in place when the
            ' base class initializes.
            MyBase.LogicBoxMinWidth = DiagramScaler.GetScaledValue(100.0F)
            MyBase.Initialize(logicVariable, Nothing)
        End Sub

        Public Sub New(ByVal node As Xml.XmlNode, ByVal logicVariables As DeviceLogicVariables)
            MyBase.LogicBoxMinWidth = DiagramScaler.GetScaledValue(100.0F)
            ' If the attribute is missing, "*ERROR*" is the key passed to logicVariables.Item.
            Dim pointName As String = GetAttribute_String(node, "PointName", "*ERROR*")
            Dim logicVariable As DeviceLogicVariables.DeviceLogicVariable = logicVariables.Item(pointName)
            MyBase.Initialize(logicVariable, node)
        End Sub

#End Region

#Region "Properties Used in this Class"
        Protected Overrides ReadOnly Property BoxColor As System.Drawing.Color
            Get
                Return System.Drawing.Color.Khaki
            End Get
        End Property

#End Region

#Region "Methods Used in this Class"
        Protected Overrides Function GetInsideText() As String
            Return PointName
        End Function

        Protected Overrides Function GetTitleLines() As String()
            Dim titleLines(0) As String
            ' With a user description, the title carries the point name as well. For example,
            ' point "A1" gives "Alarm - A1". Otherwise the title is the bare alarm label.
            If HasUserDescription Then
                titleLines(0) = String.Format("{0} - {1}", MLString.ml_string(189, "Alarm"), PointName)
            Else
                titleLines(0) = MLString.ml_string(189, "Alarm")
            End If
            Return titleLines
        End Function

        Protected Overrides Function GetToolTipText() As String
            Return Description
        End Function

#End Region

#Region "Properties Exposed thru Inherited from LogicComponentBase and ILogicComponent"
        Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' False here means the alarm box is drawn without an input port.
        ''' </summary>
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
                Return LogicComponentMnemonics.Alarm
            End Get
        End Property

        Public Overrides ReadOnly Property LogicCompMnemonicText As String
            Get
                Return "Alarm"
            End Get
        End Property

        ''' <summary>
        ''' The point name is inserted into the MLString entry 190 pattern, whose default text is
        ''' shown.
        ''' </summary>
        Public Overrides ReadOnly Property UserPointName As String
            Get
                Return String.Format(MLString.ml_string(190, "Alarm Input ({0})"), PointName)
            End Get
        End Property

#End Region

    End Class

End Namespace
