Public Class SettingDisplayFunctions

  ''' <summary>
  ''' undo True converts Celsius to Fahrenheit (100 gives 212). False converts Fahrenheit to
  ''' Celsius (212 gives 100).
  ''' </summary>
  Public Shared Function CelsiusToFarenheitConversion(ByVal value As Double, ByVal undo As Boolean) As Double
    If undo Then	'Celsius to Farenheit Conversion
      Return value * 9 / 5 + 32
    End If	'Farenheit to Celsius Conversion
    Return (value - 32) * (5 / 9)
  End Function

  ''' <summary>
  ''' A ratio of zero gives Infinity or NaN for Double rather than an exception. The same holds
  ''' for the ratio and rating divisions below.
  ''' </summary>
  Public Shared Function PrimaryCurrentConversion(ByVal value As Double, ByVal ctRatio As Double, ByVal undo As Boolean) As Double
    If undo Then	'Secondary to Primary Conversion
      Return value * ctRatio
    End If	'Primary to Secondary Conversion
    Return value / ctRatio
  End Function

  Public Shared Function PrimaryVoltageConversion(ByVal value As Double, ByVal vtRatio As Double, ByVal undo As Boolean) As Double
    If undo Then	'Secondary to Primary Conversion
      Return value * vtRatio
    End If	'Primary to Secondary Conversion
    Return value / vtRatio
  End Function

  ''' <summary>
  ''' Primary equals secondary times VT/CT. For example, 2 ohms with VT 100 and CT 50 gives 4
  ''' ohms.
  ''' </summary>
  Public Shared Function PrimaryOhmsConversion(ByVal value As Double, ByVal ctRatio As Double, ByVal vtRatio As Double, ByVal undo As Boolean) As Double
    If undo Then	'Secondary to Primary Conversion
      Return value * (vtRatio / ctRatio)
    End If	'Primary to Secondary Conversion
    Return value / (vtRatio / ctRatio)
  End Function

  ''' <summary>
  ''' For example, 5 W secondary with CT 40 and VT 20 gives 4000 W primary.
  ''' </summary>
  Public Shared Function PrimaryPowerConversion(ByVal value As Double, ByVal ctRatio As Double, ByVal vtRatio As Double, ByVal undo As Boolean) As Double
    If undo Then	'Secondary to Primary Conversion
      Return value * ctRatio * vtRatio
    End If	'Primary to Secondary Conversion
    Return value / (ctRatio * vtRatio)
  End Function

  ''' <summary>
  ''' Same arithmetic as PrimaryConversion_PerUnitBase with the flag inverted. For example, 480
  ''' with rating 400 gives 1.2 per unit.
  ''' </summary>
  Public Shared Function PerUnitConversion_PrimaryBase(ByVal value As Double, ByVal rating As Double, ByVal toPerUnit As Boolean) As Double
    If toPerUnit Then	'Primary to Per Unit Conversion
      Return value / rating
    End If	'Per Unit to Primary Conversion
    Return value * rating
  End Function

  Public Shared Function PrimaryConversion_PerUnitBase(ByVal value As Double, ByVal rating As Double, ByVal toPrimary As Boolean) As Double
    If toPrimary Then	'Per Unit to Primary Conversion
      Return value * rating
    End If	'Primary to Per Unit Conversion
    Return value / rating
  End Function

End Class
