Public Interface IModem
  ''' <summary>
  ''' Values follow declaration order: N 0, M 1, I 2, X 3, R 4.
  ''' </summary>
  Enum ModemModes
    ''' <summary>
    ''' Unknown
    ''' </summary>
    N
    ''' <summary>
    ''' Modem
    ''' </summary>
    M
    ''' <summary>
    ''' Ip
    ''' </summary>
    I
    ''' <summary>
    ''' X
    ''' </summary>
    X
    ''' <summary>
    ''' Rain Tuner
    ''' </summary>
    R
    URI
    CDMA
  End Enum

  Property Modem() As ModemModes
  Property ModemDialOutConditionKeys() As String()
  ''' <summary>
  ''' The ids are read-only, while the keys also have a setter.
  ''' </summary>
  ReadOnly Property ModemDialOutConditionIds() As String()
End Interface
