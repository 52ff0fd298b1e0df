''' <summary>
''' Reports the phase and auxiliary connections, whether 27/59 and 27R are phase-to-phase, and
''' whether the connection is single-phase. In PhaseConnectionMode, _1A_2W_ADELTA_BDELTA and
''' _1A_3W_ADELTA_BDELTA_CDELTA reuse 0 and 1, so they compare equal to AB and BC. _3WD is 7 and
''' _4WY is 8, while AuxConnectionMode adds Ground at &amp;HA.
''' </summary>
Public Interface IPhaseConnectionApp

#Region " Properties "

  ReadOnly Property PhaseConnection() As PhaseConnectionMode
  ReadOnly Property AuxConnection() As AuxConnectionMode

  ReadOnly Property Is27_59PhaseToPhase() As Boolean
  ReadOnly Property Is27RPhaseToPhase() As Boolean

  ReadOnly Property IsSinglePhaseConnection() As Boolean

#End Region '##

#Region "Methods"

#End Region 'Methods

#Region " Enumerations "

  Enum PhaseConnectionMode
    AB
    BC
    CA
    AN
    BN
    CN
    _3WD = &H7
    _4WY = &H8
    ' Positions 0 and 1 of a VT connection list that holds only three-phase connections.
    _1A_2W_ADELTA_BDELTA = 0
    _1A_3W_ADELTA_BDELTA_CDELTA = 1
  End Enum

  Enum AuxConnectionMode
    AB = &H0
    BC = &H1
    CA = &H2
    AN = &H3
    BN = &H4
    CN = &H5
    Ground = &HA
  End Enum

#End Region 'Enumerations

End Interface
