''' <summary>
''' Specifies methods that indicate that the control can be visually shown and hidden
''' </summary>
Public Interface IExpandCollapse

    ''' <summary>
    ''' Paired with HideControl to show and hide the control visually.
    ''' </summary>
    Sub ShowControl()
    Sub HideControl()

End Interface
