Imports System.ComponentModel

Public Interface ICtApp
  Inherits IConversionHelpers, IPhaseConnectionApp


#Region " Properties "

#End Region 'Properties

#Region " Methods "

#End Region 'Methods

#Region " Enumerations "

  ''' <summary>
  ''' None 0, SEF 1, _1A 2, _5A 3. Underscores let the names begin with digits.
  ''' </summary>
  Enum CtMode
    None
    SEF
    _1A
    _5A
    ''' <summary>
    ''' Sensitive (high-sensitivity ground) input: the SEF range.
    ''' </summary>
    SensH = SEF
    ' Modes of devices whose CT inputs are not chosen by range.
    [Single] = 4
    Independent
    SingleRatio
    DualRatio
    DisabledShowZero
    SinglePhase1AntiAliasing
    SinglePhase1Standard
  End Enum

  ''' <summary>
  ''' The CT group a mode is asked for (passed as PhaseCTMode's circuit).
  ''' </summary>
  Enum Group
    Input = 1
    Output = 2
  End Enum

#End Region 'Enumerations

#Region " Variables "

  ''' <summary>
  ''' Omitting circuit passes 1.
  ''' </summary>
  ReadOnly Property PhaseCTMode(Optional circuit As Integer = 1) As CtMode
  ReadOnly Property GroundCTMode(Optional circuit As Integer = 1) As CtMode

#End Region 'Variables

End Interface
