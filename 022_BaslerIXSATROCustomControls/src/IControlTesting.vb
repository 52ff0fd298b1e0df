Public Interface IControlTesting
    ''' <summary>
    ''' Unknown is 0, the value an unset KeyUpTestOptions holds.
    ''' </summary>
    Enum KeyUpTestOptions
        Unknown = 0
        Control_T = 1
        Control_Question = 2
    End Enum

    Event KeysPressedForTesting(ByVal options As KeyUpTestOptions)
End Interface
