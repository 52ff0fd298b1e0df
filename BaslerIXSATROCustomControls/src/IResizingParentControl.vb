''' <summary>
''' Contract for a container that tells its parent form when its size changes and keeps per-column
''' details for the layout.
''' </summary>
Public Interface IResizingParentControl

    ' The control should implement this event to notify the parent form that the 
    ' control's container has been resized.  The notification allows the form 
    ' to set the appropriate details so the correct amount of information is 
    ' exposed at a time.
    Event ContainerSizeChanged()

    ' If true, the parent control's sizechanged event has been initialized
    Property SizeChangedEventInitialized() As Boolean

    ''' <summary>
    ''' ResetColumnDetails reads this: with 1 or fewer columns the details are kept unless
    ''' forceReset is True. UpdateColumnData expects its control to be the last control of its row
    ''' and one of this container's own controls, so passing another control gives wrong column
    ''' data.
    ''' </summary>
    Property NumberOfColumns() As Integer

    ''' <summary>
    ''' Instructs the container to reset the column details to the default number and width.
    ''' </summary>
    ''' <param name="forceReset">Normally, if the number of columns is less than or equal to 1, the 
    ''' column details are not reset.  Specify true to force the column details to be reset.
    ''' </param>
    ''' <remarks></remarks>
    Sub ResetColumnDetails(Optional ByVal forceReset As Boolean = False)

    ''' <summary>
    ''' Instructs the container to capture the column details for the column represented by the ctrl.
    ''' </summary>
    ''' <param name="ctl">Instructs the container to capture the column details for 
    ''' the specified control.</param>
    ''' <remarks>This method expects the ctl to be one of the controls that are contained in the 
    ''' implementing container.  It assumes that the ctl is the last (or greatest) control on the 
    ''' row.</remarks>
    Sub UpdateColumnData(ByVal ctl As Control)

    ''' <summary>
    ''' Instructs the container to update its ContainerSize according to the contained controls.
    ''' </summary>
    ''' <remarks></remarks>
    Sub UpdateContainerSize()

End Interface
