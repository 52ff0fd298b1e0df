Imports System.Xml

Namespace LogicComponents

<Serializable>
Friend Class AndGate
    Inherits LogicGate

#Region "Public Methods"

    Public Sub New()
        MyBase.New(LogicGateType.ANDGate)
    End Sub

    'Creates a new instance that represents the node described in the XML Node
    Public Sub New(ByVal node As XmlNode, ByVal symbolType As LogicSymbolType)
        MyBase.New(LogicGateType.ANDGate, symbolType, node)
    End Sub

    'Returns the AND logic state of the specified input port states
    Public Shared Function GetLogicState(ByVal inputPortStates As Dictionary(Of String, Boolean)) As Boolean
        ' Starts as True, so an empty dictionary gives True. The first False input ends the loop.
        Dim logicState As Boolean = True

        For Each inputPortState As Boolean In inputPortStates.Values
            If inputPortState = False Then
                logicState = False
                Exit For
            End If
        Next

        Return logicState
    End Function

#End Region

End Class
End Namespace
