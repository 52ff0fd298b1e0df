''' <summary>
''' Maps one of eleven status points (dead, stable or failed for buses 1 to 3, and closed for
''' breakers 1 and 2) onto an LED-and-label control.
''' </summary>
Public Interface IMeterStatusApp

#Region " Methods "

  Sub MapBinaryPoint(led As CustomControls.BaslerLEDAndLabel, param As StatusParam)

#End Region 'Methods

#Region " Enumerations "

  Enum StatusParam

    Bus1Dead
    Bus1Stable
    Bus1Failed
    Bus2Dead
    Bus2Stable
    Bus2Failed
    Bus3Dead
    Bus3Stable
    Bus3Failed
    Breaker1Closed
    Breaker2Closed

  End Enum

#End Region 'Enumerations

End Interface
