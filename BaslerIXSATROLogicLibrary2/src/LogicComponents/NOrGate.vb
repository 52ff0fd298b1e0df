Imports Basler.IXSATRO.LogicLibrary2.LogicComponents

Namespace LogicComponents
  <Serializable()> _
  Friend Class NOrGate
    Inherits LogicGate

#Region "Constructor"


    Public Sub New()
      MyBase.New(LogicGate.LogicGateType.NORGate)
    End Sub

    Public Sub New(ByVal node As Xml.XmlNode, ByVal symbolType As LogicSymbolType)
      MyBase.New(LogicGate.LogicGateType.NORGate, symbolType, node)
    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' Returns True only when no input is true, including an empty dictionary; the first true input
    ''' ends the scan.
    ''' </summary>
    Public Shared Function GetLogicState(inputPortStates As Dictionary(Of String, Boolean)) As Boolean

      ' Behaves like an Inverting OR gate... ( if any input is true, output forced to false.))
      '  (If All inputs are false, Natural Output of the gate should be true... Valid even with no inputs!   True.)

      Dim returnValue As Boolean = False 'Return True If all inputs are false, false otherwise

      For Each value As Boolean In inputPortStates.Values

        If value Then
          returnValue = True
          Exit For
        End If

      Next

      Return Not returnValue

    End Function

#End Region

  End Class
End Namespace
