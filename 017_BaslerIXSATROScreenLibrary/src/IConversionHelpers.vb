Public Interface IConversionHelpers
  Enum VTCircuit
    PhaseCircuit1
    AuxCircuit1
  End Enum
  ''' <summary>
  ''' CTCircuit1 and CTCircuit2 also appear in BusCTCircuit with the same values 0 and 1, but the
  ''' two are distinct types.
  ''' </summary>
  Enum CTCircuit
    CTCircuit1
    CTCircuit2
    GroundCT1
    GroundCT2
  End Enum
  Enum BusCTCircuit
    CTCircuit1
    CTCircuit2
  End Enum
  Function GetVTRatio(vt As VTCircuit) As Double
  Function GetBusCTSelection() As BusCTCircuit
  Function GetCTRatio(ct As CTCircuit) As Double
  Function GetNominalFrequency() As Double
End Interface
