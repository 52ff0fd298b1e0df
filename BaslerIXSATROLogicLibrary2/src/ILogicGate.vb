''' <summary>
''' Assembly-internal contract for changing a gate's drawn symbol to a given symbol type.
''' </summary>
Friend Interface ILogicGate

#Region " Methods "

    Sub ChangeLogicGateSymbol(ByVal symbol As LogicComponents.LogicGate.LogicSymbolType)

#End Region

End Interface
