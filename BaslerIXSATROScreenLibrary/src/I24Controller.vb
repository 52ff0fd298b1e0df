' Read-only values a controller exposes: a mode, IT pickup, time dial and curve, two DT pickup and
' time pairs, a ZedGraph control, a trip X-axis flag, and the system's phase connection and
' ratings.
Imports ZedGraph

Public Interface I24Controller

#Region " Properties "

  ReadOnly Property Mode() As Integer
  ReadOnly Property ITPickup() As Double
  ReadOnly Property ITTimeDial() As Double
  ReadOnly Property ITCurve() As Integer
  ReadOnly Property DTPickup1() As Double
  ''' <summary>
  ''' Both DT times are Integer, while their pickups are Double.
  ''' </summary>
  ReadOnly Property DTTime1() As Integer
  ReadOnly Property DTPickup2() As Double
  ReadOnly Property DTTime2() As Integer
  ReadOnly Property Graph() As ZedGraphControl
  ReadOnly Property TripXAxis() As Boolean
  ReadOnly Property PhaseConnection() As IPhaseConnectionApp.PhaseConnectionMode
  ReadOnly Property RatedVoltage() As Double
  ReadOnly Property RatedFreq() As IRatedApp.RatedFrequencyEnum

#End Region 'Properties

End Interface
