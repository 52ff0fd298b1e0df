' Defines the OR variant of LogicGate: the constructors pass the ORGate type, plus the symbol type
' and saved node when loading, to the base class. The shared GetLogicState computes OR over any
' number of named inputs and returns as soon as one is true.
Imports System.Xml

Namespace LogicComponents
    <Serializable()>
    Friend Class OrGate
        Inherits LogicGate

        Public Sub New()
            MyBase.New(LogicGateType.ORGate)
        End Sub

        Public Sub New(node As XmlNode, symbolType As LogicSymbolType)
            MyBase.New(LogicGateType.ORGate, symbolType, node)
        End Sub

#Region " Gate Shared Function "

        ''' <summary>
        ''' True when any input is true; an empty dictionary gives False.
        ''' </summary>
        Public Shared Function GetLogicState(inputPortStates As Dictionary(Of String, Boolean)) As Boolean
            For Each value As Boolean In inputPortStates.Values
                If value Then Return True
            Next
            Return False
        End Function

#End Region

    End Class
End Namespace
