''' <summary>
''' Contains minimum and maximum values, increments, formats and allowable
''' entries for the various numeric entry types contained in the IXSATRO
''' application
''' </summary>
Public Class NumericRangeAttribute
    ''' <summary>
    ''' Limits, step and format are kept as the text passed in. Nothing here parses them or checks
    ''' that NumMin is not above NumMax, so callers convert and validate.
    ''' </summary>
    Public ReadOnly Property NumMin() As String
    Public ReadOnly Property NumMax() As String
    Public ReadOnly Property NumIncrement() As String
    Public ReadOnly Property NumFormat() As String
    Public ReadOnly Property NumZeroAllowed() As Boolean
    Public ReadOnly Property DeviceScalingFactor() As Integer

    ''' <summary>
    ''' Creates a NumericRangeAttribute object
    ''' </summary>
    ''' <param name="numMin">The minimum numeric value for a given variable</param>
    ''' <param name="numMax">The maximum numeric value for a given variable</param>
    ''' <param name="numIncrement">The step increment for a given variable</param>
    ''' <param name="numFormat">The numeric format for a given variable</param>
    ''' <param name="numZeroAllowed">Specifies whether or not zero is a valid 
    ''' entry for a given variable</param>
    ''' <param name="deviceScalingFactor">Used when the device stores a 
    ''' different value than is displayed in the grid</param>
    Public Sub New(ByVal numMin As String, ByVal numMax As String, ByVal numIncrement As String, ByVal numFormat As String, ByVal numZeroAllowed As Boolean, ByVal deviceScalingFactor As Integer)
        ' VB ignores case, so these names reach the hidden backing fields of the read-only
        ' auto-properties above. This constructor is the only place they are set.
        Me._numMin = numMin
        Me._numMax = numMax
        Me._numIncrement = numIncrement
        Me._numFormat = numFormat
        Me._numZeroAllowed = numZeroAllowed
        Me._deviceScalingFactor = deviceScalingFactor
    End Sub
End Class
