' Defines the XNOR gate, which passes its gate kind to LogicGate and computes its output from the
' parity of its true inputs.
Imports System.Xml

Namespace LogicComponents
    <Serializable()>
    Friend Class XNorGate
        Inherits LogicGate

        Public Sub New()
            MyBase.New(LogicGateType.XNORGate)
        End Sub

        Public Sub New(node As XmlNode, symbolType As LogicSymbolType)
            MyBase.New(LogicGateType.XNORGate, symbolType, node)
        End Sub

#Region " Gate Shared Function "

        Public Shared Function GetLogicState(inputPortStates As Dictionary(Of String, Boolean)) As Boolean
            Dim trueCount As Integer
            For Each value As Boolean In inputPortStates.Values
                If value = True Then trueCount += 1
            Next
            ' An even count of true inputs, including zero, gives True. For example, True, True,
            ' False counts 2 and gives True.
            Return Not (trueCount Mod 2 = 1)
        End Function

#End Region

    End Class
End Namespace
