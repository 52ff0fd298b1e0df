' Defines an AND gate: each of its three constructors passes the AND gate type to LogicGate, with
' an XML node or testing flag where given.
Namespace LogicComponents

    <Serializable()> _
    Public Class AndGate
        Inherits LogicGate

        Public Sub New()
            MyBase.New(LogicGateType.ANDGate)
        End Sub
        Public Sub New(ByVal node As System.Xml.XmlNode)
            MyBase.New(LogicGateType.ANDGate, node)
        End Sub
        Public Sub New(ByVal testing As Boolean)
            MyBase.New(LogicGateType.ANDGate, testing)
        End Sub
    End Class
End Namespace
