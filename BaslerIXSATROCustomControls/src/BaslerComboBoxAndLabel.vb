' Wraps a label and a drop-down combo box into one user control, with the label on top and the
' combo box directly beneath it. Most list, selection and text members pass straight through to
' the inner combo box, and its events are raised again from this control. Setting Description,
' ComboBoxSize, SetComboBoxWidth, AdjustComboBoxWidth or ForceResize all end in ResizeControl,
' which fits the outer width and then the outer height around the two children. Changes to Enabled
' go through a shared compatibility helper, and SetError places an error icon beside the combo
' box.
Imports System.ComponentModel

<DefaultEvent("SelectedIndexChanged")> _
Public Class BaslerComboBoxAndLabel
    Implements IComboBox, IColumnControl, ICompatibilityControl, IControlTesting, IAutoResizeable, IErrorAware

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' IntegralHeight is turned off only when the version checks pass. It lets the
        ' drop-down list keep its set height instead of snapping to a whole number of item
        ' heights.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        '3-14-15 increased number to bypass win8.1
        '8-26-15 temp revert
        '   8-26-15 set integral height to false for win7+
        If (Environment.OSVersion.Version.Build >= 7600) And _
            ((Environment.OSVersion.Version.Major > 6) Or _
            ((Environment.OSVersion.Version.Major = 6) And (Environment.OSVersion.Version.Minor >= 1))) Then
            'don't want combo boxes to resize the the displayed list size to integral multiple of item height.
            Me.uiComboBox.IntegralHeight = False
        End If
    End Sub

#End Region

#Region "Autoresize Functionality"
    Private _AutoResize As Boolean

    ''' <summary>
    ''' Set to true to resize the control based on the length of the description
    ''' </summary>
    <Browsable(True), DefaultValue(False), Category("Basler Properties"), _
    Description("Set true to have the control auto resized based on the length of the description text.")> _
    Public Property AutoResize() As Boolean
        Get
            Return _AutoResize
        End Get
        Set(ByVal Value As Boolean)
            _AutoResize = Value
        End Set
    End Property
#End Region

#Region "Column Alignment Implementation"   '5-14-09

    Private _ColumnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left

    <Category("Basler Properties"), DefaultValue(GetType(ColumnControlAlignment), "Left"), Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Set(ByVal Value As ColumnControlAlignment)
            _ColumnAlignment = Value
        End Set
        Get
            Return _ColumnAlignment
        End Get
    End Property

#End Region

#Region "ICompatibilityControl Implementation"

    ''' <summary>
    ''' The helper receives delegates to the base-class OnEnabledChanged and OnParentEnabledChanged,
    ''' so it can run the default handling without passing back through the overrides below; it asks
    ''' for enabled-state changes through its SetEnabled event.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, _
                                                                       AddressOf MyBase.OnParentEnabledChanged)

    ''' <summary>
    ''' Parent form sets this flag after determining whether the form is compatible
    ''' or incompatible with the device.  The IsCompatible flag takes precedence over
    ''' the parent form's Enabled property.  The control cannot be both enabled and 
    ''' incompatible at the same time.
    ''' </summary>
    <Browsable(False), DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal Value As Boolean)
            _compatibilityHelper.IsCompatible = Value
        End Set
    End Property

    ''' <summary>
    ''' Detect when the control's Enabled property changes.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        ' The current Enabled value is passed with the event so the helper can weigh it against
        ' IsCompatible.
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub

    ''' <summary>
    ''' Detect when the parent form's Enabled property changes.
    ''' </summary>
    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' Directly set the control's Enabled property, bypassing the overridden
    ''' Enabled property procedure.
    ''' </summary>
    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        ' Assigning Enabled here raises OnEnabledChanged again, and that call is forwarded to the
        ' helper once more.
        Me.Enabled = enabled
    End Sub

#End Region

#Region " IComboBox "
    ''' <summary>
    ''' Both data-update calls only forward to the inner combo box; this control adds no state of
    ''' its own around them.
    ''' </summary>
    Public Sub BeginDataUpdate() Implements IComboBox.BeginDataUpdate
        Me.uiComboBox.BeginDataUpdate()
    End Sub

    Public Sub EndDataUpdate() Implements IComboBox.EndDataUpdate
        Me.uiComboBox.EndDataUpdate()
    End Sub

    Public Event EnterKeyPressed(ByVal sender As Object, ByVal e As System.EventArgs) Implements IComboBox.EnterKeyPressed

#Region "Event Raisers"

#End Region

#Region "Properties"

    <Category("Basler Properties")> _
    <Description("User programmable description used for printing")> _
    <Localizable(True)> _
    <DefaultValue("")> _
    Public Property UserProgrammableDescription() As String Implements IComboBox.UserProgrammableDescription
        Set(ByVal Value As String)
            _userProgrammableDescription = Value
        End Set
        Get
            Return _userProgrammableDescription
        End Get
    End Property
    <Browsable(False), _
    Description("Stores the old state of the control.")> _
    Public Property OldState() As Integer Implements IComboBox.OldState
        Get
            Return _oldState
        End Get
        Set(ByVal value As Integer)
            _oldState = value
        End Set
    End Property

    <Category("Basler Properties"), DefaultValue(100), _
    Description("Combo Box minimum width")> _
    Public Property ComboBoxMinWidth() As Integer
        Set(ByVal Value As Integer)
            _comboBoxMinWidth = Value
        End Set
        Get
            Return _comboBoxMinWidth
        End Get
    End Property

    <Browsable(False), _
        Description("Flag set while control value is sent to device.")> _
    Public Property DisabledWhileUpdatingDevice() As Boolean Implements IComboBox.DisabledWhileUpdatingDevice
        Get
            Return _DisabledWhileUpdatingDevice
        End Get
        Set(ByVal Value As Boolean)
            _DisabledWhileUpdatingDevice = Value
        End Set
    End Property

    Private _oldState As Integer
    Private _userProgrammableDescription As String = ""

    ''' <summary>
    ''' One provider belongs to each instance, and its icon is always attached to the inner combo
    ''' box, never to the label.
    ''' </summary>
    Private _errorProvider As New ErrorProvider()

#End Region

    ''' <summary>
    ''' Starts from ComboBoxMinWidth and measures every item's text with the combo box font, so the
    ''' list can only widen past the minimum. For example, with a minimum of 100 and items measuring
    ''' 80 and 130, maxWidth becomes 130. The final width adds the width of "X", the larger of the
    ''' two system scroll-bar metrics and the left margin: 130 + 9 + 17 + 3 = 159 with those values.
    ''' An empty list gives the minimum plus those extras.
    ''' </summary>
    Public Sub AdjustComboBoxWidth() Implements IComboBox.AdjustComboBoxWidth
        Dim maxWidth As Integer = _comboBoxMinWidth, width As Integer
        Dim maxString As String = String.Empty
        Using g As System.Drawing.Graphics = Me.CreateGraphics()
        For i As Integer = 0 To (uiComboBox.Items.Count - 1)
            ' MeasureString returns a Single, and CInt rounds it to the nearest whole pixel.
            width = CInt(g.MeasureString(uiComboBox.Items(i).ToString(), uiComboBox.Font).Width)
            If width > maxWidth Then
                maxWidth = width
                maxString = uiComboBox.Items(i).ToString()
            End If
        Next
        ' 6-4-09 calculate scroll bar width
        Dim scrollBarWidth As Integer = Math.Max(SystemInformation.VerticalScrollBarThumbHeight, SystemInformation.VerticalScrollBarWidth)
        'was the longest string, but we need a little bit of space for the drop down scroll bar to show
        uiComboBox.Width = maxWidth + CInt(g.MeasureString("X", uiComboBox.Font).Width) + scrollBarWidth + uiComboBox.Margin.Left
        End Using
        ' Runs after the Using block so the outer control grows or shrinks to the new combo box
        ' width.
        ResizeControl()

    End Sub

    Public Sub SetComboBoxWidth(ByVal newWidth As Integer)
        ' ComboBox returns uiComboBox, so this sets the same inner control's width directly, with
        ' no minimum applied.
        Me.ComboBox.Width = newWidth
        ResizeControl()
    End Sub
#End Region '----------IComboBox

#Region " IControlTesting Requirements "
    Private _comboBoxMinWidth As Integer = 100
    Private _DisabledWhileUpdatingDevice As Boolean
    Private _columnNumber As Integer = 1

    ''' <summary>
    ''' Column number the control is in.  Defaults to 1.  Values less than 1
    ''' are invalid and will be forced to 1.
    ''' </summary>
    <Category("Basler Properties")> _
    <Description("Column number the control is in.")> _
    <DefaultValue(1)> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal value As Integer)
            ' Any value below 1 is forced up to 1, so both 0 and -3 are stored as 1.
            If value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = value
            End If
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' This control always reports that it needs no extra column space for an error icon.
            Return False
        End Get
    End Property

    Public Event KeysPressedForTesting(ByVal options As IControlTesting.KeyUpTestOptions) Implements IControlTesting.KeysPressedForTesting
#End Region 'Control Testing

    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Implements IComboBox.SelectedIndexChanged

#Region " Properties "

    Private _description As String

    <Browsable(True)> _
     <Category("Basler Properties")> _
     <Description("Get or Set the size of the ComboBox Control")> _
    Public Property ComboBoxSize() As System.Drawing.Size
        Get
            Return Me.uiComboBox.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' Only the width is taken from the value, and the combo box keeps its current height.
            ' Setting 200x50 on a box 21 pixels high gives 200x21.
            Me.uiComboBox.Size = New System.Drawing.Size(Value.Width, Me.uiComboBox.Height)
            ResizeControl()
        End Set
    End Property
    <Browsable(True)> _
   <Category("Basler Properties")> _
   <Description("TextBox Control")> _
  Public ReadOnly Property ComboBox() As System.Windows.Forms.ComboBox
        Get
            Return Me.uiComboBox
        End Get
    End Property
    <Browsable(True)> _
     <Category("Basler Properties")> _
     <Description("String to be displayed in the Label")> _
     <Localizable(True)> _
    Public Property Description() As String Implements IComboBox.Description
        Get
            Return (_description)
        End Get
        Set(ByVal Value As String)
            _description = Value
            ' The label text changes first, so the resize that follows measures the new label.
            Me.uiLabel.Text = _description
            ResizeControl()
        End Set
    End Property

    Public ReadOnly Property DroppedDown() As Boolean Implements IComboBox.DroppedDown
        Get
            Return Me.uiComboBox.DroppedDown
        End Get
    End Property

    Public Property SelectedIndex() As Integer Implements IComboBox.SelectedIndex
        Get
            Return Me.uiComboBox.SelectedIndex
        End Get
        Set(ByVal Value As Integer)
            Me.uiComboBox.SelectedIndex = Value
        End Set
    End Property

    <Browsable(False)> _
    Public Shadows ReadOnly Property Parent() As Control Implements IComboBox.Parent
        Get
            Return MyBase.Parent
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows Property Name() As String Implements IComboBox.Name
        Get
            Return MyBase.Name
        End Get
        Set(ByVal value As String)
            MyBase.Name = value
        End Set
    End Property

    <Browsable(False)> _
    Public Shadows Property Tag() As Object Implements IComboBox.Tag
        Get
            Return MyBase.Tag
        End Get
        Set(ByVal Value As Object)
            MyBase.Tag = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadows the control's own Text, so reads and writes reach the combo box text and not the
    ''' user control's text.
    ''' </summary>
    <Browsable(False)> _
    Public Shadows Property Text() As String Implements IComboBox.Text
        Get
            Return uiComboBox.Text
        End Get
        Set(ByVal value As String)
            uiComboBox.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The combo box text (the selected entry's display text), as the BaslerIXSATRODGC2020HD 51 screen reads it.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Text1() As String
        Get
            ' Returns the same value as Text, but it is read-only and does not shadow a base
            ' member.
            Return uiComboBox.Text
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows Property BackColor() As System.Drawing.Color Implements IComboBox.BackColor
        Get
            Return Me.uiComboBox.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me.uiComboBox.BackColor = Value
        End Set
    End Property

    <Browsable(True)> _
     <Category("Basler Properties")> _
     <Description("Selected Item of the ComboBox")> _
    Public Property SelectedItem() As Object
        Get
            Return uiComboBox.SelectedItem
        End Get
        Set(ByVal Value As Object)
            uiComboBox.SelectedItem = Value
        End Set
    End Property

    Public ReadOnly Property Items() As BaslerComboBoxObjectCollection Implements IComboBox.Items
        Get
            ' Hands out the inner combo box's own collection, so adding or removing items here
            ' changes the list directly.
            Return Me.uiComboBox.Items
        End Get
    End Property

    Public Overrides ReadOnly Property Focused() As Boolean
        Get
            ' Focus actually sits on the child combo box, so the outer control reports that
            ' child's state.
            Return Me.uiComboBox.Focused
        End Get
    End Property

    ''' <summary>
    ''' Only a change to the base BackColor reaches this handler. The shadowed BackColor property
    ''' above sets just the combo box and leaves the label unchanged.
    ''' </summary>
    Private Sub BaslerTextBoxAndLabel_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.BackColorChanged
        Me.uiComboBox.BackColor = MyBase.BackColor
        Me.uiLabel.BackColor = MyBase.BackColor
    End Sub

  
    Private Sub uiComboBox_EnterKeyPressed(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiComboBox.EnterKeyPressed
        ' The original sender, the inner combo box, is passed on here. SelectedIndexChanged below
        ' passes this control as sender instead.
        RaiseEvent EnterKeyPressed(sender, e)
    End Sub

    Private Sub uiComboBox_KeysPressedForTesting(ByVal options As IControlTesting.KeyUpTestOptions) Handles uiComboBox.KeysPressedForTesting
        RaiseEvent KeysPressedForTesting(options)
    End Sub

    Private Sub uiComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiComboBox.SelectedIndexChanged
        ' Subscribers receive this composite control as the sender, not the inner combo box.
        RaiseEvent SelectedIndexChanged(Me, e)

    End Sub

    Public Sub SetError(ByVal message As String, Optional ByVal alignment As System.Windows.Forms.ErrorIconAlignment = System.Windows.Forms.ErrorIconAlignment.MiddleRight, Optional ByVal padding As Integer = 2, Optional ByVal blinkrate As Integer = 500, Optional ByVal style As System.Windows.Forms.ErrorBlinkStyle = System.Windows.Forms.ErrorBlinkStyle.BlinkIfDifferentError) Implements IErrorAware.SetError
        ' The old message is cleared before alignment, padding and blink settings change, and the
        ' new message is set last, so it shows with the new settings.
        _errorProvider.SetError(uiComboBox, "")
        _errorProvider.SetIconAlignment(uiComboBox, alignment)
        _errorProvider.SetIconPadding(uiComboBox, padding)
        _errorProvider.BlinkRate = blinkrate
        _errorProvider.BlinkStyle = style
        _errorProvider.SetError(uiComboBox, message)
    End Sub

#End Region '----------IControlBase & IControlTesting

    Public Sub StretchComboBox()


        ' Only the right margin changes, to 10, and the other three sides are kept. No resize runs
        ' here, and UpdateControlWidth does not read this margin.
        Dim newMargin As Padding = New Padding(uiComboBox.Margin.Left, uiComboBox.Margin.Top, 10, uiComboBox.Margin.Bottom)
        uiComboBox.Margin = newMargin

    End Sub

    Public Sub ForceResize() Implements IAutoResizeable.ForceResize
        ResizeControl()
    End Sub

    ''' <summary>
    ''' Width is computed before height. The height step moves the combo box only vertically, so it
    ''' cannot change the Right value that the width step used.
    ''' </summary>
    Private Sub ResizeControl()
        'should set the label at the top left with no margin
        'next would be the combo box with variable margin
        'then we set the width based on the combo box with control's margin
        'then based on width of the panel or typical window
        UpdateControlWidth()
        UpdateControlHeight()

    End Sub

    Private Sub UpdateControlHeight()
        ' Places the combo box just under the label, separated by the label's bottom margin. For
        ' example, a label bottom of 13 with margin 3 puts the combo box top at 16. A 21-pixel
        ' combo box with bottom margin 3 then gives an outer height of 40.
        uiComboBox.Top = uiLabel.Bottom + uiLabel.Margin.Bottom
        Me.Height = uiComboBox.Bottom + uiComboBox.Margin.Bottom
    End Sub

    Private Sub UpdateControlWidth()
        ' The outer width is the larger of the label's right edge plus its right margin and the
        ' combo box's right edge plus 40. A label ending at 60 with margin 3 gives 63, and a combo
        ' box ending at 150 gives 190, so the width becomes 190.
        Dim labelTopX As Integer = uiLabel.Right + uiLabel.Margin.Right
        Me.Width = Math.Max(labelTopX, uiComboBox.Right + 40)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' When ControlHelpers.SelectOwnControlOnFocus returns True, the message is treated as
        ' handled and the base window procedure is skipped. Otherwise, normal processing runs.
        If Not ControlHelpers.SelectOwnControlOnFocus(Me, m) Then MyBase.WndProc(m)
    End Sub

End Class
