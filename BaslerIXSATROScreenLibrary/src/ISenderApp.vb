''' <summary>
''' Loads and saves coolant temperature, fuel level and oil pressure sender curves as ZedGraph point
''' lists. Saving goes through the caller's send-and-save delegate, and both calls take
''' invalidValue.
''' </summary>
Public Interface ISenderApp


#Region " Methods "

  Function LoadCurveFromMemory(curveType As CurveType, invalidValue As String) As ZedGraph.PointPairList

  Function SendAndSaveCurve(ByVal curveType As CurveType, _
                            ByVal points As ZedGraph.PointPairList, _
                            ByVal sendAndSaveDel As MainLibrary.BaseDomain.SendAndSaveDelegate, _
                            totalPoints As Integer, invalidValue As String) As Boolean

#End Region

#Region " Enumerations "

  Enum CurveType
    CoolantTemp
    FuelLevel
    OilPressure
  End Enum

#End Region

End Interface
