Public Interface IColumnControl

    ''' <summary>
    ''' ColumnNumber picks the container column; ColumnAlignment None (-1) means no alignment.
    ''' </summary>
    Property ColumnNumber() As Integer
    Property ColumnAlignment() As ColumnControlAlignment
    ''' <summary>
    ''' NeedsSpacerForErrorProvider = True if the control requires extra space on the left for displaying the
    ''' error provider icon.
    ''' </summary>
    ''' <remarks>The ParentContainerLayout class uses this.</remarks>
    ReadOnly Property NeedsSpaceForErrorProvider() As Boolean
End Interface
