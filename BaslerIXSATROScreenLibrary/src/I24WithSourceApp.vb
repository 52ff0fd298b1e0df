''' <summary>
''' Read-only phase connection and rated frequency, plus a Single rated voltage for each of two
''' buses.
''' </summary>
Public Interface I24WithSourceApp

#Region " Properties "

  ReadOnly Property PhaseConnection() As IPhaseConnectionApp.PhaseConnectionMode
  ReadOnly Property RatedFrequency() As IRatedApp.RatedFrequencyEnum
  ReadOnly Property Bus1VRated() As Single
  ReadOnly Property Bus2VRated() As Single

#End Region 'Properties

End Interface
