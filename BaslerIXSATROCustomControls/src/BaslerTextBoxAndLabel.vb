Imports System.Diagnostics.CodeAnalysis
Imports System.ComponentModel
Imports Basler.Utilities

''' <summary>Assemble a label and a text box into a control that can be used in devices.</summary>
<SuppressMessage("Microsoft.Design", "CA1005:AvoidExcessiveParametersOnGenericTypes")> _
Public Class BaslerTextBoxAndLabel
    Implements IBaseTextBoxControl, IErrorAware
    Implements ITextBoxControl, IColumnControl, ICompatibilityControl, IControlTesting, IAutoResizeable

#Region "Base Member Variables"

#Region "Using_TextBox_Control_Wrapper"

    ''' <summary>
    ''' Raised when Enter Key is pressed.
    ''' </summary>
    Public Event EnterKeyPressed As ITextBoxControl.EnterKeyPressedEventHandler Implements ITextBoxControl.EnterKeyPressed

#End Region

    'This is changed whenever you call reset. This value represents the last value
    'that was written. It is currently used by reset, but in the future could be used
    'by a Force Send, set back to original value or anything that would make sense. Keep
    'in mind that your controls value could be in flux, but this should reflect the last 
    'completely written value.
    Private _oldControlData As String

    ''' <summary>
    ''' One provider per instance, used only for uiTextBox, so its BlinkRate and BlinkStyle
    ''' settings affect only this box.
    ''' </summary>
    Private _errorProvider As New System.Windows.Forms.ErrorProvider

    'Restricts the maximum length of the text by usage of bytes
    Private _maxLength As Integer = -1

    ''' <summary>Set up defaults and initialize the control.</summary>
    <SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must follow InitializeComponent: it reads uiTextBox's designer height to reserve the
        ' error icon margin.
        FormatForErrorSupport(True)
    End Sub

#End Region

#Region "IAutoResizeable Support"

    Private _autoResize As Boolean

    ''' <summary>Set True if Auto Resize is required.</summary>
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Category("Basler Properties")> _
    <Description("Set true to have the control auto resized based on the length of the description text. Not this property is ignored")> _
    Property AutoResize() As Boolean
        Get
            Return _autoResize
        End Get
        Set(ByVal value As Boolean)
            _autoResize = value
        End Set
    End Property

#End Region

#Region "TextBoxControl"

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

    ''' <summary>Set to the TextBox that is on the User Control</summary>
    <Browsable(True)> _
    <Category("Basler Properties")> _
    <Description("TextBox Control")> _
    Public Property TextBox() As System.Windows.Forms.TextBox
        Get
            ' uiTextBox is WithEvents, so assigning a new box moves the Handles-bound key,
            ' Enter and validation handlers to it.
            Return uiTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            uiTextBox = value
        End Set
    End Property

    'Expose the Text property of the Text Box
    ''' <summary>Sets the Text Control String</summary>
    <Browsable(True)> _
    <DefaultValue("")> _
    <Category("Basler Properties")> _
    <Description("String to be displayed in the TextBox")> _
    Public Overrides Property Text() As String
        Get
            ' All reads and writes of Text, including validation and RestoreOldData, go to the
            ' inner box, not the UserControl's own Text.
            Return Me.uiTextBox.Text
        End Get
        Set(ByVal Value As String)
            Me.uiTextBox.Text = Value
        End Set
    End Property

    'Expose a Property that tells us whether the Multiline Property
    'of the TextBox is set or not.
    ''' <summary>Sets the Control to a Multi-line TextBox</summary>
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Category("Basler Properties")> _
    <Description("When true, the TextBox will be set for Multi-line")> _
    Public Property Multiline() As Boolean
        Get
            Return Me.TextBox.Multiline
        End Get

        Set(ByVal Value As Boolean)
            Me.TextBox.Multiline = Value
        End Set
    End Property

#End Region

#Region "Auto Table from Property Setting Dialog"

    ''' <summary>Returns true if the value has been changed but not sent to current device or saved to the database.</summary>
    ReadOnly Property ControlDataDirty() As Boolean Implements IBaseTextBoxControl.ControlDataDirty
        Get
            ' Checks this control's BackColor, which BackColorChanged also copies onto both
            ' children.
            If BackColor.Equals(Color.OrangeRed) Then
                Return False
            Else
                Return _controlDataDirty
            End If
        End Get
    End Property
    'used for auto tables
    Private _controlDataDirty As Boolean

    ''' <summary>Get a string representation of the control's data appropriate to send to a device
    ''' or save to the database.</summary>
    ReadOnly Property DataToSend() As String Implements IBaseTextBoxControl.DataToSend
        Get
            Return _dataToSend
        End Get
    End Property
    'used for auto tables and move the limiting logic
    'from the datasource to here
    Private _dataToSend As String

    ''' <summary>Sets the text displayed in the label of the control.</summary>
    <Browsable(True)> _
    <Category("Basler Properties")> _
    <Description("String to be displayed in the Label")> _
    <Localizable(True)> _
    <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Public Property Description() As String Implements IBaseTextBoxControl.Description
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            ' The label text changes first, so ResizeControl measures the new label.
            _description = value
            Me.uiLabel.Text = _description
            ResizeControl()
        End Set
    End Property
    Private _description As String

    'default background color of the text box
    Private _initialColor As Color

    Public Property [ReadOnly]() As Boolean Implements IBaseTextBoxControl.ReadOnly
        Get
            Return uiTextBox.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            ' Editable boxes reserve a right margin as wide as the box is tall; read-only
            ' boxes get 3 pixels.
            uiTextBox.ReadOnly = value

            'add in space below the error provider
            FormatForErrorSupport(Not uiTextBox.ReadOnly)

            'set the ui accordingly
            If value Then
                'backup the original color and set the background to gray
                _initialColor = uiTextBox.BackColor
                ' The color is backed up at each True assignment. _initialColor is Color.Empty
                ' until the first one. A later BackColor change on this control overwrites the
                ' gray through BackColorChanged.
                uiTextBox.BackColor = SystemColors.Control
            Else
                'reset the original color
                uiTextBox.BackColor = _initialColor
            End If
        End Set

    End Property

    ''' <summary>Set the control's state so that the data it contains will not be sent to the database or to any devices.</summary>
    Public Sub ResetControlDataDirty() Implements IBaseTextBoxControl.ResetControlDataDirty
        _oldControlData = Text
        _controlDataDirty = False
    End Sub

    'This variable will determine if the control Is a valid object, and thus If the upper level 
    'should perform CRUD table operations
    Private _isValidObject As Boolean

    ''' <summary>
    ''' Gates everything in BaslerTextBox_Validating; while False, DataToSend and the dirty flag
    ''' are never updated.
    ''' </summary>
    Public Property IsValidObject() As Boolean Implements ITextBoxControl.IsValidObject
        Get
            Return _isValidObject
        End Get
        Set(ByVal Value As Boolean)
            _isValidObject = Value
        End Set
    End Property

    ''' <summary>Restore data to this control that matches the current setting
    ''' in the device.
    ''' </summary>
    ''' <remarks>Sets the ControlDataDirty property to false.</remarks>
    Public Sub RestoreOldData() Implements IBaseTextBoxControl.RestoreOldData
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
            _oldControlData = value
            Me.Text = value
        End Set
    End Property

    ''' <summary>
    ''' This procedure verifies that the Text entered
    ''' is valid. If it is not the entry Is rejected by 
    ''' keeping the focus on the Control.
    ''' </summary>
    Public Sub ValidateData(ByVal e As CancelEventArgs) Implements ITextBoxControl.ValidateData
        ' Runs the private Validating handler directly, so callers get the same byte, comma
        ' and dirty rules without a focus change.
        BaslerTextBox_Validating(Me, e)
    End Sub

#End Region

#Region "IColumnControl"

    Private _columnNumber As Integer = 1
    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left

    <Category("Basler Properties")> _
    <DefaultValue(1)> _
    <Description("Column number the control is in.")> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal Value As Integer)
            ' Values below 1 are stored as 1, e.g. 0 or -3 become column 1.
            If Value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = Value
            End If
        End Set
    End Property

    <Category("Basler Properties")> _
    <DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    <Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal Value As ColumnControlAlignment)
            _columnAlignment = Value
        End Set
    End Property

#End Region

#Region "IErrorAware"

    <Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' Always False; the icon space is set inside this control by
            ' FormatForErrorSupport.
            Return False
        End Get
    End Property

#End Region

#Region "IBaseTextBoxControl"

    ''' <summary>Get or Set the Size of the TextBox</summary>
    <Browsable(True)> _
    <Category("Basler Properties")> _
    <Description("Get or Set the size of the TextBox Control")> _
    Public Property TextBoxSize() As System.Drawing.Size
        Get
            Return uiTextBox.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            uiTextBox.Size = Value
            ' Recomputes width and height from the new box size.
            ResizeControl()
        End Set
    End Property

    Public Sub SetError(ByVal message As String, _
                        Optional ByVal alignment As ErrorIconAlignment = ErrorIconAlignment.MiddleRight, _
                        Optional ByVal padding As Integer = 2, _
                        Optional ByVal blinkrate As Integer = 500, _
                        Optional ByVal style As System.Windows.Forms.ErrorBlinkStyle = ErrorBlinkStyle.BlinkIfDifferentError) _
    Implements IErrorAware.SetError

        ' An empty message clears the icon. The message is set last, so the alignment, padding
        ' and blink settings are in place when it appears. Padding is in pixels; blinkrate is
        ' in milliseconds.
        _errorProvider.SetError(uiTextBox, "")
        _errorProvider.SetIconAlignment(uiTextBox, alignment)
        _errorProvider.SetIconPadding(uiTextBox, padding)
        _errorProvider.BlinkRate = blinkrate
        _errorProvider.BlinkStyle = style
        _errorProvider.SetError(uiTextBox, message)

    End Sub

    ''' <summary>Get or Set the MaxLength of the TextBox and keep track
    ''' of the maximum length for the byte array</summary>
    <Browsable(True)> _
    <Category("Basler Properties")> _
    <Description("Get or Set the MaxLength of the TextBox Control")> _
    Public Property MaxLength() As Integer Implements ITextBoxControl.MaxLength
        Get
            Return uiTextBox.MaxLength
        End Get
        Set(ByVal value As Integer)
            ' A negative value makes the base setter throw before _maxLength is assigned. Zero
            ' disables the byte checks in KeyPress and Validating.
            uiTextBox.MaxLength = value
            _maxLength = value
        End Set
    End Property

#End Region

#Region "ICompatibilityControl"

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
        ' The helper receives the requested Enabled value and writes the real state back
        ' through SetEnabled.
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub

    ''' <summary>Runs the base method OnParentEnabledChanged in the server control</summary>
    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        ' Changing Enabled raises OnEnabledChanged again, so the helper also sees this write.
        Me.Enabled = enabled
    End Sub

#End Region

#Region "ControlTesting"

    ''' <summary> Raised when any key should be recorded when testing 
    ''' controls automatically.
    ''' </summary>
    Public Event KeysPressedForTesting As IControlTesting.KeysPressedForTestingEventHandler Implements IControlTesting.KeysPressedForTesting

#End Region

    ''' <summary>
    ''' This procedure verifies that the Text entered
    ''' is valid. If it is not the entry Is rejected by
    ''' keeping the focus on the Control.
    ''' </summary>
    ''' <remarks>Had to set to public for testing purposes due to the 
    ''' serial number and version number validation not working if the 
    ''' test machine lost focus in testing. 
    ''' This gives a workaround called the ValidateData Method.
    ''' </remarks>
    Private Sub BaslerTextBox_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating
        'make sure the object is valid for CRUD Table
        If _isValidObject Then
            ' you don't really want to check the max length on a read only textbox
            ' it's possible that the max length has changed between flashes of software (3.09 issue)
            ' Note: if you change this, don't forget BaslerTextBox. That one does it too.
            If Not Me.ReadOnly Then
                ' this checks for commas as well, if _userLabelTextBox is false, then just the byte check should work
                'also this mimics the text box on the device and can cause cancellation if a comma was pasted in a user label field
                If _maxLength > 0 AndAlso BinaryUtils.AsciiToByteArray(Me.TextBox.Text).Length > _maxLength OrElse _userLabelTextBox AndAlso Text.Contains(",") Then
                    ' AndAlso binds tighter than OrElse, so either the byte test or the comma
                    ' test cancels. Example: MaxLength 4 and pasted "AB,C" with
                    ' UserLabelTextBox set: 4 bytes passes, but the comma cancels.
                    e.Cancel = True
                    Return
                End If
            End If

            ' An empty entry is stored and sent as one space; with an empty baseline this
            ' marks the control dirty.
            If Text = "" Then Text = " "

            If Me.Text <> _oldControlData Then
                ' Never cleared here; only ResetControlDataDirty and RestoreOldData clear it.
                _controlDataDirty = True
            End If

            _dataToSend = Me.Text
        End If
    End Sub

#Region "UseTextBoxWrapper"

    Private Sub uiTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uiTextBox.KeyUp
        ' The Enter press was swallowed in KeyPress; the event is raised only if that press
        ' was seen by this box.
        If e.KeyCode = Keys.Enter AndAlso _enterKeyPressed Then
            RaiseEvent EnterKeyPressed(sender, e)
        End If

        Dim key = ControlHelpers.CheckTestKeyPresses(e)
        If key <> IControlTesting.KeyUpTestOptions.None Then
            RaiseEvent KeysPressedForTesting(key)
        End If

        ' Cleared after every key release, so an Enter KeyUp without a matching KeyPress
        ' raises nothing.
        _enterKeyPressed = False
    End Sub

    Private _enterKeyPressed As Boolean
    'This is the method that restricts the maximum 
    'length since certain commands are based on bytes 
    'and that does not translate exactly
    Private Sub uiTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uiTextBox.KeyPress
        'if the byte count is exceedings 
        If _maxLength > 0 Then
            'adds the new character to the text and gets the length in bytes
            Dim byteCount As Integer = (BinaryUtils.AsciiToByteArray(Me.Text & e.KeyChar)).Length
            'get any selected text
            Dim selectedCount As Integer = (BinaryUtils.AsciiToByteArray(Me.TextBox.SelectedText)).Length
            'string will be too long in bytes, so 
            'reject the addition of the new character
            If Not Char.IsControl(e.KeyChar) AndAlso byteCount - selectedCount > _maxLength Then
                ' Example with one byte per character: MaxLength 3 and Text "AB". "C" makes 3
                ' and is kept; "D" next makes 4 and is dropped. With "B" selected, 4 - 1 = 3
                ' is allowed. Control characters always pass.
                e.Handled = True
            End If
        End If

        If e.KeyChar = Chr(13) Then
            ' Handled keeps the inner TextBox from processing Enter itself.
            Me._enterKeyPressed = True
            e.Handled = True
        End If

        If _userLabelTextBox AndAlso e.KeyChar = "," Then
            e.Handled = True
        End If
    End Sub

    Private Sub uiTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiTextBox.Enter
        ' Typing then replaces the whole value, which the selected-byte subtraction permits
        ' even at the limit.
        uiTextBox.SelectAll()
    End Sub

    Private Sub BaslerTextBoxAndLabel_BackColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged
        ' There have been times when the color from the parent control did not match.
        ' Maybe a text box made not read only added a new color that did not override the parent color.
        uiTextBox.BackColor = Me.BackColor
        ' This replaces any color the ReadOnly setter gave uiTextBox.
        uiLabel.BackColor = Me.BackColor
    End Sub

#End Region

    ''' <summary>Updates all sizing and position information.</summary>
    <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub ResizeControl()
        ' Example for the width: textbox Right 150, label Right 120, label margins 3 and 3.
        ' Width = Max(190, 127) = 190. Height then places the box under the label.
        UpdateControlWidth()
        UpdateControlHeight()
    End Sub

    ''' <summary>Changes the Width of the control to match the width of the child controls.</summary>
    Private Sub UpdateControlWidth()
        'Use Math.Max here. On first init, the labels width may be zero.
        'This ensures the text box does not get cut off
        Me.Width = Math.Max(uiTextBox.Right + 40, uiLabel.Right + uiLabel.Margin.Left + uiLabel.Margin.Right + 1)
    End Sub

    ''' <summary>Changes the Height of the control to match the height of the child controls.</summary>
    Private Sub UpdateControlHeight()
        ' Example: label Bottom 16 and Margin.Bottom 3 put the box Top at 19. A box height of
        ' 20 ends at 39, and a bottom margin of 3 gives control Height 42.
        uiTextBox.Top = uiLabel.Bottom + uiLabel.Margin.Bottom
        Me.Height = uiTextBox.Bottom + uiTextBox.Margin.Bottom
    End Sub

    ''' <summary>Set the width of the child text control.</summary>
    ''' <param name="w">New width, in pixels.</param>
    <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Public Sub SetTextBoxWidth(ByVal w As Integer)
        ' Unlike TextBoxSize, this does not resize the control; call ForceResize afterwards if
        ' the outer width must follow.
        uiTextBox.Width = w
    End Sub

    ''' <summary>Force the the control to recalculate to adopt to changes in 
    ''' a property. Normally, size is set automatically based on the text property.
    ''' In rare cases, you may need to trigger quickly a resize based on some other
    ''' property change.
    ''' </summary>
    ''' <remarks>This function can be called anytime, so long a sub that alters the
    ''' text property. For example, do not place immediately after setting the font
    ''' only </remarks>
    Public Sub ForceResize() Implements IAutoResizeable.ForceResize
        ' Recomputes from the current label and box bounds only.
        ResizeControl()
    End Sub

    ''' <summary>Set here so that we can override the bottom margin that the error provider
    ''' needs</summary>
    ''' <param name="fmt"></param>
    Private Sub FormatForErrorSupport(ByVal fmt As Boolean)
        ' This value becomes the right margin, since Padding takes left, top, right, bottom. A
        ' 20-pixel-high box gets a 20-pixel right margin; with fmt False the margin is 3.
        Dim errHeight As Integer = If(fmt, uiTextBox.Height, 3)
        uiTextBox.Margin = New Padding(uiTextBox.Margin.Left, uiTextBox.Margin.Top, errHeight, uiTextBox.Margin.Bottom)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        If Not ControlHelpers.SelectOwnControlOnFocus(Me, m) Then MyBase.WndProc(m)
    End Sub

End Class
