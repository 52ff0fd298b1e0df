''' <summary>
''' Describes the phasor graphs a meter screen draws. Primary voltage, secondary voltage and power
''' each have a string list, a GraphScale array, and jagged arrays of labels and keys. Current has
''' the same four members, selected by a view-name suffix, plus a graph title. Further keys name the
''' nominal current of two circuits, the nominal and auxiliary nominal voltage, the CT ratios of two
''' circuits, and the main and auxiliary VT ratios. GraphScale picks nominal, nominal times √3,
''' nominal times 3, or auxiliary nominal. Its aliases share those four values, so Phase and Voltage
''' both equal Nominal and Power equals NominalTimes3.
''' </summary>
Public Interface IMeterPhasorApp

#Region " Properties "

  ReadOnly Property MeterPriVoltagePhasorList() As String()
  ReadOnly Property MeterPriVoltagePhasorScale() As GraphScale()
  ReadOnly Property MeterPriVoltagePhasorLabels() As String()()
  ReadOnly Property MeterPriVoltagePhasorKeys() As String()()
  ReadOnly Property MeterSecVoltagePhasorList() As String()
  ReadOnly Property MeterSecVoltagePhasorScale() As GraphScale()
  ReadOnly Property MeterSecVoltagePhasorLabels() As String()()
  ReadOnly Property MeterSecVoltagePhasorKeys() As String()()
  ReadOnly Property MeterPowerPhasorList() As String()
  ReadOnly Property MeterPowerPhasorScale() As GraphScale()
  ReadOnly Property MeterPowerPhasorLabels() As String()()
  ReadOnly Property MeterPowerPhasorKeys() As String()()
  ReadOnly Property MeterCurrentPhasorList(ByVal viewNameSuffix As String) As String()
  ReadOnly Property MeterCurrentPhasorScale(ByVal viewNameSuffix As String) As GraphScale()
  ReadOnly Property MeterCurrentPhasorLabels(ByVal viewNameSuffix As String) As String()()
  ReadOnly Property MeterCurrentPhasorKeys(ByVal viewNameSuffix As String) As String()()
  ReadOnly Property MeterCurrentGraphTitle(ByVal viewNameSuffix As String) As String
  ReadOnly Property MeterINomCkt1Key() As String
  ReadOnly Property MeterINomCkt2Key() As String
  ReadOnly Property MeterVNomKey() As String
  ReadOnly Property MeterVauxNomKey() As String
  ReadOnly Property MeterCTRatioCkt1Key() As String
  ReadOnly Property MeterCTRatioCkt2Key() As String
  ReadOnly Property MeterVTRatioKey() As String
  ReadOnly Property MeterVTAuxRatioKey() As String

#End Region 'Properties

#Region " Enumerations "

  Enum GraphScale
    Nominal
    NominalTimesSqrt3
    NominalTimes3
    AuxNominal
    ' Names plug-ins use: phase-to-neutral and sequence values, phase-to-phase values,
    ' auxiliary values and power.
    Phase = Nominal
    Polar = NominalTimesSqrt3
    Cartesian = AuxNominal
    Power = NominalTimes3
    ' BaslerIXSATROBE111's names: phase-to-neutral and sequence voltages, phase-to-phase voltages, auxiliary voltages.
    Voltage = Nominal
    LargeVoltage = NominalTimesSqrt3
    SmallVoltage = AuxNominal
  End Enum

#End Region 'Enumerations

End Interface
