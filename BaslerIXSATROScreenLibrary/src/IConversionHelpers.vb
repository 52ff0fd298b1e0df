Public Interface IConversionHelpers
  Enum VTCircuit
    PhaseCircuit1
    AuxCircuit1
    ' The names each device gives its VT circuits; a device's GetVTRatio answers its own names.
    Primary
    Auxiliary
    VT1
    VT2
    VT1A
    VT1Phase
    VT3Phase
    VTC1
    VX
    Phase
    Line
    Bus
    PhaseMainVT
    ReferenceVT
    Voltage1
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
    ' The names each device gives its CT circuits; a device's GetCTRatio answers its own names.
    Primary
    Secondary
    Auxiliary
    Phase
    Phase1
    Phase2
    PhaseCircuit1
    PhaseCircuit2
    PhaseMainCT
    ProtectionGroupCT
    Ground
    Ground1
    Ground2
    GroundCT
    IGT1
    IGT2
    CT1
    CT2
    CTC1
    CTC2
    Current1
    Current2
    OptionalCurrent1
    OptionalCurrent2
    IA
    IB
    Line
    Bus
    Bus1
    Bus2
  End Enum
  Enum BusCTCircuit
    CTCircuit1
    CTCircuit2
    ' GetBusCTSelection casts the bus phase-current source setting (0 line CT, 1 bus CT): the
    ' names devices use for the second CT share its value.
    Bus = CTCircuit2
    BusCT = CTCircuit2
    IB = CTCircuit2
    Bus2 = CTCircuit2
  End Enum
  ''' <summary>
  ''' Range of a phase CT input, in the order of ICtApp.CtMode.
  ''' </summary>
  Enum PhaseCTMode
    None
    SEF
    _1A
    _5A
  End Enum
  ''' <summary>
  ''' Range of a neutral (ground) CT input, in the order of ICtApp.CtMode.
  ''' </summary>
  Enum NeutralCTMode
    None
    SEF
    _1A
    _5A
  End Enum
  Function GetVTRatio(vt As VTCircuit) As Double
  Function GetBusCTSelection() As BusCTCircuit
  Function GetCTRatio(ct As CTCircuit) As Double
  Function GetNominalFrequency() As Double
End Interface
