''' <summary>
''' Raises one event carrying the pressed test-key option; None and Unknown share value 0, and
''' Control_T and SetFocusOnTestingControls share value 1.
''' </summary>
Public Interface IControlTesting
    Enum KeyUpTestOptions
        Unknown = 0
        None = Unknown
        Control_T = 1
        SetFocusOnTestingControls = Control_T
        Control_Question = 2
    End Enum

    Event KeysPressedForTesting(ByVal options As KeyUpTestOptions)
End Interface
