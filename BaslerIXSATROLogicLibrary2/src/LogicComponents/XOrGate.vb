' Defines the XOR gate, which passes its gate kind to LogicGate and computes its output from the
' parity of its true inputs.
Imports System.Xml

Namespace LogicComponents
    <Serializable()>
    Friend Class XOrGate
        Inherits LogicGate

        Public Sub New()
            MyBase.New(LogicGateType.XORGate)
        End Sub

        Public Sub New(node As XmlNode, symbolType As LogicSymbolType)
            MyBase.New(LogicGateType.XORGate, symbolType, node)
        End Sub

#Region " Gate Shared Function "

        Public Shared Function GetLogicState(inputPortStates As Dictionary(Of String, Boolean)) As Boolean
            Dim trueCount As Integer
            For Each value As Boolean In inputPortStates.Values
                If value = True Then trueCount += 1
            Next
            ' Only an odd count of true inputs gives True. For example, True, False, False counts
            ' 1 and gives True, while an empty dictionary gives False.
            Return trueCount Mod 2 = 1
        End Function

#End Region

    End Class
End Namespace
