Imports System.ComponentModel

''' <summary>
''' Positional ComboBoxes report the current item. Soft list of options
''' ComboBoxes report the selected option from the list.
''' </summary>
''' <remarks></remarks>
Public Interface IComboBox

    ''' <summary>
    ''' Same event signature as ITextBoxControl and INumericControlEvents, so one handler can serve
    ''' all three.
    ''' </summary>
    Event EnterKeyPressed(ByVal sender As Object, ByVal e As EventArgs)
    Event SelectedIndexChanged(sender As Object, e As EventArgs)

    Property BackColor() As Color

    Property Description() As String

    ''' <summary>
    ''' Read-only through this contract; callers cannot open or close the list.
    ''' </summary>
    ReadOnly Property DroppedDown() As Boolean

    ''' <summary>
    ''' User programmable description used for printing
    ''' </summary>
    <DefaultValue(""),
        Description("User programmable description used for printing")>
    Property UserProgrammableDescription() As String

    ''' <summary>
    ''' Stores the old state of the control.
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False),
    Description("Stores the old state of the control.")>
    Shadows Property OldState() As Integer

    Property Tag() As Object

    ''' <summary>
    ''' The selected item's index, -1 when none; Items holds the entries.
    ''' </summary>
    Property SelectedIndex() As Integer

    ReadOnly Property Items() As BaslerComboBoxObjectCollection

    ''' <summary>
    ''' Name, Text and Parent are read-only here, so code using this interface cannot change them.
    ''' </summary>
    ReadOnly Property Name() As String

    ReadOnly Property Text() As String

    ReadOnly Property Parent() As Control

    Property DisabledWhileUpdatingDevice() As Boolean

    Sub AdjustComboBoxWidth()

    ''' <summary>
    ''' Call BeginDataUpdate and EndDataUpdate as a pair around changes to the combo box data.
    ''' </summary>
    Sub BeginDataUpdate()

    Sub EndDataUpdate()
End Interface
