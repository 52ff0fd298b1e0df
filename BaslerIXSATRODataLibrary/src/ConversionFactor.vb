Imports System
''' <summary>
'''  Represents the linear conversion factor for a particular unit.  This is used to convert stored setting values into what is displayed
'''  to the user.  Based on the equation "Y = AX + B" where Y = settingValue and X = Display value.  Therefore the equation for the factors are:
'''  Y = (ANumerator/ADenominator)*X + (BNumerator/BDenominator)
'''  This comes from the definition of a line where the slope is: ANumerator/ADenominator and the Y-intercept is: BNumerator/BDenominator
''' </summary>
Public Class ConversionFactor

    Public Property Name As String

    Public Property Description As String

    Public Property ANumerator As Double
    Public Property ADenominator As Double
    Public Property BNumerator As Double
    Public Property BDenominator As Double

    Public Function GetConvertedValue(ByVal data As Double) As Double
        ' Inverts Y = AX + B to X = (Y - B) / A. With A = 1/10 and B = 5/1, a stored 25 displays
        ' as 200. A zero numerator or denominator gives Infinity or NaN, not an exception.
        Return (data - BNumerator / BDenominator) / (ANumerator / ADenominator)
    End Function

End Class
