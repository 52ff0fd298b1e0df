' Numeric entry box that shows the device value held by the base class as formatted text and
' tracks whether that value was edited since a saved baseline. It re-raises focus, validation,
' Enter key and spin events under its own child event names. A device value comes in through
' DeviceDataChanged, where it is scaled, converted from base units and formatted. Validation
' clears the error icon and then hands the check to ControlHelpers through the ValidatingChild
' event. ResetControlDataDirty sets the baseline that RestoreOldData and validation compare
' against. Up and Down arrows validate before stepping the value.
Imports Basler.Utilities
Imports Basler.IXSATRO.CustomControls.SmartTagDesigners
Imports System.ComponentModel

'''<summary>
''' A text box control is used to display text or to receive keyboard input.
''' Note, contrary to popular belief, the MaxLength doesn't include the decimal
''' place as one of the characters.  This means the maxlength will hold a longer
''' decimal value than anticipated.
'''</summary>
<ComponentModel.Designer(GetType(SmartTagScrollableControlDesigner(Of NumericTextBoxActionList)))> _
Public Class NumericTextBox
    Inherits BaseNumericControl
    Implements IBaseTextBoxControl, IColumnControl, INumericControlEvents, IErrorAware

#Region "Member Variables"
    ''' <summary>
    ''' The accepted device value that RestoreOldData reverts to. It is set only by
    ''' ResetControlDataDirty.
    ''' </summary>
    Private _oldControlData As String = String.Empty
    Private _controlDataDirty As Boolean
    ''' <summary>
    ''' Set in KeyPress and read then cleared in KeyUp, so EnterKeyPressed fires only when this
    ''' control itself received the Return character.
    ''' </summary>
    Private _enterKeyPressed As Boolean
    Private _errorProvider As New ErrorProvider
#End Region

#Region "Properties - IBaseTextBoxControl"
    Public ReadOnly Property ControlDataDirty() As Boolean Implements IBaseTextBoxControl.ControlDataDirty
        Get
            ' An OrangeRed background makes the control report itself as not dirty, whatever the
            ' stored flag says.
            If BackColor.Equals(Color.OrangeRed) Then
                Return False
            Else
                Return _controlDataDirty
            End If
        End Get
    End Property

    Public ReadOnly Property DataToSend() As String Implements IBaseTextBoxControl.DataToSend
        Get
            ' Returns the raw device string rather than the formatted text on screen.
            Return _deviceData
        End Get
    End Property

    Private _description As String = String.Empty

    <Browsable(True), Category("Basler Properties"), Description("Description for control.")> _
    Public Property Description() As String Implements IBaseTextBoxControl.Description
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Sub ResetControlDataDirty() Implements IBaseTextBoxControl.ResetControlDataDirty
        ' Takes the current device value as the new baseline for later restores and validation.
        _oldControlData = _deviceData
        _controlDataDirty = False
    End Sub

    Public Sub RestoreOldData() Implements IBaseTextBoxControl.RestoreOldData
        _deviceData = _oldControlData
        ' Calls the handler directly so the text is redrawn from the restored value without
        ' raising the base event.
        NumericTextBox_DeviceDataChanged()
        _controlDataDirty = False
    End Sub

    Public Overrides Sub ValidateData(e As System.ComponentModel.CancelEventArgs)
        ' Lets callers run the same clear-error-then-validate path as the Validating event, using
        ' their own CancelEventArgs.
        NumericTextBox_Validating(Me, e)
    End Sub

    ''' <summary>
    ''' Shadows the base ReadOnly only so that it can satisfy IBaseTextBoxControl. Reads and writes
    ''' go straight to the base property.
    ''' </summary>
    Public Shadows Property [ReadOnly]() As Boolean Implements IBaseTextBoxControl.ReadOnly
        Get
            Return MyBase.ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            MyBase.ReadOnly = Value
        End Set
    End Property

#End Region

#Region "Properties - IColumnControl"

    Private _columnNumber As Integer = 1
    <Category("Basler Properties")> _
    <Description("Column number the control is in.")> _
    <DefaultValue(1)> _
    Public Property ColumnNumber As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal value As Integer)
            ' Values below 1 are clamped, so setting 0 or -5 stores 1.
            If value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = value
            End If
        End Set
    End Property

    Private _ColumnAlignment As ColumnControlAlignment
    <Category("Basler Properties")> _
    <Description("Column alignment (left,center,right) default is left")> _
    <DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    Public Property ColumnAlignment As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _ColumnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _ColumnAlignment = value
        End Set
    End Property

#End Region

#Region "Properties - IErrorAware"

    <Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' Always False, so column layout never reserves room for the error icon next to this
            ' control.
            Return False
        End Get
    End Property
#End Region

#Region "Methods"

    Public Sub New()
        MyBase.New()

        ' Alignment is set before InitializeComponent, so designer-serialized settings applied
        ' there take precedence.
        ColumnAlignment = ColumnControlAlignment.Left

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "NumericTextBox Events"

    Private Sub NumericTextBox_DeviceDataChanged() Handles MyBase.DeviceDataChanged
        'Only set the text if the Data object has a value.
        If Not String.IsNullOrWhiteSpace(_deviceData) Then
            ' With no element attributes there is no display unit to ask, so the device format is
            ' used.
            If _elementAttributes.Count = 0 Then
                ' The raw value is divided by the scaling factor and then converted from base
                ' units before formatting. For example, "1500" with a factor of 1000 passes 1.5 to
                ' ConvertFromBaseUnits.
                Me.Text = FormatUtils.Format( _
                        ConvertFromBaseUnits(CDbl(_deviceData) / _deviceScalingFactor), _
                        _deviceFormat, _
                        _deviceNumIncrement)
            Else
                ' The display unit's own format wins only when it is non-empty. An empty format
                ' falls back to the device format below.
                If GetDisplayUnit.DisplayFormat <> "" Then
                    Me.Text = FormatUtils.Format( _
                        ConvertFromBaseUnits(CDbl(_deviceData) / _deviceScalingFactor), _
                        GetDisplayUnit.DisplayFormat, _
                        _deviceNumIncrement)
                Else
                    Me.Text = FormatUtils.Format( _
                        ConvertFromBaseUnits(CDbl(_deviceData) / _deviceScalingFactor), _
                        _deviceFormat, _
                        _deviceNumIncrement)
                End If
            End If
        End If
    End Sub

    Private Sub NumericTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Keys are ignored entirely until the base class marks the object as valid.
        If Not _isValidObject Then Exit Sub

        ' A forced key-down processes every key. In that case bIsUpArrow is False for any key
        ' other than Up. Otherwise only Up and Down on an editable control with arrows allowed get
        ' through.
        If _forceKeyDownProcessing Or _
            (_allowUpDownArrows AndAlso Not Me.ReadOnly AndAlso (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down)) Then

            ' Validate data before increment the control.
            Dim ce As New CancelEventArgs
            ' The current text is validated first so that stepping starts from an accepted value.
            ' A cancel stops the step and reports KeyDownError instead.
            NumericTextBox_Validating(sender, ce)
            ' If successful validate the value then set increment the value, other wise raise a KeyDownError event.
            If ce.Cancel Then
                RaiseEvent KeyDownError(sender, e)
            Else
                ' Increment the control value.
                Dim bIsUpArrow As Boolean = CBool(IIf(e.KeyCode = Keys.Up, True, False))
                ControlHelpers.NumericControlIncrement(Me, bIsUpArrow)
                ' Since, incrementing will basically call _deviceData, refresh the control to set the new value.
                Refresh()
                ' Marks the arrow key as consumed so it is not handled again after the step.
                e.Handled = True
                RaiseEvent SpinButtonChange(sender, New EventArgs())
            End If
        End If
    End Sub

    Private Sub NumericTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' A KeyUp of Enter with no matching KeyPress on this control, such as after focus moved
        ' in, is ignored.
        If e.KeyCode = Keys.Enter AndAlso _enterKeyPressed Then
            RaiseEvent EnterKeyPressed(sender, e)
        End If

        'We've handled the enter key press, reset enter key pressed to false.
        _enterKeyPressed = False
    End Sub

    Private Sub NumericTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            _enterKeyPressed = True
        End If
    End Sub

#Region "IEventControl Events"

    Private Sub NumericTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        RaiseEvent EnterChild(sender, e)
    End Sub

    Private Sub NumericTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        RaiseEvent LeaveChild(sender, e)
    End Sub

    Private Sub NumericTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating
        'Always reset the error on the control.
        _errorProvider.SetError(Me, String.Empty)

        ' Raising ValidatingChild reaches this class's own handler as well as outside subscribers,
        ' and they all share the same CancelEventArgs.
        RaiseEvent ValidatingChild(sender, e)
    End Sub

    Private Sub NumericTextBox_ValidatingChild(sender As Object, e As CancelEventArgs) Handles Me.ValidatingChild
        If (Not _isValidObject) Then Exit Sub

        ' The baseline, the dirty flag and the error type are handed to the shared numeric
        ' validation routine.
        ControlHelpers.NumericControlValidating(Me, _
                                   e, _
                                   _oldControlData, _
                                   _controlDataDirty, _
                                   _errorType)
    End Sub

    Private Sub NumericTextBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Validated
        RaiseEvent ValidatedChild(sender, e)
    End Sub

#End Region

    Private Sub NumericTextBox_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' The Nothing check lets Disposed run more than once without disposing the provider twice.
        If Not _errorProvider Is Nothing Then
            _errorProvider.Dispose()
            _errorProvider = Nothing
        End If
    End Sub

#End Region

#Region "IEventControl Implementation"
#Region "Event Declarations"
    Public Event EnterChild As INumericControlEvents.EnterChildEventHandler Implements INumericControlEvents.EnterChild
    Public Event LeaveChild As INumericControlEvents.LeaveChildEventHandler Implements INumericControlEvents.LeaveChild
    Public Event ValidatedChild As INumericControlEvents.ValidatedChildEventHandler Implements INumericControlEvents.ValidatedChild
    Public Event ValidatingChild As INumericControlEvents.ValidatingChildEventHandler Implements INumericControlEvents.ValidatingChild
    Public Event EnterKeyPressed As INumericControlEvents.EnterKeyPressedEventHandler Implements INumericControlEvents.EnterKeyPressed
    Public Event KeyDownError As INumericControlEvents.KeyDownErrorEventHandler Implements INumericControlEvents.KeyDownError
    Public Event SpinButtonChange As INumericControlEvents.SpinButtonChangeEventHandler Implements INumericControlEvents.SpinButtonChange
    Public Event SpinChangeValidating As INumericControlEvents.SpinChangeValidatingEventHandler Implements INumericControlEvents.SpinChangeValidating

    ''' <summary>
    ''' Friend so that code elsewhere in the assembly can raise SpinChangeValidating. The private
    ''' interface method below forwards to it, so both routes raise the same event.
    ''' </summary>
    Friend Sub OnSpinChangeValidating(e As SpinChangeValidatingEventArgs)
        RaiseEvent SpinChangeValidating(Me, e)
    End Sub

    Private Sub OnSpinChangeValidating_INumericControlEvents(e As SpinChangeValidatingEventArgs) Implements INumericControlEvents.OnSpinChangeValidating
        OnSpinChangeValidating(e)
    End Sub
#End Region
#End Region

#Region "IErrorAware Methods"
    ''' <summary>
    ''' Sets the Error Provider for the control.
    ''' </summary>
    ''' <param name="message">Message to be displayed on error</param>
    ''' <param name="alignment">Indicates where the error icon will be displayed with respect to the control.</param>
    ''' <param name="padding">Indicates the space in pixels between the control and the error icon.</param>
    ''' <param name="blinkrate">Indicates the blink rate of the error icon.</param>
    ''' <param name="style">Indicates if the error icon should blink each time the SetError method is called.</param>
    Public Sub SetError(ByVal message As String, _
                            Optional ByVal alignment As ErrorIconAlignment = ErrorIconAlignment.MiddleRight, _
                            Optional ByVal padding As Integer = 2, _
                            Optional ByVal blinkrate As Integer = 500, _
                            Optional ByVal style As ErrorBlinkStyle = ErrorBlinkStyle.BlinkIfDifferentError) Implements IErrorAware.SetError
        ' Each control owns its own provider, so BlinkRate and BlinkStyle set here affect only
        ' this control's icon.
        With _errorProvider
            ' The existing error is cleared first, then the icon placement and blink settings are
            ' applied before the new message is set. An empty message leaves no icon.
            .SetError(Me, String.Empty)
            .SetIconAlignment(Me, alignment)
            .SetIconPadding(Me, padding)
            .BlinkRate = blinkrate
            .BlinkStyle = style
            .SetError(Me, message)
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Used to set the ControlDataDirty flag for drag/drop operations.
    ''' </summary>
    ''' <param name="value">boolean value </param>
    ''' <remarks></remarks>
    Friend Sub SetControlDataDirty(ByVal value As Boolean)
        ' Unlike ResetControlDataDirty, this changes only the flag and leaves the baseline value
        ' untouched.
        _controlDataDirty = value
    End Sub
#End Region

End Class
