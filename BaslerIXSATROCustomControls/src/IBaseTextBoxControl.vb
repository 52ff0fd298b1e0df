Imports System.ComponentModel

''' <summary>
''' Contract for text inputs that track whether their data changed and can return to the previous
''' data.
''' </summary>
Public Interface IBaseTextBoxControl

    ''' <summary>
    ''' Read-only; ResetControlDataDirty is the only member of this interface that clears it.
    ''' </summary>
    ReadOnly Property ControlDataDirty() As Boolean

    Sub ResetControlDataDirty()

    Sub RestoreOldData()

    ''' <summary>
    ''' The TextBoxControl with a ReadOnly value of True should override
    ''' the visual appearance of the control so it only appears as a "Display Only"
    ''' option.  If the TextBoxControl is part of the "Parent - Child"
    ''' relationship, the Parent should set the Child as ReadOnly, and the Child
    ''' should set itself automatically to the enabled state of the parent.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property [ReadOnly]() As Boolean

    ''' <summary>
    ''' User programmable description used for printing
    ''' </summary>
    Property Description() As String

    ''' <summary>
    '''  Data to be sent to the device
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property DataToSend() As String

End Interface
