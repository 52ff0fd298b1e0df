''' <summary>
''' Declares only a delegate that turns a control name and conversion data into a Double.
''' </summary>
Public Class NumericDisplayUnitAttribute
    Public Delegate Function SpecialConversionDelegate(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
End Class 'NumericDisplayUnitAttribute
