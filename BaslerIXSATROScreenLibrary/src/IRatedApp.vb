Public Interface IRatedApp

#Region " Methods "

#End Region 'Methods

#Region " Variables "

  ReadOnly Property RatedCurrent(ctCircuit As CTCircuitEnum) As Double

  ReadOnly Property RatedVoltage() As Double

  ReadOnly Property RatedFrequency() As RatedFrequencyEnum

  ReadOnly Property RatedAuxVoltage() As Double

#End Region 'Variables

#Region " Enumerations "

  ''' <summary>
  ''' Values are explicit, 0 and 1.
  ''' </summary>
  Enum CTCircuitEnum
    ''' <summary>Phase Rated Current</summary>
    CTCircuit1 = 0
    ''' <summary>Phase Rated Current 2</summary>
    CTCircuit2 = 1
    ' BaslerIXSATROBE111's names: rated primary and rated secondary current.
    Primary = CTCircuit1
    Secondary = CTCircuit2
  End Enum

  ''' <summary>
  ''' Each value equals the frequency in hertz, so CInt(_50Hz) is 50. No member is 0.
  ''' </summary>
  Enum RatedFrequencyEnum
    _60Hz = 60
    _50Hz = 50
    _25Hz = 25
  End Enum

#End Region 'Enumerations

End Interface
