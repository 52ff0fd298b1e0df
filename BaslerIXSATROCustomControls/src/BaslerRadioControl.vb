Option Explicit On
Option Strict On
Option Infer Off

''' <summary>
''' Extends RadioButton for standard Basler IXSATRO look and functionality
''' </summary>
''' <remarks>
''' Changes Batch:
''' - Revised to a Basler control format. Added capability to handle the enter
'''   key and raise an event.
''' </remarks>
Public Class BaslerRadioControl
    Inherits System.Windows.Forms.RadioButton
    Implements IColumnControl, ICompatibilityControl, IControlTesting, IAutoResizeable

#Region "Variable Declarations"

    ''' <summary>
    ''' Set by KeyPress when Enter is typed here and cleared at the end of every KeyUp, so
    ''' EnterKeyPressed fires only for an Enter whose press this control itself received.
    ''' </summary>
    Dim _enterKeyPressed As Boolean = False

    ''' <summary>
    ''' BinaryBitState and RadioButtonMode are only stored and returned by this class; nothing here
    ''' acts on them.
    ''' </summary>
    Private _Description As String
    Private _BinaryBitState As BinaryBitStateType
    Private _RadioButtonMode As RadioButtonModeType
    Public Enum BinaryBitStateType
        High
        Low
        ' Names the screens use: the bit set when checked ...
        HighIsEnabled = High
        Unknown = High
        ' ... or the reversed sense (checked clears the bit; a zero bit selects the button).
        InvertedBitChecked = Low
        DisabledEnabled = Low
        Zero = Low
        S0 = Low
        Clear = Low
        Passive = Low
        uiPosition0OnOff = Low
    End Enum
    Public Enum RadioButtonModeType
        Standard
        Binary
        ' Names the screens use: one value per button ...
        Normal = Standard
        Horizontal = Standard
        uiDefault = Standard
        ' ... or one bit of the value.
        EnumBitValue = Binary
        OneBitMode = Binary
        HighButtonEnabled = Binary
    End Enum
    ''' <summary>
    ''' -1 means no index is assigned, and it matches DefaultValue(-1) so the designer does not
    ''' write it out.
    ''' </summary>
    Dim _Index As Integer = -1 'Index to track different buttons, to set the corresponding index on ComboDeviceData and ComboProgramData to.
#End Region

#Region "<Basler Properties>"
    ''' Description for retrieving or setting the description for the control data.
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.Description("Description for control.")> _
    Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    ''' BinaryBitState derives the state of the inputs that controls what bit of an object is set high or low.
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(BinaryBitStateType.High)> _
    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.Description("Indicates if the bit is set High or Low.")> _
    Property BinaryBitState() As BinaryBitStateType
        Get
            Return _BinaryBitState
        End Get
        Set(ByVal value As BinaryBitStateType)
            _BinaryBitState = value
        End Set
    End Property

    ''' RadioButtonMode determines the mode of the radio button.
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(RadioButtonModeType.Standard)> _
    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.Description("Indicated the mode of the radio button.")> _
    Property RadioButtonMode() As RadioButtonModeType
        Get
            Return _RadioButtonMode
        End Get
        Set(ByVal value As RadioButtonModeType)
            _RadioButtonMode = value
        End Set
    End Property

    ''' Index sets or gets the index value for the radio button that sets the label or control to be displayed on the hmi front panel or spreadsheet.
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(-1)> _
    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.Description("ComboProgramData and ComboDeviceData index.")> _
    Property Index() As Integer
        Get
            Return _Index
        End Get
        Set(ByVal value As Integer)
            _Index = value
        End Set
    End Property
#End Region

#Region "Enter Key Handling"

    ''' This occurs when an enter key is pressed in the control.
    Public Event EnterKeyPressed(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region

#Region "ColumnControl Support"
    Private _columnNumber As Integer = 1
    ''' Implementation of the IColumnControl.ColumnNumber property.
    ''' Gets or sets the index of the column that the control
    ''' will be placed in.
    <System.ComponentModel.Category("Basler Properties")> _
    <ComponentModel.DefaultValue(1)> _
    <System.ComponentModel.Description("Column number the control is in.")> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal value As Integer)
            ' Zero and negative values are clamped to 1, so column numbers are always 1 or more.
            If value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = value
            End If
        End Set
    End Property

    'alignment should be left default
    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left
    ''' Gets or sets the alignment of the column that the control
    ''' will be placed in.
    <System.ComponentModel.Category("Basler Properties")> _
    <ComponentModel.DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    <System.ComponentModel.Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _columnAlignment = value
        End Set
    End Property
    ''' Implementation of IColumnControl.NeedsSpaceForErrorProvider.
    ''' Returns False indicating the iColumn control does not need between it and
    ''' the next control except for the configured column spacing
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' False means the column layout leaves only the configured column spacing after this
            ' control.
            Return False
        End Get
    End Property
#End Region

#Region "ICompatibilityControl Support"

    ''' <summary>
    ''' The helper is given the base-class handlers so it decides whether enabled-change
    ''' notifications reach the base RadioButton, depending on IsCompatible.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(New CompatibilityHelper.EventArgRoutine(AddressOf MyBase.OnEnabledChanged), _
                                                                       New CompatibilityHelper.EventArgRoutine(AddressOf MyBase.OnParentEnabledChanged))


    ''' The Browsable(False) attribute says this property is not visible in the property editor.
    ''' Also says it is not created in code by the WinForms designers.
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal Value As Boolean)
            _compatibilityHelper.IsCompatible = Value
        End Set
    End Property

    ''' This overrides the normal Enabled property setter so we can interrupt it
    ''' Sub called when the Enabled property changes
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        ' Goes to the helper instead of MyBase, so the base notification only happens when the
        ' helper passes it on.
        _compatibilityHelper.OnEnabledChanged(e, Enabled)
    End Sub

    ''' This overrides the normal EnabledChanged event so we can ignore it
    ''' Sub called when the Parent Enabled property changes
    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    Private Sub _compatibilityHelper_SetEnabled(ByVal isEnabled As Boolean) Handles _compatibilityHelper.SetEnabled
        ' The helper decides the real enabled state and applies it through the base property here.
        MyBase.Enabled = isEnabled
    End Sub

#End Region

#Region "IControlTesting Implementation"
    ''' Event to let callers know that one or more keys have been pressed
    Public Event KeysPressedForTesting(ByVal keyTestOption As IControlTesting.KeyUpTestOptions) Implements IControlTesting.KeysPressedForTesting

    ''' Test for appropriate keys to pass to the Main Form for testing.
    Private Sub BaslerRadioControl_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp

        ' Filled from the key event below; None means no test key combination was pressed.
        Dim keyTestOption As IControlTesting.KeyUpTestOptions

        ' An Enter key-up without a matching press here, such as one whose key-down happened in
        ' another control before focus moved, is ignored.
        If e.KeyCode = Keys.Enter AndAlso _enterKeyPressed Then
            RaiseEvent EnterKeyPressed(sender, e)
        End If

        ' Check for testing first, so we don't interfere with it
        ' Also, don't check for testing in the full compare so that 
        ' we don't interfere with the bestcomm dialog box that opens
        keyTestOption = ControlHelpers.CheckTestKeyPresses(e)
        ' Only a real test key combination is forwarded; ordinary keys raise nothing.
        If keyTestOption <> IControlTesting.KeyUpTestOptions.None Then
            RaiseEvent KeysPressedForTesting(keyTestOption)
        End If
        ' Cleared after every key-up, not just Enter, so a stale flag cannot trigger a later
        ' Enter.
        _enterKeyPressed = False
    End Sub

    'razor 2444 IXSATRO 4.61.00 Added Enter key handling.
    Private Sub BaslerRadioControl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Track is the enter key is pressed. This way we can ignore the enter key up event if we don't want it
        If e.KeyChar = ControlChars.Cr Then
            ' KeyPress reports characters, and Enter arrives as a carriage return.
            _enterKeyPressed = True
        End If
    End Sub

#End Region

    Private Sub BaslerRadioControl_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        ' Width is recalculated on every text change, so it always fits the current text.
        UpdateWidth()
    End Sub

    Private Sub UpdateWidth()
        ' Width is the text width plus 24; for example, text measuring 76 pixels gives a width of
        ' 100.
        Dim textWidth As Integer = Utilities.FormUtils.MeasureTextWidth(Me, Me.Text)

        ' 20 is estimated width of radio circle from windows xp theme, plus 4 for border
        Me.Width = textWidth + 24
    End Sub

    ''' <summary>
    ''' Height is set to the measured text height first, then the width is recalculated from the
    ''' same text.
    ''' </summary>
    Public Sub ForceResize() Implements IAutoResizeable.ForceResize
        Dim textHeight As Integer = Utilities.FormUtils.MeasureTextHeight(Me, Me.Text)
        Me.Height = textHeight

        UpdateWidth()
    End Sub

End Class
