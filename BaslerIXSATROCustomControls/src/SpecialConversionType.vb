''' <summary>
''' Specifies the special conversion type of a <see cref="INumericControl"/>.
''' </summary>
''' <remarks>
''' MinMax: used when the min or max settings need special conversion because
'''         the min is 0 and it is allowed but is less than the actual device min
'''         or the max is greater than the actual device max and Peer-to-Peer
'''         or manual range settings exist
''' Increment: used when the increment depends on the current data value 
''' </remarks>
Public Enum SpecialConversionType
    ''' <summary>
    ''' Unknown is -1, so a field left at its zero default reads as Value, not Unknown.
    ''' </summary>
    Unknown = -1
    Value = 0
    MinMax = 1
    Increment = 2
    ' Names the screens use: a limit being shown, and no special handling.
    Output = MinMax
    None = Unknown
End Enum
