' Loads and stores limiter curves as ZedGraph point lists, chosen by limiter (UEL or OEL) and by
' primary or secondary curve, and exposes the rated kVA.
Imports ZedGraph

Public Interface ILimiterApp

#Region " Methods "

  Function LoadCurveFromMemory(limiterType As LimiterType, curveType As CurveType, invalidValue As String) As PointPairList

  ''' <summary>
  ''' Takes the caller's send-and-save delegate rather than writing the curve itself.
  ''' </summary>
  Function SendAndSaveCurve(ByVal limiterType As LimiterType, ByVal curveType As CurveType, ByVal points As PointPairList, ByVal sendAndSaveDel As MainLibrary.BaseDomain.SendAndSaveDelegate, totalPoints As Integer, invalidValue As String) As Boolean

#End Region 'Methods

#Region " Enumerations "

  Enum LimiterType

    UEL
    OEL

  End Enum

  Enum CurveType

    Primary
    Secondary

  End Enum

#End Region 'Enumerations

  ReadOnly Property RatedKVA As Double

End Interface
