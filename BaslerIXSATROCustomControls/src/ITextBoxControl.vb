Imports System.ComponentModel

''' <summary>
''' Contract for text inputs whose Text is validated by ValidateData and stored as DeviceData, with
''' MaxLength limiting entry.
''' </summary>
Public Interface ITextBoxControl

    ''' <summary>
    ''' Raised for the Enter key separately from validation, so listeners handle it without a focus
    ''' change.
    ''' </summary>
    Event EnterKeyPressed(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Maximum amount of characters that can be entered into the text box
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property MaxLength() As Integer

    ''' <summary>
    ''' Data to be sent to the device
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property DeviceData() As String

    ''' <summary>
    ''' Validates the Text property and assigns its value to the Data property
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Overloads Sub ValidateData(ByVal e As CancelEventArgs)

    ''' <summary>
    ''' Returns true if the object was setup correctly
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property IsValidObject() As Boolean

End Interface
