Imports System.Diagnostics.CodeAnalysis
Imports System.ComponentModel
Imports Basler.Utilities

''' <summary>This is a 100 percent reuseable control</summary>
<SuppressMessage("Microsoft.Design", "CA1005:AvoidExcessiveParametersOnGenericTypes")> _
Public Class BaslerTextBox
    Implements IBaseTextBoxControl, ITextBoxControl, ICompatibilityControl, IControlTesting

    ''' <summary>
    ''' Baseline for dirty tracking: the last value taken from the device or accepted by
    ''' ResetControlDataDirty. Validating compares Text against it, and RestoreOldData writes it
    ''' back.
    ''' </summary>
    Private _oldControlData As String
    Private _controlDataDirty As Boolean
    Private _dataToSend As String
    ''' <summary>
    ''' Starts False, so Validating does nothing until IsValidObject is set: the dirty flag and
    ''' DataToSend stay untouched.
    ''' </summary>
    Private _isValidObject As Boolean = False
    ''' <summary>
    ''' Set by KeyPress on Enter and cleared at the end of every KeyUp. EnterKeyPressed is
    ''' raised only when the Enter KeyUp follows an Enter KeyPress seen by this control.
    ''' </summary>
    Private _enterKeyPressed As Boolean = False
    ''' <summary>
    ''' -1 means no byte limit; both the KeyPress and the Validating checks run only when this
    ''' is above zero. It changes only through the MaxLength property, so the base TextBox limit
    ''' alone applies until that property is assigned.
    ''' </summary>
    Private _maxLength As Integer = -1

#Region "ICompatibilityControl"

    <SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' AddressOf MyBase binds the base implementations, so the helper can run the default
    ''' handling without re-entering the overrides below.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)

    ''' <summary> When true, the control will be compatible with the
    ''' connected hardware and will work based on any setting of the Enabled property.
    ''' When false, the controls will be disabled and additionally will show
    ''' a red background to indicate the incompatibility. </summary>
    <Browsable(False)> _
    <DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    ''' <summary> Overrides EnabledChanged event to track value of enabled setting
    ''' of this control and then set back the real enabled state of the control 
    ''' using _compatibilityHelper. </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        ' The helper receives the requested Enabled value. Its SetEnabled event, handled
        ' below, is the path by which it writes Enabled back.
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub

    ''' <summary>Runs the base method OnParentEnabledChanged in the server control</summary>
    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        ' Changing Enabled here raises OnEnabledChanged again, so the helper also sees its own
        ' writes.
        Me.Enabled = enabled
    End Sub

#End Region

#Region "ControlTesting"

    ''' <summary> Raised when any key should be recorded when testing 
    ''' controls automatically.
    ''' </summary>
    Public Event KeysPressedForTesting As IControlTesting.KeysPressedForTestingEventHandler Implements IControlTesting.KeysPressedForTesting


#End Region

#Region "EnterKeyPressed_Using_TextBoxControlWrapper"
    ' For the Using TextBox Control Wrapper only.
    ''' <summary>
    ''' Raised when Enter key is pressed.
    ''' </summary>
    Public Event EnterKeyPressed As ITextBoxControl.EnterKeyPressedEventHandler Implements ITextBoxControl.EnterKeyPressed

#End Region


#Region "Auto Table from Property Setting Dialog"

    ''' <summary>Returns true if the value has been changed but not sent to current device or saved to the database.</summary>
    ReadOnly Property ControlDataDirty() As Boolean Implements IBaseTextBoxControl.ControlDataDirty
        Get
            ' While the background is OrangeRed, the control reports not dirty whatever
            ' _controlDataDirty holds.
            If BackColor.Equals(Color.OrangeRed) Then
                Return False
            Else
                Return _controlDataDirty
            End If
        End Get
    End Property

    ''' <summary>Get a string representation of the control's data appropriate to send to a device
    ''' or save to the database.</summary>
    ReadOnly Property DataToSend() As String Implements IBaseTextBoxControl.DataToSend
        Get
            ' Written only by Validating when IsValidObject is True; Nothing before the first
            ' such validation.
            Return _dataToSend
        End Get
    End Property

    Private _description As String = ""

    ''' <summary>Set the text string that will be displayed as the in the table for this control.</summary>
    <Browsable(True)> _
    <Category("Basler Properties")> _
    <Description("Description for control.")> _
    Public Property Description() As String Implements IBaseTextBoxControl.Description
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Shadows Property [ReadOnly]() As Boolean Implements IBaseTextBoxControl.ReadOnly
        Get
            Return MyBase.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            MyBase.ReadOnly = value
        End Set
    End Property


    ''' <summary>Set the control's state so that the data it contains will not be sent to the database or to any devices.</summary>
    Public Sub ResetControlDataDirty() Implements IBaseTextBoxControl.ResetControlDataDirty
        ' After this, a validation with unchanged text leaves the flag False.
        _oldControlData = Text
        _controlDataDirty = False
    End Sub

    ''' <summary>Restore data to this control that matches the current setting
    ''' in the device.
    ''' </summary>
    ''' <remarks>Sets the ControlDataDirty property to false.</remarks>
    Public Sub RestoreOldData() Implements IBaseTextBoxControl.RestoreOldData
        ' Does not touch DataToSend, which keeps the last validated text.
        Text = _oldControlData
        _controlDataDirty = False
    End Sub

    ''' <summary>Set the current value of the control to match the given device string.</summary>
    ''' <remarks>If the string value is different than the value displayed in the control, then the value in the control will be changed.</remarks>
    Property DeviceData() As String Implements ITextBoxControl.DeviceData
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            ' The baseline is set before Text, so a later validation of this same value does
            ' not mark the control dirty. A dirty flag set earlier is not cleared here.
            _oldControlData = value
            Me.Text = value
        End Set
    End Property

#End Region

    ''' <summary>This overrides the MaxLength property of the textbox
    ''' to keep track of the maximum length for byte array</summary>
    <Browsable(True)> _
    Public Overrides Property MaxLength As Integer Implements ITextBoxControl.MaxLength
        Get
            Return MyBase.MaxLength
        End Get
        Set(ByVal value As Integer)
            ' The base limit counts characters and _maxLength counts bytes from
            ' AsciiToByteArray. A negative value makes the base setter throw before _maxLength
            ' is assigned. Zero turns the byte check off.
            MyBase.MaxLength = value
            _maxLength = value
        End Set
    End Property

    'a flag that determines if commas are allowed or not for user labels
    Dim _userLabelTextBox As Boolean = False

    ''' <summary>When set true commas ',' are not allowed.</summary>
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Category("Basler Properties")> _
    <Description("When set true commas ',' are not allowed in the text box.")> _
    Public Property UserLabelTextBox As Boolean
        Get
            Return _userLabelTextBox
        End Get
        Set(ByVal value As Boolean)
            _userLabelTextBox = value
        End Set
    End Property

    'this property determines if a parent control should do CRUD Table operations
    Public Property IsValidObject() As Boolean Implements ITextBoxControl.IsValidObject
        Get
            Return _isValidObject
        End Get
        Set(ByVal value As Boolean)
            _isValidObject = value
        End Set
    End Property

    ' For the Using TextBox Control Wrapper only.
    ' To tell our Control User that the Enter Key is pressed.
    Private Sub BaslerTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.Enter AndAlso _enterKeyPressed Then
            RaiseEvent EnterKeyPressed(sender, e)
        End If

        Dim key = ControlHelpers.CheckTestKeyPresses(e)
        If key <> IControlTesting.KeyUpTestOptions.None Then
            RaiseEvent KeysPressedForTesting(key)
        End If

        _enterKeyPressed = False
    End Sub

    'This is the method that restricts the maximum 
    'length since certain commands are based on bytes 
    'and that does not translate exactly
    Private Sub uiTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        'if the byte count is exceedings 
        If _maxLength > 0 Then
            'adds the new character to the text and gets the length in bytes
            Dim byteCount As Integer = (BinaryUtils.AsciiToByteArray(Me.Text & e.KeyChar)).Length
            'get any selected text
            Dim selectedCount As Integer = (BinaryUtils.AsciiToByteArray(Me.SelectedText)).Length
            'string will be too long in bytes, so 
            'reject the addition of the new character
            If Not Char.IsControl(e.KeyChar) AndAlso byteCount - selectedCount > _maxLength Then
                ' Example with one byte per character: MaxLength 5 and Text "ABCD". Typing "E"
                ' gives 5 and is kept; "F" after that gives 6 and is dropped. With "CD"
                ' selected, 6 - 2 = 4, so the typed character may replace the selection.
                ' Control characters such as Backspace always pass.
                e.Handled = True
            End If
        End If

        ' Handled stops the TextBox from processing Enter itself. KeyUp then raises
        ' EnterKeyPressed.
        If e.KeyChar = Chr(13) Then
            Me._enterKeyPressed = True
            e.Handled = True
        End If

        ' Only typed commas are blocked; Validating in this class does not look for commas.
        If _userLabelTextBox AndAlso e.KeyChar = "," Then
            e.Handled = True
        End If
    End Sub

    'select all when getting the focus
    Private Sub BaslerTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' Typing replaces the whole value, and the selected-byte subtraction lets that
        ' replacement through even at the byte limit.
        Me.SelectAll()
    End Sub

    ''' <summary>
    ''' This procedure verifies that the Text entered is valid.  If it is
    ''' not the entry is rejected by keeping the focus on the Control.
    ''' </summary>
    ''' <remarks>Had to set to public for testing purposes due to the 
    ''' serial number and version number validation not working if the 
    ''' test machine lost focus in testing. 
    ''' This gives a workaround called the ValidateData Method.
    ''' </remarks>
    Public Sub ValidateData(ByVal e As System.ComponentModel.CancelEventArgs) Implements ITextBoxControl.ValidateData
        ' Runs the same checks as the Validating event, so a caller can validate without a
        ' focus change and read e.Cancel.
        BaslerTextBox_Validating(Me, e)
    End Sub

    ''' <summary>
    ''' Mono validates a box whose focus goes to another container (the settings tree, a dialog) only
    ''' when the focus comes back, and its ContainerControl.Validate does nothing, so the text is
    ''' validated, and so committed, as the box loses the focus.
    ''' </summary>
    Private Sub BaslerTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        If Me.Text = _oldControlData Then Return
        Dim args As New CancelEventArgs()
        OnValidating(args)
        If Not args.Cancel Then OnValidated(EventArgs.Empty)
    End Sub

    Private Sub BaslerTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        If _isValidObject Then
            'check the length of the bytes using the 
            'required byte value entered in the database
            ' you don't really want to check the max length on a read only textbox
            ' it's possible that the max length has changed between flashes of software (3.09 issue)
            ' Note: if you change this, don't forget BaslerTextBoxAndLabel. That one does it too.
            If Not Me.ReadOnly Then
                ' Skipped for read-only boxes, so a device value longer than the current limit
                ' is not rejected. Cancel keeps focus in the box and leaves DataToSend
                ' unchanged.
                If _maxLength > 0 AndAlso BinaryUtils.AsciiToByteArray(Me.Text).Length > _maxLength Then
                    e.Cancel = True
                    Return
                End If
            End If

            ' An empty entry is stored and sent as a single space. With an empty baseline, " "
            ' differs from "", so the control turns dirty.
            If Me.Text = "" Then Me.Text = " "

            ' Only ever set here. Typing back the old value keeps it True until
            ' ResetControlDataDirty or RestoreOldData.
            If Me.Text <> _oldControlData Then
                _controlDataDirty = True
            End If

            ' Refreshed on every validation, even when the text is unchanged.
            _dataToSend = Me.Text
        End If
    End Sub

End Class
