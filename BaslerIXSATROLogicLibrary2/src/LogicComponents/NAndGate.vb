Imports Basler.IXSATRO.LogicLibrary2.LogicComponents

Namespace LogicComponents
  <Serializable()> _
  Friend Class NAndGate
    Inherits LogicGate

#Region "Constructor"

    Public Sub New()
      MyBase.New(LogicGate.LogicGateType.NANDGate)
    End Sub

    Public Sub New(ByVal node As Xml.XmlNode, ByVal symbolType As LogicSymbolType)
      MyBase.New(LogicGate.LogicGateType.NANDGate, symbolType, node)
    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' Returns False only when every input is true; the first false input ends the scan.
    ''' </summary>
    Public Shared Function GetLogicState(inputPortStates As Dictionary(Of String, Boolean)) As Boolean

      ' Behaves like like an "Inverting" AND gate... (if all inputs are true, the output is forced to False.)
      ' (if any input is false, output will naturally be true.... Valid even with no inputs!   True.)
      Dim returnValue As Boolean = True ' True if all inputs are true, false otherwise

      For Each value As Boolean In inputPortStates.Values

        If Not value Then
          returnValue = False
          Exit For
        End If

      Next

      Return Not returnValue

    End Function

#End Region

  End Class
End Namespace
