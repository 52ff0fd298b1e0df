' Extends the standard button with column-layout settings, prompt and failure message settings, a
' send-data string, a toggle flag and sizing that follows its text. Enabled changes are routed
' through a CompatibilityHelper. The helper is given the base handlers and calls back through its
' SetEnabled event. Key-up events are screened by ControlHelpers and reported through
' KeysPressedForTesting. UpdateControlWidth recomputes the size from the measured text. It runs on
' text or font changes only after Initialized is true, or on ForceResize when HandlesSizing is
' true. The constructor sets a 63-pixel minimum width that SetToFixedWidth later removes.
Option Strict On
Option Explicit On
Option Infer Off

Public Class BaslerButton
    Inherits Button
    Implements ICompatibilityControl, IColumnControl, IControlTesting, IAutoResizeable

    ''' <summary>
    ''' Smallest width in pixels the control is given. The constructor applies it through
    ''' MinimumSize, and UpdateControlWidth keeps it as a floor even after MinimumSize.Width has
    ''' been cleared to 0.
    ''' </summary>
    Private Const MINIMUM_SIZE As Integer = 63
    Private _AutoSize As Boolean
    Private _AutoSizeMode As Windows.Forms.AutoSizeMode
    Private _Initialized As Boolean
    Private _Padding As Padding
    Private _PromptMessage As String
    Private _PromptCaption As String
    Private _PromptButtons As MessageBoxButtons
    Private _PromptOnClick As Boolean
    Private _PromptAcceptResult As System.Windows.Forms.DialogResult
    Private _FailureMessage As String
    Private _FailureCaption As String
    Private _ShowFailureMessage As Boolean
    Private _DataToSend As String
    Private _IsToggle As Boolean
    Private _ColumnAlignment As ColumnControlAlignment
    Private _HandlesSizing As Boolean

    ''' <summary>
    ''' Declared Overloads, so this property hides the inherited AutoSize. Reads and writes touch
    ''' only _AutoSize and leave the base button's own setting unchanged.
    ''' </summary>
    <ComponentModel.Browsable(False)> Public Overloads Property AutoSize() As Boolean
        Get
            Return _AutoSize
        End Get
        Set(ByVal Value As Boolean)
            _AutoSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Likewise hides the inherited AutoSizeMode and only stores the value in _AutoSizeMode.
    ''' </summary>
    <ComponentModel.Browsable(False)> Public Overloads Property AutoSizeMode() As System.Windows.Forms.AutoSizeMode
        Get
            Return _AutoSizeMode
        End Get
        Set(ByVal Value As System.Windows.Forms.AutoSizeMode)
            _AutoSizeMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts False, and nothing in this class sets it to True. Until a caller does, text and font
    ''' changes leave the size alone.
    ''' </summary>
    <ComponentModel.Browsable(False)> Public Property Initialized() As Boolean
        Get
            Return _Initialized
        End Get
        Set(ByVal Value As Boolean)
            _Initialized = Value
        End Set
    End Property

    'Default DefaultPadding is 3,3,3,3
    <System.ComponentModel.Browsable(True)> _
    Public Overloads Property Padding() As Padding
        Get
            ' Returns the locally stored padding, which hides the inherited Padding.
            ' UpdateControlWidth adds these margins to the measured text, so changing them changes
            ' the computed size, but the base button's padding is not updated here.
            Return _Padding
        End Get
        Set(ByVal value As Padding)
            _Padding = value
        End Set
    End Property

    ''' <summary>
    ''' Sets defaults matching the DefaultValue attributes: empty strings, a Yes/No prompt accepted
    ''' on Yes, column 1 aligned left, and HandlesSizing on.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        AutoSize = False
        AutoSizeMode = Windows.Forms.AutoSizeMode.GrowOnly
        Initialized = False
        Padding = New Padding(3) 'default padding is 3,3,3,3

        PromptMessage = ""
        PromptCaption = ""
        PromptButtons = MessageBoxButtons.YesNo
        PromptOnClick = False
        PromptAcceptResult = Windows.Forms.DialogResult.Yes

        FailureMessage = ""
        FailureCaption = ""
        ShowFailureMessage = False

        DataToSend = ""

        IsToggle = False

        ColumnAlignment = ColumnControlAlignment.Left
        HandlesSizing = True

        ' The helper must exist before InitializeComponent, because any Enabled change made there
        ' reaches OnEnabledChanged, which calls into _compatibilityHelper.
        _compatibilityHelper = New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)
        _columnNumber = 1

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        'a bug in the ResX file doesn't use the minimum size when assigning the original height
        'this would allow the minimum size to be bypassed at runtime
        Height = Math.Max(Height, 23)
        ' Pins the minimum to 63 pixels wide and the current height. For example, a designer
        ' height of 20 is first raised to 23, giving a 63x23 minimum, and UpdateControlWidth later
        ' uses this height as its lower bound.
        MinimumSize = New Size(MINIMUM_SIZE, Height)
    End Sub

#Region "ICompatibilityControl Implementation"

    Private WithEvents _compatibilityHelper As CompatibilityHelper

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    ''' <summary>
    ''' Does not call the base handler directly. The helper was constructed with
    ''' MyBase.OnEnabledChanged, receives the current Enabled value, and decides when to invoke it.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub

    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' Raised by the helper when the enabled state should change. The button applies it through
    ''' ControlHelpers rather than assigning Enabled itself.
    ''' </summary>
    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        ControlHelpers.SetControlEnabledState(Me, enabled)
    End Sub

#End Region

    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Localizable(True)> _
    Public Property PromptMessage() As String
        Get
            Return _PromptMessage
        End Get
        Set(ByVal Value As String)
            _PromptMessage = Value
        End Set
    End Property

    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Localizable(True)> _
    Public Property PromptCaption() As String
        Get
            Return _PromptCaption
        End Get
        Set(ByVal Value As String)
            _PromptCaption = Value
        End Set
    End Property

    Public Property PromptButtons() As MessageBoxButtons
        Get
            Return _PromptButtons
        End Get
        Set(ByVal value As MessageBoxButtons)
            _PromptButtons = value
        End Set
    End Property

    Public Property PromptOnClick() As Boolean
        Get
            Return _PromptOnClick
        End Get
        Set(ByVal value As Boolean)
            _PromptOnClick = value
        End Set
    End Property

    Public Property PromptAcceptResult() As DialogResult
        Get
            Return _PromptAcceptResult
        End Get
        Set(ByVal value As DialogResult)
            _PromptAcceptResult = value
        End Set
    End Property

    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Localizable(True)> _
    Public Property FailureMessage() As String
        Get
            Return _FailureMessage
        End Get
        Set(ByVal Value As String)
            _FailureMessage = Value
        End Set
    End Property

    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Localizable(True)> _
    Public Property FailureCaption() As String
        Get
            Return _FailureCaption
        End Get
        Set(ByVal Value As String)
            _FailureCaption = Value
        End Set
    End Property

    Public Property ShowFailureMessage() As Boolean
        Get
            Return _ShowFailureMessage
        End Get
        Set(ByVal Value As Boolean)
            _ShowFailureMessage = Value
        End Set
    End Property


    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue("")> _
    Public Property DataToSend() As String
        Get
            Return _DataToSend
        End Get
        Set(ByVal Value As String)
            _DataToSend = Value
        End Set
    End Property

    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Property IsToggle() As Boolean
        Get
            Return _IsToggle
        End Get
        Set(ByVal value As Boolean)
            _IsToggle = value
        End Set
    End Property

    <System.ComponentModel.Category("Basler Properties")> _
       <System.ComponentModel.DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    <System.ComponentModel.Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _ColumnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _ColumnAlignment = value
        End Set
    End Property

    <System.ComponentModel.Category("Basler Properties")> _
        <System.ComponentModel.DefaultValue(True)> _
        <System.ComponentModel.Description("True: Control AutoSizes to fit text.  False: Control size set by Size property.")> _
        Public Property HandlesSizing() As Boolean
        Get
            Return _HandlesSizing
        End Get
        Set(ByVal value As Boolean)
            _HandlesSizing = value
        End Set
    End Property

  
#Region "IColumnControl Implementation"

    <ComponentModel.Category("Basler Properties")> _
    <ComponentModel.DefaultValue(1)> _
    <System.ComponentModel.Description("Column number the control is in.")> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal value As Integer)
            ' Column numbers are 1-based, so 0 or any negative value is stored as 1.
            If value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = value
            End If
        End Set
    End Property
    Dim _columnNumber As Integer

    <ComponentModel.Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' Always False: the button never asks its column layout for extra room for an error
            ' provider.
            Return False
        End Get
    End Property

#End Region

#Region "IControlTesting Interface Implementation"

    'Declare the event which will be raised when a pressed key is detected.
    Public Event KeysPressedForTesting(ByVal key As IControlTesting.KeyUpTestOptions) Implements IControlTesting.KeysPressedForTesting

    Private Sub KeyUp_Handler(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        'raise the KeysPressedForTesting event if the conditions are met
        Dim keyCode As IControlTesting.KeyUpTestOptions = ControlHelpers.CheckTestKeyPresses(e)
        ' A zero result means the key-up matched none of the test key options, so nothing is
        ' raised.
        If keyCode <> 0 Then
            RaiseEvent KeysPressedForTesting(keyCode)
        End If
    End Sub

#End Region

#Region "IAutoResizeable Implementation"

    Public Sub ForceResize() Implements IAutoResizeable.ForceResize
        ' Unlike text and font changes, this path ignores Initialized and depends only on
        ' HandlesSizing.
        If HandlesSizing Then
            UpdateControlWidth()
        End If
    End Sub

#End Region

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)

        ' Base handling runs first so the new text is in place before it is measured.
        If Initialized Then
            UpdateControlWidth()
        End If
    End Sub

    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
        MyBase.OnFontChanged(e)

        If Initialized Then
            UpdateControlWidth()
        End If
    End Sub

    ''' <summary>
    ''' Resizes the button to fit its text plus padding. The width is never less than the larger of
    ''' 63 and MinimumSize.Width, and the height never less than MinimumSize.Height.
    ''' </summary>
    Private Sub UpdateControlWidth()
        AutoSize = False

        ' After SetToFixedWidth clears MinimumSize this still yields 63; with a 100-pixel minimum
        ' it yields 100.
        Dim FixedWidth As Integer = Math.Max(MINIMUM_SIZE, MinimumSize.Width)
        Dim stringSize As SizeF

        Using g As Graphics = CreateGraphics()

            ' A MaximumSize width of 0 means no maximum, so the text is measured unwrapped.
            ' Otherwise it is wrapped to the maximum width less the horizontal padding, which can
            ' make it taller.
            If MaximumSize.Width = 0 Then
                stringSize = g.MeasureString(Text, Font)
            Else
                stringSize = g.MeasureString(Text, Font, MaximumSize.Width - Padding.Left - Padding.Right)
            End If

            ' Example: text measuring 80.4 by 15.2 with padding 3 on every side gives 86 by 21
            ' after CInt rounding. With a 63x23 minimum, the button becomes 86 by 23.
            Dim textWidth As Integer = CInt(stringSize.Width + Padding.Left + Padding.Right)
            Dim textHeight As Integer = CInt(stringSize.Height + Padding.Top + Padding.Bottom)

            ' With BoundsSpecified.Size, the zero x and y arguments are ignored, so only the size
            ' changes and the location is kept.
            SetBounds(0, 0, Math.Max(FixedWidth, textWidth), Math.Max(MinimumSize.Height, textHeight), BoundsSpecified.Size)
        End Using
    End Sub

    ''' <summary>
    ''' Replaces the measured sizing with an explicit width. The minimum is cleared first so a width
    ''' below 63 or below the earlier minimum is accepted, and the saved size is reapplied before
    ''' the new width is set.
    ''' </summary>
    Public Sub SetToFixedWidth(w As Integer)
        Dim tempSize As Size = Me.Size
        Me.MinimumSize = New Size(0, 0) 'reset any minimum size
        AutoSize = False

        Me.Size = tempSize

        Me.Width = w
    End Sub

End Class
