Public Interface IGeneratorController

#Region " Enumerations "

  ''' <summary>
  ''' Gen frequency modes
  ''' </summary>
  Enum GenFrequencyModes

    ''' <summary>
    ''' Starts at 1, so _400 is 2 and a zero value matches no member.
    ''' </summary>
    _5060 = 1
    _400

  End Enum


  ''' <summary>
  ''' Autosync Modes
  ''' </summary>
  Enum AutoSyncModes
    N
    A
  End Enum

#End Region 'Enumerations

#Region " Properties "

  Property GenFrequency() As GenFrequencyModes

  Property AutoSync() As AutoSyncModes

#End Region 'Properties
End Interface
